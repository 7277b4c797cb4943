' Lists the installed font families plus Fixedsys in a combo box. When a font is picked, its name
' goes to Form1.Highlight and is saved in the current user's registry under Software\Emanage++ as
' EditorFontName. Option Compare Text makes the string test in the selection handler
' case-insensitive.
Option Compare Text
Namespace Emanage
Public Class Style

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Stops the user from changing the script (character set) in the font dialog.
        FontDialog1.AllowScriptChange = False
        FontDialog1.ShowDialog()
    End Sub


    Private Sub Style_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Dim family As FontFamily
        For Each family In FontFamily.Families
            ComboBoxFonts.Items.Add(family.Name)
        Next

        ' Added after the loop, so Fixedsys always sits last in the list.
        ComboBoxFonts.Items.Add("Fixedsys")

    End Sub

    Private Sub ComboBoxFonts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFonts.SelectedIndexChanged
        Form1.Highlight("", CStr(ComboBoxFonts.SelectedItem))
        Form1.Highlight("", CStr(ComboBoxFonts.SelectedItem))

        My.Computer.Registry.CurrentUser.CreateSubKey("Software\Emanage++")
        ' An empty selection skips the registry write, so any name saved earlier stays in place.
        If ComboBoxFonts.SelectedItem <> "" Then

            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Emanage++", "EditorFontName", ComboBoxFonts.SelectedItem)

        End If
    End Sub

    Private Sub ComboBoxFonts_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFonts.SelectionChangeCommitted


    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        Form1.Highlight("", CStr(ComboBoxFonts.SelectedItem))

    End Sub

End Class
End Namespace
