Imports System.IO
Imports Emanage

''' <summary>
''' The Search commands, run through the Search menu and the Find and Replace dialog.
''' </summary>
Public Class SearchTests
    Inherits EditorTest

    ''' <summary>
    ''' SCI_GETMARGINWIDTHN returns the pixel width of the margin whose index is passed, which is
    ''' used to find where the text area begins.
    ''' </summary>
    Private Const WM_LBUTTONDBLCLK As Integer = &H203, WM_LBUTTONUP As Integer = &H202, SCI_GETMARGINWIDTHN As Integer = 2243

    Private Function Selected() As String
        Return Editor.GetSelText()
    End Function

    Private Function SelStart() As Integer
        Return Sci(Constant.SCI_GETSELECTIONSTART)
    End Function

    <Fact>
    Public Sub FindOpensWithTheSelectionAndFindsHitAfterHit()
        Editor.FileOpen(MakeFile("s.txt", "apple Apple pineapple"))
        Sci(Constant.SCI_SETSEL, 0, 5)
        Editor.FindToolStripMenuItem.PerformClick()
        Assert.Equal("apple", Finder.FindWhat.Text)
        Finder.FindNextButton.PerformClick()
        Assert.Equal(6, SelStart())
        Editor.FindNextToolStripMenuItem.PerformClick()
        Assert.Equal(16, SelStart())
        Editor.FindPreviousToolStripMenuItem.PerformClick()
        Assert.Equal(6, SelStart())
    End Sub

    <Fact>
    Public Sub FindOptionsDecideWhichTextIsFound()
        ' Offsets in the text: Apple 0, apple 6, pineapple 12 (so its apple is at 16) and foo12 at
        ' 22. The text is 27 long.
        Editor.FileOpen(MakeFile("s.txt", "Apple apple pineapple foo12"))
        Editor.FindToolStripMenuItem.PerformClick()
        Finder.FindWhat.Text = "apple"
        Finder.FindMatchCase.Checked = True
        Finder.FindNextButton.PerformClick()
        ' With Match Case set, Apple at 0 no longer matches, so the lower-case word at 6 is found.
        Assert.Equal(6, SelStart())
        Finder.FindMatchWholeWord.Checked = True
        Finder.FindNextButton.PerformClick()
        ' Only the word at 6 is a whole-word match, so with wrap-around on, searching on from it
        ' comes back to it.
        Assert.Equal(6, SelStart())
        Finder.FindWrapAround.Checked = False
        Answering(Sub() Finder.FindNextButton.PerformClick())
        ' With wrap-around off there is no whole-word match after the selection, so the search
        ' reports not found.
        Assert.Equal("The following specified text was not found:" & vbCr & "apple", Messages.Single())
        Finder.FindMatchWholeWord.Checked = False
        Finder.FindSearchUp.Checked = True
        Sci(Constant.SCI_SETSEL, 27, 27)
        Finder.FindNextButton.PerformClick()
        ' Searching up from the end of the text with whole-word off, the nearest match is the
        ' apple inside pineapple at 16.
        Assert.Equal(16, SelStart())
        Finder.FindWhat.Text = "foo[0-9]+"
        Finder.FindUseRegularExpressions.Checked = True
        Finder.FindSearchUp.Checked = False
        Finder.FindNextButton.PerformClick()
        Assert.Equal("foo12", Selected())
    End Sub

    <Fact>
    Public Sub DoubleClickingAWordPutsItIntoFindWhat()
        Editor.FileOpen(MakeFile("s.txt", "alpha beta"))
        ' Adding the widths of margins 0 to 2, plus 6 pixels, puts x just inside the text area. y
        ' of 2 is on the first line, so the double-click lands on "alpha".
        Dim x As Integer = Sci(SCI_GETMARGINWIDTHN, 0) + Sci(SCI_GETMARGINWIDTHN, 1) + Sci(SCI_GETMARGINWIDTHN, 2) + 6
        Win32.SendMessage(Constant.sci, WM_LBUTTONDBLCLK, New IntPtr(1), New IntPtr(2 << 16 Or x))
        Win32.SendMessage(Constant.sci, WM_LBUTTONUP, IntPtr.Zero, New IntPtr(2 << 16 Or x))
        Assert.Equal("alpha", Finder.FindWhat.Text)
    End Sub

    <Fact>
    Public Sub FindAllWithMarkLineCountsAndBookmarksTheLines()
        Editor.FileOpen(MakeFile("s.txt", "apple" & vbCrLf & "pear" & vbCrLf & "apple apple"))
        Editor.FindToolStripMenuItem.PerformClick()
        Finder.FindWhat.Text = "apple"
        Finder.CheckBoxMarkLine.Checked = True
        Answering(Sub() Finder.FindAll.PerformClick())
        Assert.Equal("3 Match(es) Occurrence(s)", Messages.Single())
        Assert.Equal(New Integer() {4, 0, 4}, {Sci(Constant.SCI_MARKERGET, 0), Sci(Constant.SCI_MARKERGET, 1), Sci(Constant.SCI_MARKERGET, 2)})
        Finder.FindWhat.Text = "^"
        Finder.FindUseRegularExpressions.Checked = True
        Answering(Sub() Finder.FindAll.PerformClick())
        ' With regular expressions on, ^ matches once at the start of each of the three lines,
        ' although each of those matches is empty.
        Assert.Equal("3 Match(es) Occurrence(s)", Messages.Last())
    End Sub

    <Fact>
    Public Sub ReplaceFindsFirstThenReplacesAndFindsTheNext()
        Editor.FileOpen(MakeFile("s.txt", "apple, apple"))
        Editor.ReplaceToolStripMenuItem.PerformClick()
        Finder.ReplaceWhat.Text = "apple"
        Finder.ReplaceWith.Text = "pear"
        Finder.Replace.PerformClick()
        ' The first Replace only selects the first match and leaves the text unchanged.
        Assert.Equal("apple, apple", Editor.GetText())
        Finder.Replace.PerformClick()
        Assert.Equal("pear, apple", Editor.GetText())
        ' The second Replace changes the selected match and then selects the next one, which
        ' begins at 6 in "pear, apple".
        Assert.Equal(6, SelStart())
    End Sub

    <Fact>
    Public Sub ReplaceAllChangesEveryMatchWithRegularExpressionGroups()
        Editor.FileOpen(MakeFile("s.txt", "foo(1) foo(22) food"))
        Editor.ReplaceToolStripMenuItem.PerformClick()
        Finder.ReplaceWhat.Text = "foo\(([0-9]+)\)"
        Finder.ReplaceWith.Text = "bar[\1]"
        Finder.ReplaceUseRegularExpressions.Checked = True
        Answering(Sub() Finder.ReplaceReplaceAll.PerformClick())
        ' \1 inserts the digits captured by the group. "food" has no parenthesised digits, so it
        ' stays as it was, and two matches are replaced.
        Assert.Equal("bar[1] bar[22] food", Editor.GetText())
        Assert.Equal("2 Occurrences were replaced", Messages.Single())
        Editor.UndoToolStripMenuItem.PerformClick()
        ' A single Undo reverts the whole Replace All.
        Assert.Equal("foo(1) foo(22) food", Editor.GetText())
        Finder.ReplaceWhat.Text = "$"
        Finder.ReplaceWith.Text = ";"
        Answering(Sub() Finder.ReplaceReplaceAll.PerformClick())
        ' The regex option stays on. In this one-line text $ matches only at the end, so a single
        ' ; is appended.
        Assert.Equal("foo(1) foo(22) food;", Editor.GetText())
    End Sub

    <Fact>
    Public Sub ReplaceAllInSelectionLeavesTheRestAlone()
        Editor.FileOpen(MakeFile("s.txt", "a a a a"))
        ' The selection 2 to 5 covers "a a" in the middle, so only the a's at offsets 2 and 4 are
        ' replaced.
        Sci(Constant.SCI_SETSEL, 2, 5)
        Editor.ReplaceToolStripMenuItem.PerformClick()
        Finder.ReplaceWhat.Text = "a"
        Finder.ReplaceWith.Text = "b"
        Finder.InSelection.Checked = True
        Answering(Sub() Finder.ReplaceReplaceAll.PerformClick())
        Assert.Equal("a b b a", Editor.GetText())
        Assert.Equal("2 Occurrences were replaced", Messages.Single())
    End Sub

    <Fact>
    Public Sub ReplaceAllInOpenDocumentsAndInTheTickedOnes()
        Dim First As String = MakeFile("first.txt", "x x")
        Dim Second As String = MakeFile("second.txt", "x")
        Editor.FileOpen(First)
        Editor.FileOpen(Second)
        Editor.ReplaceToolStripMenuItem.PerformClick()
        Finder.ReplaceWhat.Text = "x"
        Finder.ReplaceWith.Text = "y"
        Answering(Sub() Finder.ReplaceAllInAllOpenDocuments.PerformClick())
        ' Across both open documents, "x x" has two matches and "x" has one, which makes three.
        Assert.Equal("3 Occurrences were replaced", Messages.Last())
        Assert.Equal("y", Editor.GetText())
        Finder.ReplaceWhat.Text = "y"
        Finder.ReplaceWith.Text = "z"
        Finder.CheckedDocuments.SetItemChecked(Finder.CheckedDocuments.Items.IndexOf("first.txt"), True)
        ' Only first.txt is ticked, so its two y's change and the current tab, second.txt, keeps
        ' its y.
        Answering(Sub() Finder.ReplaceAllInSelected.PerformClick())
        Assert.Equal("2 Occurrences were replaced", Messages.Last())
        Assert.Equal("y", Editor.GetText())
        Editor.FileOpen(First)
        Assert.Equal("z z", Editor.GetText())
    End Sub

    <Fact>
    Public Sub FindNextAndPreviousPastePasteOverTheMatch()
        Editor.FileOpen(MakeFile("s.txt", "one two one"))
        Clipboard.SetText("1")
        Finder.FindWhat.Text = "one"
        ' The caret is placed after the first "one", so Find Next reaches the one at 8, and Find
        ' Previous then goes back to the one at 0.
        Sci(Constant.SCI_SETSEL, 3, 3)
        ' The Find Next and Paste menu commands use the term already in Finder.FindWhat, without
        ' the dialog being opened.
        Editor.FindNextPasteToolStripMenuItem.PerformClick()
        Assert.Equal("one two 1", Editor.GetText())
        Editor.FindPreviousAndPasteToolStripMenuItem.PerformClick()
        Assert.Equal("1 two 1", Editor.GetText())
    End Sub

    <Fact>
    Public Sub EarlierTermsAreListedAfterARestart()
        Editor.FileOpen(MakeFile("s.txt", "old"))
        Editor.ReplaceToolStripMenuItem.PerformClick()
        Finder.ReplaceWhat.Text = "old"
        Finder.ReplaceWith.Text = "new"
        Finder.Replace.PerformClick()
        Restart()
        ' The term typed as Replace What comes back in the Find What list after the restart, and
        ' the Replace With term comes back in its own list.
        Assert.Contains("old", Finder.FindWhat.Items.Cast(Of String)())
        Assert.Contains("new", Finder.ReplaceWith.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub GoToLineMovesTheCaretToTheLineTyped()
        Editor.FileOpen(MakeFile("s.txt", "1" & vbCrLf & "2" & vbCrLf & "3"))
        Editor.GotoLineToolStripMenuItem.PerformClick()
        Dim Dialog As GotoLineForm = DefaultForm(Of GotoLineForm)()
        Dialog.LineNo.Text = "3"
        Dialog.Button1.PerformClick()
        Assert.Equal(6, Sci(Constant.SCI_GETCURRENTPOS))
        Dialog.LineNo.Text = ""
        Dialog.Button1.PerformClick()
        ' An empty line number leaves the caret where it was.
        Assert.Equal(6, Sci(Constant.SCI_GETCURRENTPOS))
    End Sub

    <Fact>
    Public Sub SearchInFilesListsThePhpFilesUnderItsFolder()
        ' Button1 searches a folder that the test creates as E: under the current directory.
        Dim Root As String = Path.Combine(Environment.CurrentDirectory, "E:")
        Editor.FindToolStripMenuItem.PerformClick()
        ' Index 2 selects the dialog's third tab, the one that holds Button1 and ListBox1.
        Finder.FlatTabControl1.SelectedIndex = 2
        Finder.Button1.PerformClick()
        ' With no such folder present, the search lists nothing.
        Assert.Empty(Finder.ListBox1.Items)
        Directory.CreateDirectory(Path.Combine(Root, "ddd", "sub"))
        Try
            File.WriteAllText(Path.Combine(Root, "ddd", "sub", "a.php"), "")
            File.WriteAllText(Path.Combine(Root, "ddd", "b.txt"), "")
            Finder.Button1.PerformClick()
            ' Only the .php file is listed, and it is found in a subfolder below ddd, while b.txt
            ' is left out.
            Assert.Equal(Path.Combine(Root, "ddd", "sub", "a.php"), Finder.ListBox1.Items.Cast(Of String)().Single())
        Finally
            ' Deleting the tree in Finally keeps the folder from lasting into later tests.
            Directory.Delete(Root, True)
        End Try
    End Sub
End Class
