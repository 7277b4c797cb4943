Imports Emanage

''' <summary>
''' The Edit, View and Bookmark commands, run through Form1's menu items and toolbar buttons.
''' </summary>
Public Class EditTests
    Inherits EditorTest

    ''' <summary>
    ''' Windows message numbers for a left-button press and a typed character; the Scintilla numbers
    ''' below read indentation, margin widths, line height, wrap mode and zoom.
    ''' </summary>
    Private Const WM_LBUTTONDOWN As Integer = &H201, WM_CHAR As Integer = &H102
    Private Const SCI_GETLINEINDENTATION As Integer = 2127, SCI_GETMARGINWIDTHN As Integer = 2243, SCI_TEXTHEIGHT As Integer = 2279
    Private Const SCI_GETWRAPMODE As Integer = 2269, SCI_GETZOOM As Integer = 2374

    ''' <summary>Presses the left button in the editor's margin Margin beside Line, as a click does.</summary>
    Private Sub ClickMargin(ByVal Margin As Integer, ByVal Line As Integer)
        Dim x As Integer = 4, y As Integer = Line * Sci(SCI_TEXTHEIGHT) + 2
        ' Adding the widths of the margins before Margin moves x into that margin: margin 0 at 40
        ' pixels puts Margin 1 at x = 44.
        For i As Integer = 0 To Margin - 1
            x += Sci(SCI_GETMARGINWIDTHN, i)
        Next
        ' y goes in the high 16 bits of lParam and x in the low ones; wParam 1 marks the left
        ' button, and no button-up message is sent.
        Win32.SendMessage(Constant.sci, WM_LBUTTONDOWN, New IntPtr(1), New IntPtr(y << 16 Or x))
    End Sub

    Private Function Marked(ByVal Line As Integer) As Boolean
        ' The answer is a mask of every marker on the line, so any marker at all counts as marked.
        Return Sci(Constant.SCI_MARKERGET, Line) <> 0
    End Function

    <Fact>
    Public Sub UndoAndRedoStepThroughEditsAndAreGreyedAtTheEnds()
        Editor.FileOpen(MakeFile("a.txt", "one"))
        ' The caret is at 0 after opening, so the text goes in front; one undo removes it and
        ' greys Undo, since the loaded text cannot be undone.
        TypeText("two ")
        Editor.ToolStripButtonUndo.PerformClick()
        Assert.Equal("one", Editor.GetText())
        Assert.False(Editor.UndoToolStripMenuItem.Enabled)
        Assert.True(Editor.ToolStripButtonRedo.Enabled)
        Editor.RedoToolStripMenuItem.PerformClick()
        Assert.Equal("two one", Editor.GetText())
        Assert.False(Editor.ToolStripButtonRedo.Enabled)
    End Sub

    <Fact>
    Public Sub CutCopyPasteDeleteAndSelectAllGoThroughTheClipboard()
        Editor.FileOpen(MakeFile("a.txt", "alpha,beta"))
        ' Positions 0 to 6 select alpha with its comma; ToolStripButton10 removes them, and the
        ' paste below shows they reached the clipboard.
        Sci(Constant.SCI_SETSEL, 0, 6)
        Editor.ToolStripButton10.PerformClick()
        Assert.Equal("beta", Editor.GetText())
        Sci(Constant.SCI_SETSEL, 4, 4)
        Editor.ToolStripButtonPaste.PerformClick()
        Assert.Equal("betaalpha,", Editor.GetText())
        Editor.UndoToolStripMenuItem.PerformClick()
        ' After the undo the text is beta again; ToolStripButton11 leaves be on the clipboard,
        ' which outlasts Select All and Delete and comes back on the last paste.
        Sci(Constant.SCI_SETSEL, 0, 2)
        Editor.ToolStripButton11.PerformClick()
        Editor.SelectAllToolStripMenuItem1.PerformClick()
        Editor.DeleteToolStripMenuItem2.PerformClick()
        Assert.Equal(0, Sci(Constant.SCI_GETTEXTLENGTH))
        Editor.PasteToolStripMenuItem1.PerformClick()
        Assert.Equal("be", Editor.GetText())
    End Sub

    <Fact>
    Public Sub ConvertCaseChangesTheSelectionAndUndoes()
        Editor.FileOpen(MakeFile("a.txt", "Hello World"))
        Sci(Constant.SCI_SETSEL, 0, 5)
        Editor.UPPERCASEToolStripMenuItem1.PerformClick()
        Assert.Equal("HELLO World", Editor.GetText())
        Sci(Constant.SCI_SETSEL, 0, 11)
        Editor.LowercaseToolStripMenuItem1.PerformClick()
        Assert.Equal("hello world", Editor.GetText())
        Editor.UndoToolStripMenuItem.PerformClick()
        Assert.Equal("HELLO World", Editor.GetText())
    End Sub

    <Fact>
    Public Sub LineOperationsDuplicateJoinAndSplitTheSelectedLines()
        Editor.FileOpen(MakeFile("a.txt", "one two" & vbCrLf & "three"))
        Editor.DuplicateCurrentLineToolStripMenuItem.PerformClick()
        Assert.Equal("one two" & vbCrLf & "one two" & vbCrLf & "three", Editor.GetText())
        Sci(Constant.SCI_SETSEL, 9, 21)
        Editor.LinesJoinToolStripMenuItem.PerformClick()
        Assert.Equal("one two" & vbCrLf & "one two three", Editor.GetText())
        ' The line has four hundred letters and 99 spaces; removing each CRLF after the split
        ' gives it back, so the split only added line ends and dropped no spaces.
        Dim LongLine As String = String.Join(" ", Enumerable.Repeat("word", 100))
        Editor.FileOpen(MakeFile("b.txt", LongLine))
        Editor.LineSplitToolStripMenuItem.PerformClick()
        Assert.True(Sci(Constant.SCI_GETLINECOUNT) > 2)
        Assert.Equal(LongLine, Editor.GetText().Replace(vbCrLf, ""))
    End Sub

    <Fact>
    Public Sub IndentItemsIndentAndOutdentTheSelectedLines()
        Editor.FileOpen(MakeFile("a.txt", "a" & vbCrLf & "b"))
        Editor.SelectAllToolStripMenuItem1.PerformClick()
        ' Each selected line goes to indentation 4, and outdenting restores the exact text.
        Editor.IncreaseLineIndentToolStripMenuItem1.PerformClick()
        Assert.Equal(4, Sci(SCI_GETLINEINDENTATION, 0))
        Assert.Equal(4, Sci(SCI_GETLINEINDENTATION, 1))
        Editor.DecreaseLineIndentToolStripMenuItem1.PerformClick()
        Assert.Equal("a" & vbCrLf & "b", Editor.GetText())
    End Sub

    <Fact>
    Public Sub ReindentCodeIndentsTheLinesInsideBraces()
        ' The stray spaces before if and before the last brace go, the two bodies move to 4, and
        ' else stays level with if.
        Editor.FileOpen(MakeFile("a.php", String.Join(vbCrLf, "  if (a) {", "b();", "} else {", "c();", "      }", "d();")))
        Editor.ReindentCodeToolStripMenuItem.PerformClick()
        Assert.Equal({0, 4, 0, 4, 0, 0}, Enumerable.Range(0, 6).Select(Function(Line) Sci(SCI_GETLINEINDENTATION, Line)))
    End Sub

    <Fact>
    Public Sub EnterStartsTheNewLineAtThePreviousIndentation()
        Editor.FileOpen(MakeFile("a.txt", "    abc"))
        Sci(Constant.SCI_SETSEL, 7, 7)
        ' 13 is Enter sent as a character; the new line keeps the four columns of the line before,
        ' but written as a tab.
        Win32.SendMessage(Constant.sci, WM_CHAR, New IntPtr(13), IntPtr.Zero)
        Win32.SendMessage(Constant.sci, WM_CHAR, New IntPtr(AscW("x"c)), IntPtr.Zero)
        Assert.Equal(4, Sci(SCI_GETLINEINDENTATION, 1))
        Assert.EndsWith(vbCrLf & vbTab & "x", Editor.GetText())
    End Sub

    <Fact>
    Public Sub StatusBarFollowsTheCaretAndTheText()
        Editor.FileOpen(MakeFile("a.txt", "ab" & vbCrLf & "cd"))
        Sci(Constant.SCI_SETSEL, 5, 5)
        Paint()
        Assert.Equal("2", Editor.LineLabel.Text)
        Assert.Equal("2", Editor.ColLabel.Text)
        TypeText("x")
        ' x at position 5 gives ab, CRLF, cxd: seven characters counting both CR and LF, on two
        ' lines.
        Assert.Equal("7", Editor.CharsNoLabel.Text)
        Assert.Equal("2", Editor.LinesNoLabel.Text)
    End Sub

    <Fact>
    Public Sub GotoMatchingBraceMovesToThePartnerAndIsGreyedWithoutOne()
        Editor.FileOpen(MakeFile("a.php", "f(x);"))
        ' Position 1 is just before the opening parenthesis, whose partner sits at 3.
        Sci(Constant.SCI_SETSEL, 1, 1)
        Paint()
        Editor.GotoMatchingBraceToolStripMenuItem.PerformClick()
        Assert.Equal(3, Sci(Constant.SCI_GETCURRENTPOS))
        ' Position 5 follows the semicolon with no brace beside it, so the next paint greys the
        ' item.
        Sci(Constant.SCI_SETSEL, 5, 5)
        Paint()
        Assert.False(Editor.GotoMatchingBraceToolStripMenuItem.Enabled)
        Editor.FileOpen(MakeFile("b.php", "{ab}"))
        ' Position 4 is just after the closing brace, so a brace before the caret is matched too,
        ' back to 0.
        Sci(Constant.SCI_SETSEL, 4, 4)
        Paint()
        Editor.GotoMatchingBraceToolStripMenuItem.PerformClick()
        Assert.Equal(0, Sci(Constant.SCI_GETCURRENTPOS))
    End Sub

    <Fact>
    Public Sub CopyToClipboardItemsCopyThePathParts()
        Dim FileName As String = MakeFile("page.php", "x")
        Editor.FileOpen(FileName)
        Editor.CurrentFullFilePathToClipboardToolStripMenuItem.PerformClick()
        Assert.Equal(FileName, Clipboard.GetText())
        Editor.CurrentFilenamePathToClipboardToolStripMenuItem.PerformClick()
        Assert.Equal("page.php", Clipboard.GetText())
        Editor.CurrentDirectoryPathToClipboardToolStripMenuItem.PerformClick()
        Assert.Equal(Folder, Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub BookmarksToggleJumpInvertAndClear()
        Editor.FileOpen(MakeFile("a.txt", "l0" & vbCrLf & "l1" & vbCrLf & "l2" & vbCrLf & "l3"))
        Editor.ToggleBookmarkToolStripMenuItem1.PerformClick()
        ClickMargin(1, 2)
        Assert.True(Marked(0) And Marked(2))
        Sci(Constant.SCI_GOTOLINE, 1)
        Editor.NextBookmarkToolStripMenuItem1.PerformClick()
        Editor.NextBookmarkToolStripMenuItem1.PerformClick()
        Assert.Equal(0, Sci(Constant.SCI_LINEFROMPOSITION, Sci(Constant.SCI_GETCURRENTPOS)))
        Editor.PreviousBookmarkToolStripMenuItem.PerformClick()
        Assert.Equal(2, Sci(Constant.SCI_LINEFROMPOSITION, Sci(Constant.SCI_GETCURRENTPOS)))
        Editor.InverseBookmarkToolStripMenuItem.PerformClick()
        Assert.True(Not Marked(0) And Marked(1) And Not Marked(2) And Marked(3))
        Editor.ClearAllBookmarksToolStripMenuItem1.PerformClick()
        Assert.False(Marked(1) Or Marked(3))
    End Sub

    <Fact>
    Public Sub BookmarkedLinesAreCopiedCutAndDeleted()
        Dim Text As String = "l0" & vbCrLf & "l1" & vbCrLf & "l2" & vbCrLf & "l3"
        Editor.FileOpen(MakeFile("a.txt", Text))
        Sci(Constant.SCI_MARKERADD, 1, 2)
        Sci(Constant.SCI_MARKERADD, 3, 2)
        Editor.CopyBookmarkedLinesToolStripMenuItem1.PerformClick()
        Assert.Equal("l1" & vbCrLf & "l3", Clipboard.GetText())
        Editor.CutBookmarkedLinesToolStripMenuItem1.PerformClick()
        ' Each cut line goes with its own line end; l3 has none, so the CRLF after l2 stays at the
        ' end.
        Assert.Equal("l0" & vbCrLf & "l2" & vbCrLf, Editor.GetText())
        Editor.UndoToolStripMenuItem.PerformClick()
        Assert.Equal(Text, Editor.GetText())
        Sci(Constant.SCI_MARKERADD, 0, 2)
        Editor.DeleteBookmarkedLinesToolStripMenuItem1.PerformClick()
        Assert.Equal("l1" & vbCrLf & "l2" & vbCrLf & "l3", Editor.GetText())
    End Sub

    <Fact>
    Public Sub FoldAllUnfoldAllAndTheFoldMarginFoldBraceBlocks()
        Editor.FileOpen(MakeFile("a.php", "x" & vbCrLf & "if (a) {" & vbCrLf & "b();" & vbCrLf & "}"))
        Editor.FoldAllToolStripMenuItem.PerformClick()
        Assert.Equal(0, Sci(Constant.SCI_GETFOLDEXPANDED, 1))
        Assert.Equal(1, Sci(Constant.SCI_GETFOLDEXPANDED, 2))
        Editor.UnfoldAllToolStripMenuItem.PerformClick()
        Assert.Equal(1, Sci(Constant.SCI_GETFOLDEXPANDED, 1))
        ClickMargin(2, 1)
        Assert.Equal(0, Sci(Constant.SCI_GETFOLDEXPANDED, 1))
    End Sub

    <Fact>
    Public Sub ZoomAndWordWrapItemsSetTheEditor()
        Editor.ZoomInToolStripMenuItem.PerformClick()
        Assert.Equal(1, Sci(SCI_GETZOOM))
        Editor.ZoomOutToolStripMenuItem.PerformClick()
        Editor.ZoomOutToolStripMenuItem.PerformClick()
        Assert.Equal(-1, Sci(SCI_GETZOOM))
        Editor.RestoreDefaultZoomToolStripMenuItem.PerformClick()
        Assert.Equal(0, Sci(SCI_GETZOOM))
        Editor.WordWrapToolStripMenuItem.PerformClick()
        Assert.True(Editor.WordWrapToolStripMenuItem.Checked)
        Assert.Equal(1, Sci(SCI_GETWRAPMODE))
        Editor.WordWrapToolStripMenuItem.PerformClick()
        Assert.Equal(0, Sci(SCI_GETWRAPMODE))
    End Sub

    <Fact>
    Public Sub WindowModesSwitchAndSwitchBack()
        Editor.AlwaysOnTopToolStripMenuItem.PerformClick()
        Assert.True(Editor.TopMost)
        Editor.AlwaysOnTopToolStripMenuItem.PerformClick()
        Assert.False(Editor.TopMost)
        Editor.FullScreenToolStripMenuItem.PerformClick()
        Assert.Equal(FormBorderStyle.None, Editor.FormBorderStyle)
        Editor.FullScreenToolStripMenuItem.PerformClick()
        Assert.Equal(FormBorderStyle.Sizable, Editor.FormBorderStyle)
        ' Toggle full screen also sets TopMost; turning it off leaves Full Screen unticked, clears
        ' TopMost and puts the window's top at 0.
        Editor.ToggleFullScreenToolStripMenuItem.PerformClick()
        Assert.True(Editor.ToggleFullScreenToolStripMenuItem.Checked And Editor.TopMost)
        Editor.ToggleFullScreenToolStripMenuItem.PerformClick()
        Assert.False(Editor.FullScreenToolStripMenuItem.Checked Or Editor.TopMost)
        Assert.Equal(0, Editor.Top)
    End Sub
End Class
