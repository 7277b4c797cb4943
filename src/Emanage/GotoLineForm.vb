Namespace Emanage
Public Class GotoLineForm

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Text that is not a number is left alone; CInt rounds fractional text.
        If IsNumeric(LineNo.Text) Then Form1.GotoLine(CInt(LineNo.Text))
    End Sub


    Private Sub GotoLineForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Hide()
        Form1.EditorFocus()
        ' Cancelling a close by the user keeps this instance alive, so the dialog is only hidden and
        ' can be shown again.
        e.Cancel = (e.CloseReason = CloseReason.UserClosing)
    End Sub

    Private Sub GotoLineForm_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus

    End Sub

    Private Sub GotoLineForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form1.RestorePos()
    End Sub
End Class
End Namespace
