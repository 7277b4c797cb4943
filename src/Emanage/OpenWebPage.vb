Namespace Emanage
Public Class OpenWebPage

    Private Sub OpenUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenUrl.Click
        ' The combo box text goes to Form1.FileOpenWebPage unchecked, even when empty.
        Form1.FileOpenWebPage(Me.ComboBoxUrl.Text)
    End Sub
End Class
End Namespace
