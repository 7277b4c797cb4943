Imports System.Drawing
Imports Emanage

''' <summary>
''' Auto-completion, call tips, Preferences, Style and the Language menu.
''' </summary>
Public Class CompletionTests
    Inherits EditorTest

    ''' <summary>
    ''' Scintilla message numbers: nonzero answers to the first two mean the list or the call tip is
    ''' up, and the third returns the lexer number compared below.
    ''' </summary>
    Private Const SCI_AUTOCACTIVE As Integer = 2102, SCI_CALLTIPACTIVE As Integer = 2202, SCI_GETLEXER As Integer = 4002

    ''' <summary>Sets Settings > Preferences as a user does and opens an empty .php file.</summary>
    Private Sub StartPhp(ByVal Completion As Boolean, ByVal FromCharacter As String)
        ' The menu item opens the dialog first, so DefaultForm returns the instance the program
        ' uses and the settings change through its own controls before the file is opened.
        Editor.PreferencesToolStripMenuItem.PerformClick()
        Dim Settings As Preferences = DefaultForm(Of Preferences)()
        Settings.EnableAutoCompletion.Checked = Completion
        Settings.AutoCompletionFromChar.SelectedItem = FromCharacter
        Editor.FileOpen(MakeFile("page.php", ""))
    End Sub

    Private Function Active() As Boolean
        Return Sci(SCI_AUTOCACTIVE) <> 0
    End Function

    <Fact>
    Public Sub PreferencesAreKeptAfterARestart()
        StartPhp(True, "2")
        ' Restart disposes Preferences too, so the checks read a newly made dialog and pass only
        ' if the choices were stored outside it.
        Restart()
        Dim Settings As Preferences = DefaultForm(Of Preferences)()
        Assert.True(Settings.EnableAutoCompletion.Checked)
        Assert.Equal("2", Settings.AutoCompletionFromChar.Text)
    End Sub

    <Fact>
    Public Sub TypedFunctionNamesAreCompletedByEnterSpaceOrAClick()
        StartPhp(True, "2")
        ' From the second character on, the four typed letters are enough to open the list; Enter
        ' then takes strlen without adding a line end.
        Type("strl")
        Assert.True(Active())
        Press(Keys.Enter, vbCr)
        Assert.Equal("strlen", Editor.GetText())
        Type(" = subs")
        ' Space accepts the entry too, and adds no space of its own.
        Press(Keys.Space, " ")
        Assert.Equal("strlen = substr", Editor.GetText())
        Type(";" & vbCr & "expl")
        Dim List As ListBox = Control.FromHandle(Constant.sci).Controls.OfType(Of ListBox)().Single()
        Dim Item As Rectangle = List.GetItemRectangle(List.SelectedIndex)
        ' lParam holds y in the high 16 bits and x in the low ones, + binding before <<: an item
        ' at Top 10 gives 12 << 16 Or 4 = 786436; wParam 1 marks the left button held.
        Win32.SendMessage(List.Handle, &H201, New IntPtr(1), New IntPtr(Item.Top + 2 << 16 Or 4))
        Win32.SendMessage(List.Handle, &H202, IntPtr.Zero, New IntPtr(Item.Top + 2 << 16 Or 4))
        Assert.EndsWith(vbCrLf & "explode", Editor.GetText())
        Assert.False(Active())
    End Sub

    <Fact>
    Public Sub TagsOfferAttributesAndAttributesOfferValues()
        ' From character 0, the list opens with nothing typed, here right after the tag name and
        ' its space.
        StartPhp(True, "0")
        Type("<a ")
        Assert.True(Active())
        Press(Keys.Down)
        Press(Keys.Enter, vbCr)
        Assert.Equal("<a name", Editor.GetText())
        Press(Keys.Escape)
        Type(" target=")
        ' Enter takes the first offered value, which goes in without quotes.
        Press(Keys.Enter, vbCr)
        Assert.Equal("<a name target=blank", Editor.GetText())
        Type(">" & vbCr & "p { color:")
        Assert.True(Active())
        ' The typed g narrows the offered values so that Enter picks green.
        Type("g")
        Press(Keys.Enter, vbCr)
        Assert.EndsWith("p { color:green", Editor.GetText())
    End Sub

    <Fact>
    Public Sub OpeningParenthesisShowsTheSignatureUntilTheCaretMovesOn()
        ' Completion is unticked here, so the call tip shows whatever that setting is.
        StartPhp(False, "0")
        Type("$n = strlen(")
        Assert.Equal(1, Sci(SCI_CALLTIPACTIVE))
        ' The tip is a Label child of the editor control, and its text is the signature.
        Assert.Equal("int strlen(string $string)", Control.FromHandle(Constant.sci).Controls.OfType(Of Label)().Single().Text)
        Type("$s")
        Assert.Equal(1, Sci(SCI_CALLTIPACTIVE))
        Type(");" & vbCr)
        Assert.Equal(0, Sci(SCI_CALLTIPACTIVE))
    End Sub

    <Fact>
    Public Sub UntickedNothingPopsUpButCtrlSpaceOpensTheList()
        StartPhp(False, "0")
        Type("str")
        Assert.False(Active())
        ' Ctrl+Space goes through ProcessCmdKey inside Press and opens the list even with
        ' completion off; Enter then puts in a longer name that starts with str.
        Press(Keys.Control Or Keys.Space)
        Assert.True(Active())
        Press(Keys.Enter, vbCr)
        Assert.StartsWith("str", Editor.GetText())
        Assert.NotEqual("str", Editor.GetText())
    End Sub

    <Fact>
    Public Sub StyleListsTheFontsAndThePickedOneIsKeptAfterARestart()
        Editor.StyleToolStripMenuItem.PerformClick()
        Dim Fonts As ComboBox = DefaultForm(Of Style)().ComboBoxFonts
        Assert.Contains(FontFamily.GenericMonospace.Name, Fonts.Items.Cast(Of String)())
        ' Highlight hands the name over in a byte array without a NUL after it, so the name picked
        ' is one whose length leaves padding after it.
        Dim Picked As String = Fonts.Items.Cast(Of String)().First(Function(Name) Name <> "Fixedsys" And Name.Length Mod 8 <> 0)
        ' Choosing an item sets the editor control's font at once; after Restart, the new control
        ' has to get it from the stored choice.
        Fonts.SelectedItem = Picked
        Assert.Equal(Picked, Control.FromHandle(Constant.sci).Font.Name)
        Restart()
        Assert.Equal(Picked, Control.FromHandle(Constant.sci).Font.Name)
    End Sub

    <Fact>
    Public Sub LanguageItemsSwitchTheLexer()
        Editor.PHPToolStripMenuItem.PerformClick()
        Assert.Equal(69, Sci(SCI_GETLEXER))
        Editor.HTMLToolStripMenuItem.PerformClick()
        Assert.Equal(4, Sci(SCI_GETLEXER))
        Editor.PHPToolStripMenuItem.PerformClick()
        ' Normal Text chosen after PHP leaves the same lexer number that the HTML item sets.
        Editor.NormalTextToolStripMenuItem.PerformClick()
        Assert.Equal(4, Sci(SCI_GETLEXER))
    End Sub
End Class
