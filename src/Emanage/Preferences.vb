' Saves each auto-completion choice to the current user's registry under Software\Emanage++ as
' soon as its control changes, so no save step exists. Closing only hides the dialog and returns
' focus to the editor.
Option Compare Text

Namespace Emanage
Public Class Preferences

    Private Sub EnableAutoCompletion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableAutoCompletion.CheckedChanged
        My.Computer.Registry.CurrentUser.CreateSubKey("Software\Emanage++")

        ' The flag is stored as the string "1" or "0", not as a number.
        If EnableAutoCompletion.Checked Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Emanage++", "AutoCompletion", "1")
        Else
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Emanage++", "AutoCompletion", "0")
        End If
    End Sub

    Private Sub Preferences_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Hide()
        Form1.EditorFocus()
        ' Unlike the go-to-line dialog, every close is cancelled, whatever its reason.
        e.Cancel = True
    End Sub

    Private Sub Preferences_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    Private Sub AutoCompletionFromChar_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoCompletionFromChar.SelectedIndexChanged
        ' When nothing is selected, no value is written and the stored setting stays as it was.
        If AutoCompletionFromChar.SelectedItem <> "" Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Emanage++", "AutoCompletionFromChar", AutoCompletionFromChar.SelectedItem)
        End If
    End Sub

    Private Sub AutoCompletionFromChar_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoCompletionFromChar.TextChanged

    End Sub
End Class
End Namespace
