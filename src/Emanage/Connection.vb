Namespace Emanage
''' <summary>
''' Shown by Form1.FTPUpload, titled with the site, when an upload fails.
''' </summary>
Public Class Connection
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(320, 80)
    End Sub
End Class
End Namespace
