Namespace Emanage
''' <summary>
''' Shown by Form1.FTPUpload, titled with the site, when an upload fails: it tells the user that
''' the connection to that site failed.
''' </summary>
Public Class Connection
    Inherits System.Windows.Forms.Form

    Friend ReadOnly Message As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(320, 80)
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Controls.Add(Me.Message)
    End Sub

    Private Sub Connection_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        Message.Text = "The connection to " & Text & " failed."
    End Sub
End Class
End Namespace
