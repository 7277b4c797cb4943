Namespace Emanage
''' <summary>
''' The FTP Site Manager: SiteName lists the sites that Form1.SaveFtpSites keeps.
''' </summary>
Public Class Ftp
    Inherits System.Windows.Forms.Form

    Friend WithEvents SiteName As New System.Windows.Forms.ListBox

    Public Sub New()
        Me.Text = "Site Manager"
        Me.ClientSize = New System.Drawing.Size(420, 260)
        Me.SiteName.Dock = DockStyle.Left
        Me.SiteName.Width = 160
        Me.Controls.Add(Me.SiteName)
    End Sub
End Class
End Namespace
