Imports System.IO
Imports System.Text
Imports Emanage

''' <summary>
''' The file commands, run through Form1's menu items and toolbar buttons on files each test makes.
''' </summary>
Public Class FileTests
    Inherits EditorTest

    <Fact>
    Public Sub OpenShowsTheFileInItsOwnTab()
        Dim FileName As String = MakeFile("page.php", "<?php echo 1; ?>")
        ' The tab caption holds only the file name, and its tool tip holds the full path.
        Editor.FileOpen(FileName)
        Assert.Equal("page.php", Editor.TabControl1.SelectedTab.Text)
        Assert.Equal(FileName, Editor.TabControl1.SelectedTab.ToolTipText)
        Assert.Equal("<?php echo 1; ?>", Editor.GetText())
        Editor.CloseToolStripMenuItem1.PerformClick()
        ' The Open dialog is given the closed file's path and reopens it in a tab.
        Answering(Sub() Editor.ToolStripButtonOpen.PerformClick(), SaveAs:=FileName)
        Assert.Equal(FileName, Editor.TabControl1.SelectedTab.ToolTipText)
        Editor.CloseToolStripMenuItem1.PerformClick()
        ' With the dialog cancelled nothing opens, and only the start-up tab is left.
        Answering(Sub() Editor.ToolStripButtonOpen.PerformClick())
        Assert.Equal({"New 1"}, TabTexts())
        ' A cancelled Open gives the editor back its keys and its watch on outside changes.
        Assert.True(Control.FromHandle(Constant.sci).Focused)
        Assert.True(Editor.TimerFileStamp.Enabled)
    End Sub

    <Fact>
    Public Sub NewButtonOpensAnEmptyTab()
        ' The start-up tab is New 1, so the next untitled tab is numbered 2.
        Editor.ToolStripButtonNew.PerformClick()
        Assert.Equal(2, Editor.TabControl1.TabCount)
        Assert.Equal("New 2", Editor.TabControl1.SelectedTab.Text)
        Assert.True(String.IsNullOrEmpty(Editor.GetText()))
    End Sub

    <Fact>
    Public Sub SaveWritesTheEditedTextAndMarksTheTabSaved()
        Dim FileName As String = MakeFile("a.txt", "one")
        Editor.FileOpen(FileName)
        TypeText("new ")
        ' ImageIndex 1 marks a modified tab and 0 a saved one.
        Assert.Equal(1, Editor.TabControl1.SelectedTab.ImageIndex)
        Editor.ToolStripButtonSave.PerformClick()
        Assert.Equal("new one", File.ReadAllText(FileName))
        Assert.Equal(0, Editor.TabControl1.SelectedTab.ImageIndex)
        ' A write that fails leaves the tab modified, and Exit keeps the editor open.
        File.Delete(FileName)
        ' A folder at the file's path makes the write fail.
        Directory.CreateDirectory(FileName)
        TypeText("x")
        Answering(Sub() Editor.ToolStripButtonSave.PerformClick())
        ' Single requires exactly one message box during the failed save.
        Assert.Equal("Please check whether if this file is opened in another program", Messages.Single())
        Assert.Equal(1, Editor.TabControl1.SelectedTab.ImageIndex)
        ' Yes answers Exit's save question, so Exit meets the same failing write.
        ExitEditor(DialogResult.Yes)
        Assert.False(Editor.IsDisposed)
    End Sub

    <Fact>
    Public Sub SaveAllWritesEveryModifiedTabAndNamesTheUntitledOne()
        Dim First As String = MakeFile("first.txt", "1")
        Dim Second As String = MakeFile("second.txt", "2")
        Editor.FileOpen(First)
        TypeText("a")
        Editor.FileOpen(Second)
        TypeText("b")
        Editor.ToolStripButtonNew.PerformClick()
        TypeText("c")
        ' Opening second.txt again selects its tab instead of adding one, so the untitled tab
        ' stays at index 3.
        Editor.FileOpen(Second)
        ' Save All writes each file in place, with the typed letter in front of its text, and
        ' writes the untitled tab through the file dialog, which Answering fills with third.txt.
        Answering(Sub() Editor.ToolStripSaveAll.PerformClick(), SaveAs:=Path.Combine(Folder, "third.txt"))
        Assert.Empty(Messages)
        Assert.Equal("a1", File.ReadAllText(First))
        Assert.Equal("b2", File.ReadAllText(Second))
        Assert.Equal("c", File.ReadAllText(Path.Combine(Folder, "third.txt")))
        Assert.Equal("third.txt", Editor.TabControl1.TabPages(3).Text)
        ' A file of plain letters with no byte order mark reads back as ANSI.
        Assert.Equal("ANSI", Editor.GetFileEncoding(Second))
        ' With nothing left modified, Save All is greyed.
        Assert.False(Editor.ToolStripSaveAll.Enabled)
    End Sub

    <Fact>
    Public Sub SaveACopyAsWritesTheTabsTextInItsEncodingAndKeepsTheTab()
        Dim FileName As String = MakeFile("a.txt", "abc")
        Editor.FileOpen(FileName)
        ' The UTF-8 item changes only the encoding, yet the copy carries it: the byte order mark
        ' EF BB BF, then a, b and c.
        Editor.UTF8ToolStripMenuItem.PerformClick()
        Answering(Sub() Editor.SaveACopyAsToolStripMenuItem.PerformClick(), SaveAs:=Path.Combine(Folder, "copy.txt"))
        Assert.Empty(Messages)
        Assert.Equal(New Byte() {&HEF, &HBB, &HBF, 97, 98, 99}, File.ReadAllBytes(Path.Combine(Folder, "copy.txt")))
        ' The window title still shows the original path, so the tab keeps its own file.
        Assert.Equal(FileName, Editor.Text)
    End Sub

    <Fact>
    Public Sub RenameWritesTheFileUnderTheNewNameAndKeepsItUnderItsOwn()
        Dim FileName As String = MakeFile("a.txt", "one")
        Editor.FileOpen(FileName)
        TypeText("new ")
        ' Renaming to the same name just writes the text in place.
        Answering(Sub() Editor.RenameToolStripMenuItem1.PerformClick(), SaveAs:=FileName)
        Assert.Equal("new one", File.ReadAllText(FileName))
        ' A new name moves the file and renames the tab.
        Answering(Sub() Editor.RenameToolStripMenuItem1.PerformClick(), SaveAs:=Path.Combine(Folder, "b.txt"))
        Assert.False(File.Exists(FileName))
        Assert.Equal("new one", File.ReadAllText(Path.Combine(Folder, "b.txt")))
        Assert.Equal("b.txt", Editor.TabControl1.SelectedTab.Text)
        ' Files cannot be created under /proc, so this rename fails and both the file and the tab
        ' keep the name b.txt.
        Answering(Sub() Editor.RenameToolStripMenuItem1.PerformClick(), SaveAs:="/proc/c.txt")
        Assert.Equal("new one", File.ReadAllText(Path.Combine(Folder, "b.txt")))
        Assert.Equal("b.txt", Editor.TabControl1.SelectedTab.Text)
    End Sub

    <Fact>
    Public Sub NextAndPreviousFileTabWrapRoundAndShowTheirDocument()
        Editor.FileOpen(MakeFile("first.txt", "first text"))
        Editor.FileOpen(MakeFile("second.txt", "second text"))
        ' The tabs are New 1, first and second, with second selected; Next wraps round from the
        ' last tab to index 0.
        Editor.NextFileTabToolStripMenuItem.PerformClick()
        Assert.Equal(0, Editor.TabControl1.SelectedIndex)
        ' Moving on to index 1 also puts that tab's document in the editor.
        Editor.NextFileTabToolStripMenuItem.PerformClick()
        Assert.Equal("first text", Editor.GetText())
        ' FileTabToolStripMenuItem steps back, from index 1 to 0 and then round to 2.
        Editor.FileTabToolStripMenuItem.PerformClick()
        Editor.FileTabToolStripMenuItem.PerformClick()
        Assert.Equal(2, Editor.TabControl1.SelectedIndex)
        Assert.Equal("second text", Editor.GetText())
    End Sub

    <Fact>
    Public Sub CloseAllButThisKeepsOnlyTheActiveTab()
        Editor.FileOpen(MakeFile("first.txt", "first text"))
        Editor.FileOpen(MakeFile("second.txt", "second text"))
        ' The untitled start-up tab goes too, which leaves only second.txt.
        Editor.CloseAllBUTThisToolStripMenuItem.PerformClick()
        Assert.Equal(1, Editor.TabControl1.TabCount)
        Assert.Equal("second.txt", Editor.TabControl1.SelectedTab.Text)
        Assert.Equal("second text", Editor.GetText())
    End Sub

    <Fact>
    Public Sub CloseAllLeavesOneEmptyTab()
        Editor.FileOpen(MakeFile("first.txt", "first text"))
        Editor.CloseAllToolStripMenuItem.PerformClick()
        Assert.Equal(1, Editor.TabControl1.TabCount)
        ' The one tab left has an empty tool tip, so it holds no file.
        Assert.Equal("", Editor.TabControl1.SelectedTab.ToolTipText)
        Assert.True(String.IsNullOrEmpty(Editor.GetText()))
    End Sub

    <Fact>
    Public Sub ClosingTheSelectedTabShowsTheNextFilesTitleAndEncoding()
        Dim First As String = MakeFile("first.txt", "first text")
        Dim Second As String = MakeFile("second.txt", "")
        ' The second file is rewritten as a UTF-8 byte order mark followed by x.
        File.WriteAllBytes(Second, New Byte() {&HEF, &HBB, &HBF, 120})
        Editor.FileOpen(First)
        Editor.FileOpen(Second)
        ' Opening first.txt again selects its existing tab, which sits between New 1 and
        ' second.txt.
        Editor.FileOpen(First)
        ' Closing it selects second.txt, whose path, encoding and text (without the mark) take
        ' over.
        Editor.CloseToolStripMenuItem1.PerformClick()
        Assert.Equal(Second, Editor.Text)
        Assert.Equal("UTF-8", Editor.EncodingLabel.Text)
        Assert.Equal("x", Editor.GetText())
    End Sub

    <Fact>
    Public Sub DeleteFromDiskOnTheOnlyTabLeavesAnEmptyNewTab()
        Dim FileName As String = MakeFile("gone.txt", "text")
        Editor.FileOpen(FileName)
        ' Close all but this removes New 1, so the delete empties the tab strip and a fresh New 1
        ' takes its place.
        Editor.CloseAllBUTThisToolStripMenuItem.PerformClick()
        ' Yes answers the confirmation, which is the only message box shown.
        Answering(Sub() Editor.DeleteFromDiskToolStripMenuItem.PerformClick(), DialogResult.Yes)
        Assert.Single(Messages)
        Assert.False(File.Exists(FileName))
        Assert.Equal({"New 1"}, TabTexts())
        Assert.Equal("New 1", Editor.Text)
        Assert.True(String.IsNullOrEmpty(Editor.GetText()))
    End Sub

    <Fact>
    Public Sub AFileDeletedOutsideIsClosedWhenItsEditorIsNotKept()
        Dim First As String = MakeFile("first.txt", "first text")
        Editor.FileOpen(First)
        Editor.FileOpen(MakeFile("second.txt", "second text"))
        File.Delete(First)
        ' A 50 ms interval lets the outside-change check run within WaitUntil.
        Editor.TimerFileStamp.Interval = 50
        ' Answering No to keeping the editor closes the tab of the deleted file.
        Answering(Sub() WaitUntil(Function() Editor.TabControl1.TabCount < 3), DialogResult.No)
        Assert.Equal("The file """ & First & """ doesn't exist anymore." & vbCr & "Keep this file editor?", Messages.Single())
        Assert.Equal(New String() {"New 1", "second.txt"}, TabTexts())
        Assert.Equal("second text", Editor.GetText())
    End Sub

    <Fact>
    Public Sub DroppedFilesOpenEachInItsOwnTabAndSave()
        Dim Open As String = MakeFile("open.txt", "open")
        Dim Dropped As String = MakeFile("dropped.php", "dropped")
        Editor.FileOpen(Open)
        Dim Text As New DragEventArgs(New DataObject(DataFormats.Text, "text"), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        ' Text data entering the form brings up no message box.
        Answering(Sub() GetType(Control).GetMethod("OnDragEnter", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Editor, New Object() {Text}))
        Assert.Empty(Messages)
        ' open.txt is already open and gets no second tab; the other files follow in drop order,
        ' and the last one is selected.
        Dim Drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {Open, MakeFile("first.txt", "first"), Dropped}), 0, 0, 0, DragDropEffects.All, DragDropEffects.Copy)
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Editor, New Object() {Drop})
        Assert.Equal(New String() {"New 1", "open.txt", "first.txt", "dropped.php"}, TabTexts())
        Assert.Equal(Dropped, Editor.Text)
        TypeText("new ")
        ' Save writes to the dropped file, with no message box.
        Answering(Sub() Editor.ToolStripButtonSave.PerformClick())
        Assert.Empty(Messages)
        Assert.Equal("new dropped", File.ReadAllText(Dropped))
    End Sub

    <Fact>
    Public Sub DoubleClickBesideTheTabsOpensANewTab()
        ' The point is 20 pixels left of the tab control's right edge and halfway down, beside the
        ' single tab.
        Dim At As Drawing.Point = Editor.TabControl1.PointToScreen(New Drawing.Point(Editor.TabControl1.Width - 20, Editor.TabControl1.Height \ 2))
        ' xdotool moves the real pointer there and clicks button 1 twice, 80 ms apart; the clicks
        ' come through the X server and the message loop, so the test then waits for the second
        ' tab.
        Process.Start("xdotool", String.Format("mousemove --sync {0} {1} click --repeat 2 --delay 80 1", At.X, At.Y)).WaitForExit()
        WaitUntil(Function() Editor.TabControl1.TabCount > 1)
        Assert.Equal(2, Editor.TabControl1.TabCount)
    End Sub

    <Fact>
    Public Sub EncodingItemsDecideTheBytesThatSaveWrites()
        Dim FileName As String = MakeFile("enc.txt", "abc")
        Editor.FileOpen(FileName)
        Editor.UTF8ToolStripMenuItem.PerformClick()
        ' Each save writes the current encoding, even with the text unchanged.
        Editor.ToolStripButtonSave.PerformClick()
        Assert.Equal(New Byte() {&HEF, &HBB, &HBF, 97, 98, 99}, File.ReadAllBytes(FileName))
        Editor.UCSLittleToolStripMenuItem.PerformClick()
        Editor.ToolStripButtonSave.PerformClick()
        ' UCS-2 little endian writes the mark FF FE, then each letter as its byte followed by 0.
        Assert.Equal(New Byte() {&HFF, &HFE, 97, 0, 98, 0, 99, 0}, File.ReadAllBytes(FileName))
        Editor.ANSIToolStripMenuItem.PerformClick()
        Editor.ToolStripButtonSave.PerformClick()
        ' ANSI writes the letters only, with no mark.
        Assert.Equal(New Byte() {97, 98, 99}, File.ReadAllBytes(FileName))
    End Sub

    <Fact>
    Public Sub RecentFilesMenuListsTheStoredFiles()
        Dim FileName As String = MakeFile("recent.txt", "x")
        My.Computer.Registry.CurrentUser.CreateSubKey("Software\Emanage++")
        ' RecentFiles here holds a single path, which the menu lists numbered from 1.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Emanage++", "RecentFiles", FileName)
        Editor.RecentFilesToolStripMenuItem.PerformClick()
        Assert.Equal("1: " & FileName, Editor.RecentFilesToolStripMenuItem.DropDownItems(0).Text)
        File.Delete(FileName)
        ' With the file gone, the item asks to create it; Yes makes an empty file and opens it.
        Answering(Sub() Editor.RecentFilesToolStripMenuItem.DropDownItems(0).PerformClick(), DialogResult.Yes)
        Assert.Equal(FileName & " doesn't exist. Create it?", Messages.Single())
        Assert.Empty(File.ReadAllBytes(FileName))
        Assert.Equal(FileName, Editor.Text)
        Assert.True(String.IsNullOrEmpty(Editor.GetText()))
    End Sub
    <Fact>
    Public Sub ExitEndsTheEditorAndTheNextStartReopensItsFiles()
        Editor.FileOpen(MakeFile("first.txt", "first text"))
        Editor.FileOpen(MakeFile("gone.txt", "deleted before the next start"))
        Editor.FileOpen(MakeFile("second.txt", "second text"))
        ' The caret goes to position 3 in second.txt, the selected tab, so the next start can be
        ' checked for it.
        Sci(Constant.SCI_GOTOPOS, 3)
        ExitEditor()
        ' Nothing is modified, so Exit asks nothing.
        Assert.Empty(Messages)
        Assert.True(Editor.IsDisposed)
        File.Delete(Path.Combine(Folder, "gone.txt"))
        Restart()
        ' The restart reopens the files still on disk, skips gone.txt, leaves out the untitled
        ' tab, and selects second.txt with its caret at 3.
        Assert.Equal(New String() {"first.txt", "second.txt"}, TabTexts())
        Assert.Equal("second text", Editor.GetText())
        Assert.Equal(3, Sci(Constant.SCI_GETCURRENTPOS))
    End Sub

    <Fact>
    Public Sub ExitAsksForModifiedFilesAndCancelKeepsTheEditorOpen()
        Dim FileName As String = MakeFile("a.txt", "one")
        Editor.FileOpen(FileName)
        TypeText("new ")
        ' Cancel on the save question stops the Exit, and both tabs stay open.
        ExitEditor(DialogResult.Cancel)
        Assert.Equal("Save File ""a.txt""?", Messages.Single())
        Assert.False(Editor.IsDisposed)
        Assert.Equal(2, Editor.TabControl1.TabCount)
        ' Yes saves the typed text and lets the Exit finish.
        ExitEditor(DialogResult.Yes)
        Assert.True(Editor.IsDisposed)
        Assert.Equal("new one", File.ReadAllText(FileName))
    End Sub

    ''' <summary>
    ''' File > Exit, each question answered with Answer; the quit message that Application.Exit posts is
    ''' taken from the queue, as the program's message loop takes it.
    ''' </summary>
    Private Sub ExitEditor(Optional ByVal Answer As DialogResult = DialogResult.OK)
        Answering(Sub() Editor.EXITToolStripMenuItem1.PerformClick(), Answer)
        Paint()
    End Sub
End Class
