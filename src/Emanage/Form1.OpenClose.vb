' Opens, creates, closes and reindents documents shown as tabs over one shared editor control, and
' reacts to the editor's notifications in WndProc. Each tab's Name holds the pointer of its own
' editor document, and its ToolTipText holds the file path, which is empty for unsaved "New N"
' tabs. ImageIndex 1 marks a tab with unsaved changes: SCN_SAVEPOINTLEFT sets it and FileClose
' reads it. BreakNotify is raised while code changes the editor, so the notifications those
' changes cause are not handled again. Open tabs, recent files, favorites and caret positions are
' kept under the application's key in HKEY_CURRENT_USER, and Option Compare Text makes string
' comparisons here, such as a path against ToolTipText, ignore case.
Option Compare Text

Imports System.Runtime.InteropServices

Namespace Emanage
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Dim last As String
    ''' <summary>
    ''' The editor document pointer last created by FileNew or FileOpen; it is also stored as the
    ''' new tab's Name.
    ''' </summary>
    Dim Pointer As Integer
    ''' <summary>
    ''' FileClose reads this after FileSave, and only a value of 1 lets a tab that was saved be
    ''' closed.
    ''' </summary>
    Dim SaveDone As Integer
    ''' <summary>
    ''' Set to 1 when the user cancels a save question in FileClose; FileCloseAll resets it to 0 and
    ''' stops its loop once it becomes 1.
    ''' </summary>
    Dim CancelDone As Integer
    ''' <summary>
    ''' SelSmart is the text whose occurrences SearchFindAll marks; the UPDATEUI branch clears it
    ''' once the selection is empty.
    ''' </summary>
    Dim SelText, SelSmart As String
    ''' <summary>
    ''' Scratch buffer for text being loaded into the editor or rewritten in it.
    ''' </summary>
    Dim FileString As String


    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As FlatTabControl.FlatTabControl
    Friend WithEvents MenuControlSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CharsNoLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripButtonSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExpTree1 As ExpTreeLib.ExpTree
    Friend WithEvents FavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

    Protected Overrides Sub WndProc(ByRef m As Message)
        Try
            ' The base call runs first, so normal form processing is unaffected. Every WM_NOTIFY
            ' is then read as an editor notification, except while BreakNotify is set.
            MyBase.WndProc(m)
            If (m.Msg = Constant.WM_NOTIFY And Not BreakNotify) Then
                ' LParam points at the notification structure, and its nmhdr.code chooses the
                ' branch below.
                Dim SCN As SCNotification = Marshal.PtrToStructure(m.LParam, GetType(SCNotification))
                Dim code As Integer = SCN.nmhdr.code
                Select Case code
                    Case Constant.SCN_CHARADDED
                        ' Raised before the handlers, so edits made by AutoIndent or by completion
                        ' do not re-enter this branch.
                        BreakNotify = True
                        AutoIndent()
                        ' Completion needs three things: the option checked, GetCurrentWord at
                        ' least as long as the AutoCompletionFromChar number, and
                        ' BreakAutocompletion clear. For a value of 3, "ech" qualifies but "ec"
                        ' does not, and a non-numeric value makes Convert.ToInt32 throw into the
                        ' catch below.
                        If Preferences.EnableAutoCompletion.Checked And GetCurrentWord().length >= Convert.ToInt32(Preferences.AutoCompletionFromChar.Text) And Not BreakAutocompletion Then Autocompletion()
                        If GetOneCharacter() = "(" Then CallTips()
                    Case Constant.SCN_MARGINCLICK
                        BreakNotify = True
                        Dim line As Integer
                        Dim markers As Integer
                        Dim level As Integer
                        ' The marker and fold calls below take the clicked line.
                        line = SendMessage(Constant.sci, Constant.SCI_LINEFROMPOSITION, SCN.position, 0)
                        ' A click in margin 1 adds marker 2 to a line that has no markers at all
                        ' and otherwise deletes marker 2. A line that carries only other markers
                        ' therefore gets nothing added.
                        If SCN.margin = 1 Then
                            markers = SendMessage(Constant.sci, Constant.SCI_MARKERGET, line, 0)
                            If markers = 0 Then
                                SendMessage(Constant.sci, Constant.SCI_MARKERADD, line, 2)
                            Else
                                SendMessage(Constant.sci, Constant.SCI_MARKERDELETE, line, 2)
                            End If
                        End If
                        If SCN.margin = 2 Then
                            level = SendMessage(Constant.sci, Constant.SCI_GETFOLDLEVEL, line, 0)
                            If level > 9200 Then
                                SendMessage(Constant.sci, Constant.SCI_TOGGLEFOLD, line, 0)
                            End If
                        End If
                    Case Constant.SCN_DOUBLECLICK
                        BreakNotify = True
                        ' A null buffer makes the call return the size the selection needs. Only
                        ' selections under 500 are copied into the Find dialog's find and replace
                        ' boxes and kept as SelSmart.
                        If SendMessage(Constant.sci, Constant.SCI_GETSELTEXT, 0, 0) < 500 Then
                            SelText = GetSelText()
                            If SelText <> "" Then
                                Find.FindWhat.Text = SelText
                                Find.ReplaceWhat.Text = SelText
                                SelSmart = SelText
                            End If
                        End If
                    Case Constant.SCN_MODIFIED
                        ' BreakNotify is not raised in this branch, so notifications caused by
                        ' these refresh calls are still handled.
                        Brace()
                        Chars()
                        Lines()
                        MarginWidth()
                        Can()
                    Case 2080
                        BreakNotify = True
                        If SelSmart <> "" Then SearchFindAll(SelSmart, False)
                    Case Constant.SCN_SAVEPOINTLEFT
                        BreakNotify = True
                        ' ImageIndex 1 is the modified mark that FileClose checks before asking to
                        ' save, and all three save commands become available.
                        TabControl1.SelectedTab.ImageIndex = 1
                        ToolStripButtonSave.Enabled = True
                        MenuFileSave.Enabled = True
                        MenuControlSave.Enabled = True
                        SaveAllStatus()
                        Can()
                    Case Constant.SCN_SAVEPOINTREACHED
                        BreakNotify = True
                        TabControl1.SelectedTab.ImageIndex = 0
                        ToolStripButtonSave.Enabled = False
                        ' Back at the save point, the tab shows ImageIndex 0 and the toolbar and
                        ' control-menu save are disabled, while the File menu's save stays
                        ' enabled.
                        MenuFileSave.Enabled = True
                        MenuControlSave.Enabled = False
                        SaveAllStatus()
                        Can()
                    Case Constant.SCN_UPDATEUI
                        Dim selStart As Integer
                        Dim selEnd As Integer
                        BreakNotify = True
                        Brace()
                        Chars()
                        Lines()
                        selStart = SendMessage(Constant.sci, Constant.SCI_GETCURRENTPOS, 0, 0)
                        selEnd = SendMessage(Constant.sci, Constant.SCI_GETANCHOR, 0, 0)
                        ' Only a selection whose caret and anchor are on the same line becomes
                        ' SelSmart and has its occurrences marked. Selections of blanks only are
                        ' ignored.
                        If SendMessage(Constant.sci, Constant.SCI_LINEFROMPOSITION, selStart, 0) = SendMessage(Constant.sci, Constant.SCI_LINEFROMPOSITION, selEnd, 0) Then
                            SelText = GetSelText()
                            If Trim(SelText) <> "" Then
                                SelSmart = SelText
                                If SelSmart <> "" Then SearchFindAll(SelSmart, False)
                            End If
                        End If
                        ' A size of 1 or less means an empty selection. SelSmart is dropped, and
                        ' the indicator is cleared from position 0 over the length given by
                        ' CharsNoLabel.Text.
                        If SendMessage(Constant.sci, Constant.SCI_GETSELTEXT, 0, 0) <= 1 Then
                            SelSmart = ""
                            SendMessage(Constant.sci, Constant.SCI_INDICATORCLEARRANGE, 0, CharsNoLabel.Text)
                        End If
                End Select
                BreakNotify = False
            End If
        Catch ex As Exception
            ' Errors are shown with the tag [8] instead of leaving the window procedure.
            MsgBox(ex.Message.ToString & " [8]")
        Finally
            ' Also reset in Finally, so an exception in a handler cannot leave notification
            ' handling switched off.
            BreakNotify = False
        End Try
    End Sub
    Public Sub EditorFocus()
        SetFocus(Constant.sci)
    End Sub
    ''' <summary>
    ''' Restores caret, selection and scroll of the current tab from the SavePos registry value,
    ''' named after the tab's path or, for an unsaved tab, its text.
    ''' </summary>
    Public Sub RestorePos()
        Dim ScrollPos As String
        Dim FileName As String = TabControl1.SelectedTab.ToolTipText
        Dim Scroll As String()
        If FileName = "" Then FileName = TabControl1.SelectedTab.Text
        ScrollPos = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Emanage++\SavePos", FileName, Nothing)
        If ScrollPos <> "" Then
            SendMessage(Constant.sci, Constant.SCI_GOTOPOS, 0, 0)
            ' Fields are used as follows: 0 is lines to scroll, 2 the anchor, 3 the caret, 4 the
            ' horizontal offset, 5 the selection mode and 6 the scroll width. Field 1 is not read
            ' here, and a stored value with fewer than seven fields throws.
            Scroll = Split(ScrollPos, "|")
            SendMessage(Constant.sci, Constant.SCI_SETFOCUS, Scroll(3), 0)
            SendMessage(Constant.sci, Constant.SCI_SETSELECTIONMODE, Scroll(5), 0)
            SendMessage(Constant.sci, Constant.SCI_SETANCHOR, Scroll(2), 0)
            SendMessage(Constant.sci, Constant.SCI_SETCURRENTPOS, Scroll(3), 0)
            SendMessage(Constant.sci, Constant.SCI_CANCEL, 0, 0)
            SendMessage(Constant.sci, Constant.SCI_SETXOFFSET, Scroll(4), 0)
            SendMessage(Constant.sci, Constant.SCI_SETSCROLLWIDTH, Scroll(6), 0)
            SendMessage(Constant.sci, Constant.SCI_LINESCROLL, 0, Scroll(0))
        End If
        ' Focus returns to the editor even when no position is stored.
        SetFocus(Constant.sci)
    End Sub

    ''' <summary>
    ''' Handles the recent-files menu items, dispatched on each item's text.
    ''' </summary>
    Public Sub RecentFiles(sender As Object, e As EventArgs)
        If sender.ToString = "Open All Recent Files" Then
            OpenAllRecentFilesList()
        ElseIf sender.ToString = "Empty Recent Files List" Then
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\Emanage++")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Emanage++", "RecentFiles", "")
            RecentFilesToolStripMenuItem.DropDownItems.Clear()
        Else
            Dim FileName As String()
            ' Other items carry the path after ": ", so "3: D:\work\a.php" gives element 1
            ' "D:\work\a.php".
            FileName = Split(sender.ToString, ": ")
            If System.IO.File.Exists(FileName(1)) = True Then
                FileOpen(FileName(1))
            Else
                Dim r As Integer = MessageBox.Show(FileName(1) & " doesn't exist. Create it?", "Create new file", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If r = DialogResult.Yes Then
                    ' A missing file can be created empty, written as UTF-8 without BOM, and then
                    ' opened like any other file.
                    FileSaveEncoding(FileName(1), Nothing, "UTF-8 without BOM")
                    FileOpen(FileName(1))
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Serves the Add item, wired by Handles and re-added through AddressOf after emptying, and
    ''' each favorite item, whose text is a directory path.
    ''' </summary>
    Public Sub FavoritesDirs(sender As Object, e As EventArgs) Handles AddToFavoritesToolStripMenuItem.Click
        If sender.ToString = "Add to Favorites" Then
            FolderBrowserDialog1.ShowDialog()
            ' Nothing is saved unless the selected path exists, whichever button closed the
            ' dialog.
            If System.IO.Directory.Exists(FolderBrowserDialog1.SelectedPath) Then
                SaveFavoritesDirs(FolderBrowserDialog1.SelectedPath)
            End If
        ElseIf sender.ToString = "Empty Favorites List" Then
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\Emanage++")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Emanage++", "FavoritesDirs", "")
            FavoritesToolStripMenuItem.DropDownItems.Clear()
            ' After the list is emptied, the Add item is put back so the menu can still add
            ' favorites.
            FavoritesToolStripMenuItem.DropDownItems.Add("Add to Favorites", Nothing, AddressOf FavoritesDirs)
        Else
            Dim FavoriteDir As String = sender.ToString
            If System.IO.Directory.Exists(FavoriteDir) Then
                ' Shows the explorer panel, then expands the tree from My Computer down to the
                ' favorite directory.
                ExplorerToolStripMenuItem_Click(Nothing, Nothing)
                ExpTree1.StartUpDirectory = ExpTreeLib.ExpTree.StartDir.MyComputer
                ExpTree1.ExpandANode(FavoriteDir)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds indentation from braces in steps of 4 columns, collapses runs of blank lines and
    ''' marks the tab as modified.
    ''' </summary>
    Public Sub ReindentCode()
        Try
            BreakNotify = True
            Dim lineStart As Integer = SendMessage(Constant.sci, Constant.SCI_GETCURRENTPOS, 0, 0)
            Dim lineEnd As Integer = SendMessage(Constant.sci, Constant.SCI_GETLINECOUNT, 0, 0)
            Dim i As Integer
            Dim indentCount As Integer

            For i = 0 To lineEnd - 1
                ' Zeroing the indentation first puts the indent position where the line's text
                ' begins, so the selection spans exactly the line's text.
                SendMessage(Constant.sci, Constant.SCI_SETLINEINDENTATION, i, 0)
                lineStart = SendMessage(Constant.sci, Constant.SCI_GETLINEINDENTPOSITION, i, 0)
                SendMessage(Constant.sci, Constant.SCI_SETSEL, lineStart, SendMessage(Constant.sci, Constant.SCI_GETLINEENDPOSITION, i, 0))
                Dim c As String
                c = GetOneCharacter()
                ' The line's last character counts. "{" keeps this line's level and raises the
                ' next by 4; "}" lowers before setting, so it lines up with its "{". For "if (a) {",
                ' "b();" and "}" the levels are 0, 4, 0. "} else {", starting with "}", does both.
                If c = "{" Then
                    If SendMessage(Constant.sci, 2007, lineStart, 0) = AscW("}") Then indentCount = indentCount - 4
                    SendMessage(Constant.sci, Constant.SCI_SETLINEINDENTATION, i, indentCount)
                    indentCount = indentCount + 4
                ElseIf c = "}" Then
                    indentCount = indentCount - 4
                    SendMessage(Constant.sci, Constant.SCI_SETLINEINDENTATION, i, indentCount)
                Else
                    SendMessage(Constant.sci, Constant.SCI_SETLINEINDENTATION, i, indentCount)
                End If
            Next
            FileString = GetText()

            ' Each Replace turns every three consecutive CRLFs into two, and a single pass leaves
            ' longer runs, hence three passes. For example, 5 CRLFs become 4, then 3, then 2 (one
            ' blank line), while 7 end at 3. Lines ending in LF alone are untouched.
            FileString = FileString.Replace(vbCrLf + vbCrLf + vbCrLf, vbCrLf + vbCrLf)
            FileString = FileString.Replace(vbCrLf + vbCrLf + vbCrLf, vbCrLf + vbCrLf)
            FileString = FileString.Replace(vbCrLf + vbCrLf + vbCrLf, vbCrLf + vbCrLf)

            ' The whole text is replaced in one step, which keeps the line changes made above but
            ' resets the document content at once.
            SendMessageString(Constant.sci, Constant.SCI_SETTEXT, 0, FileString)

            ' While BreakNotify is set, WndProc skips the save-point notification this change
            ' causes, so the modified state is set here by hand.
            TabControl1.SelectedTab.ImageIndex = 1
            ToolStripButtonSave.Enabled = True
            MenuFileSave.Enabled = True
            MenuControlSave.Enabled = True
            SaveAllStatus()

        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [29]")
        Finally
            BreakNotify = False
        End Try
    End Sub

    ''' <summary>
    ''' Adds a tab, gives it a fresh editor document and names it "New N" from the running counter
    ''' TabControl1No.
    ''' </summary>
    Public Sub FileNew()
        Try
            TabControl1.TabPages.Add("New")
            Dim RecentTabIndex As Integer = TabControl1.TabPages.Count - 1
            TabControl1No = TabControl1No + 1
            ' The loop finds the just-added "New" tab by its text, while the renaming goes to the
            ' last index, where Add placed it.
            For Each page As TabPage In TabControl1.TabPages
                If page.Text = "New" Then
                    TabControl1.TabPages.Item(RecentTabIndex).Text = "New " & TabControl1No.ToString
                    TabControl1.SelectTab(RecentTabIndex)
                    page.ImageIndex = 0
                    '   CodeEditor
                    page.Width = Me.Width
                    page.Height = Me.Height
                    ' The current document gets an extra reference before SETDOCPOINTER swaps it
                    ' out, because the editor releases the document it leaves. The tab holding
                    ' that document can then switch back to it.
                    Pointer = SendMessage(Constant.sci, Constant.SCI_GETDOCPOINTER, 0, 0)
                    SendMessage(Constant.sci, Constant.SCI_ADDREFDOCUMENT, 0, Pointer)
                    Pointer = SendMessage(Constant.sci, Constant.SCI_CREATEDOCUMENT, 0, 0)
                    ' The pointer is stored as the tab's Name, which ties the tab to its document.
                    page.Name = Pointer
                    TabControl1.TabPages.Item(RecentTabIndex).Name = Pointer
                    SendMessage(Constant.sci, Constant.SCI_SETDOCPOINTER, 0, Pointer)
                    ' A new tab starts with no file path and the encoding UTF-8 without BOM.
                    SaveStamp(Nothing, "UTF-8 without BOM", -1)
                    SetFormTitle()
                End If
            Next
            Can()
            Highlight("", "")
            UpdateCheckedDocuments()
            SetFocus(Constant.sci)
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [30]")
        End Try
    End Sub
    ''' <summary>
    ''' Stores the paths of tabs backed by a file as one "|"-joined value, for example
    ''' "C:\a.php|C:\b.css". Unsaved tabs are skipped, and "0" is written when none remain, which
    ''' RestoreFileHistory treats as empty.
    ''' </summary>
    Public Sub SaveFileHistory()
        Try
            Dim FileHistory As String
            Dim FileItem As Integer
            For Each page As TabPage In TabControl1.TabPages
                If page.ToolTipText <> "" Then
                    FileItem = FileItem + 1
                    If FileItem = 1 Then
                        FileHistory = page.ToolTipText
                    Else
                        FileHistory = FileHistory & "|" & page.ToolTipText
                    End If
                End If
            Next
            If FileHistory <> "" Then
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\Emanage++")
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Emanage++", "FileHistory", FileHistory)
            Else
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\Emanage++")
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Emanage++", "FileHistory", "0")
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [31]")
        End Try
    End Sub
    Public Sub RestoreFileHistory()
        Dim FileHistory As String
        FileHistory = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Emanage++", "FileHistory", Nothing)
        ' Reopens the stored paths in order and skips files that no longer exist; those do not
        ' advance TabPos.
        If FileHistory <> "0" Then
            Dim FileHistoryArray() As String
            FileHistoryArray = Split(FileHistory, "|")
            Dim FileName As String
            Dim FileEncoding As String
            Dim FilePath As System.IO.FileInfo
            Dim TabPos As Integer
            For Each FileName In FileHistoryArray
                If System.IO.File.Exists(FileName) Then
                    TabPos = TabPos + 1
                    ' The first existing file reuses tab 0 instead of adding a tab. Its "New 1"
                    ' stamp is dropped and the text goes into the current editor document, so tab
                    ' 0 must be the one shown. For "a|gone|b", a fills tab 0 and b opens in a new
                    ' tab.
                    If TabPos = 1 Then
                        RemoveStamp("New 1")
                        FilePath = New System.IO.FileInfo(FileName)
                        TabControl1.TabPages.Item(0).Text = FilePath.Name
                        TabControl1.TabPages.Item(0).ToolTipText = FileName
                        FileEncoding = DetectFileEncoding(FileName)
                        FileString = FileOpenEncoding(FileName, FileEncoding)
                        SendMessageString(Constant.sci, Constant.SCI_SETTEXT, 0, FileString)
                        ' Setting the save point and clearing undo makes the loaded text count as
                        ' unmodified and keeps undo from returning to an empty document.
                        SendMessage(Constant.sci, Constant.SCI_SETSAVEPOINT, 0, 0)
                        SendMessage(Constant.sci, Constant.SCI_EMPTYUNDOBUFFER, 0, 0)
                        SaveStamp(FileName, FileEncoding, -1)
                        SetFormTitle()
                        Highlight("", "")
                        RestorePos()
                    Else
                        FileOpen(FileName)
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Closes the selected tab and asks to save first when its ImageIndex is 1. The timer is off
    ''' during the close and is re-enabled on each way out.
    ''' </summary>
    Public Sub FileClose()
        TimerFileStamp.Enabled = False
        ' SavePos runs first, while the tab being closed is still selected.
        SavePos()
        If TabControl1.SelectedTab.ImageIndex = 1 Then
            SaveRecentFiles(TabControl1.SelectedTab.ToolTipText)
            Dim r As Integer = MessageBox.Show("Save File """ & TabControl1.SelectedTab.Text & """?", "Save", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If r = DialogResult.Yes Then
                FileSave()
                ' Only a save that leaves SaveDone at 1 closes the tab. Otherwise the tab stays
                ' open and the method falls through to the refresh at the end.
                If SaveDone = 1 Then
                    If TabControl1.TabPages.Count = 1 Then
                        ' FileClose does not remove the last tab; jumpoverClose turns it back into
                        ' an empty "New 1" instead.
                        GoTo jumpoverClose
                    Else
                        TabControl1.Controls.Remove(TabControl1.SelectedTab)
                        ' TabControl1_Click runs for whichever tab is selected after the removal.
                        TabControl1_Click(Nothing, Nothing)
                    End If

                End If
            End If
            If r = DialogResult.No Then
                ' Unsaved tabs are stamped under their tab text and file tabs under their path, so
                ' the stamp is removed by the same key.
                If TabControl1.SelectedTab.ToolTipText <> "" Then
                    RemoveStamp(TabControl1.SelectedTab.ToolTipText)
                Else
                    RemoveStamp(TabControl1.SelectedTab.Text)
                End If
                If TabControl1.TabPages.Count = 1 Then
                    GoTo jumpoverClose
                Else
                    TabControl1.Controls.Remove(TabControl1.SelectedTab)
                    TabControl1_Click(Nothing, Nothing)
                End If
            End If
            If r = DialogResult.Cancel Then
                TimerFileStamp.Enabled = True
                ' CancelDone tells FileCloseAll to stop closing the remaining tabs.
                CancelDone = 1
            End If
        Else
            If TabControl1.SelectedTab.ToolTipText <> "" Then
                RemoveStamp(TabControl1.SelectedTab.ToolTipText)
            Else
                RemoveStamp(TabControl1.SelectedTab.Text)
            End If
            If TabControl1.TabPages.Count = 1 Then
                GoTo jumpoverClose
            Else
                SaveRecentFiles(TabControl1.SelectedTab.ToolTipText)
                TabControl1.Controls.Remove(TabControl1.SelectedTab)
                TabControl1_Click(Nothing, Nothing)
            End If
        End If
        UpdateCheckedDocuments()
        SaveAllStatus()
        TimerFileStamp.Enabled = True
        Exit Sub
jumpoverClose:
        SaveRecentFiles(TabControl1.SelectedTab.ToolTipText)
        If TabControl1.TabPages.Count = 1 Then
            ' The counter goes back to 1, so the next new tab is "New 2". Clearing the text,
            ' setting the save point and emptying undo leave the tab empty and unmodified.
            TabControl1No = 1
            TabControl1.TabPages.Item(0).Text = "New 1"
            TabControl1.TabPages.Item(0).ToolTipText = ""
            SaveStamp(Nothing, "UTF-8 without BOM", -1)
            SetFormTitle()
            SendMessageString(Constant.sci, Constant.SCI_SETTEXT, 0, "")
            SendMessage(Constant.sci, Constant.SCI_SETSAVEPOINT, 0, 0)
            SendMessage(Constant.sci, Constant.SCI_EMPTYUNDOBUFFER, 0, 0)
            UpdateCheckedDocuments()
            TimerFileStamp.Enabled = True
        End If
    End Sub
    Public Sub FileCloseAll(ByVal ButFileName As String)
        CancelDone = 0
        ' History is saved before any tab closes, so it lists every open file.
        SaveFileHistory()
        For Each page As TabPage In TabControl1.TabPages
            ' And binds tighter than Or here. A tab closes when neither its path nor its text
            ' equals ButFileName, or when ButFileName is Nothing. Nothing also equals "" in VB
            ' string comparison, so either value closes every tab.
            If ButFileName <> page.ToolTipText And ButFileName <> page.Text Or ButFileName = Nothing Then
                If CancelDone = 1 Then Exit For
                Dim TabPos As Integer = TabControl1.TabPages.IndexOf(page)
                ' Each tab is selected first because FileClose acts on the selected tab.
                TabControl1.SelectTab(TabPos)
                TabControl1_Click(Nothing, Nothing)
                FileClose()
            End If
        Next
    End Sub
    Public Sub FileCloseAllButThis()
        Dim ButFileName As String
        ' The kept tab is named by its path or, when it has no file, by its text, matching the two
        ' tests in FileCloseAll.
        ButFileName = TabControl1.SelectedTab.ToolTipText
        If ButFileName = "" Then ButFileName = TabControl1.SelectedTab.Text
        FileCloseAll(ButFileName)
    End Sub
    Public Sub FileDelete()
        Dim r As Integer = MessageBox.Show("This file """ & TabControl1.SelectedTab.ToolTipText & """" & vbCr & "will be deleted from your disk and this document will be close." & vbCr & "Continue?", "Delete File", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If r = DialogResult.Yes Then
            ' If the path is empty or the file is already gone, nothing happens and the tab stays
            ' open.
            If System.IO.File.Exists(TabControl1.SelectedTab.ToolTipText) Then
                RemoveStamp(TabControl1.SelectedTab.ToolTipText)
                System.IO.File.Delete(TabControl1.SelectedTab.ToolTipText)
                ' Closed without the question to save, as FileClose closes an unmodified tab; the
                ' last tab becomes an empty "New 1".
                TabControl1.SelectedTab.ImageIndex = 0
                FileClose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens a file in a new tab with its own editor document, or switches to the tab that already
    ''' shows that file.
    ''' </summary>
    Public Sub FileOpen(ByVal FileName As String)
        Dim RecentTabIndex As Integer
        Dim FileEncoding As String
        TimerFileStamp.Enabled = False
        If FileName = "" Then
            OpenFileDialog1.Title = "Please Select a File"
            OpenFileDialog1.Filter = "PHP files (*.php)|*.php|All files|*.*"
            ' FilterIndex is 1-based, so 2 preselects "All files".
            OpenFileDialog1.FilterIndex = 2
            OpenFileDialog1.RestoreDirectory = True
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then FileName = OpenFileDialog1.FileName
        End If
        If FileName <> "" Then
            Dim FilePath As System.IO.FileInfo = New System.IO.FileInfo(FileName)
            FileEncoding = DetectFileEncoding(FileName)
            FileString = FileOpenEncoding(FileName, FileEncoding)
            For Each page As TabPage In TabControl1.TabPages
                ' The file is matched against the stored path, and Option Compare Text lets a path
                ' differing only in case match too.
                If page.ToolTipText = FileName Then
                    RecentTabIndex = TabControl1.TabPages.IndexOf(page)
                    TabControl1.SelectTab(RecentTabIndex)
                    TabControl1_Click(Nothing, Nothing)
                    ' An already open file is only selected and repositioned; the text read above
                    ' is not loaded into it.
                    RestorePos()
                    TimerFileStamp.Enabled = True
                    Exit Sub
                End If
            Next
            TabControl1.TabPages.Add("New")
            RecentTabIndex = TabControl1.TabPages.Count - 1
            TabControl1No = TabControl1No + 1
            For Each page As TabPage In TabControl1.TabPages
                If page.Text = "New" Then
                    TabControl1.TabPages.Item(RecentTabIndex).Text = "New " & TabControl1No.ToString
                    TabControl1.SelectTab(RecentTabIndex)
                    page.Width = Me.Width
                    page.Height = Me.Height
                    ' Hands over documents as FileNew does: the outgoing document keeps a
                    ' reference, and the new pointer becomes the tab's Name before SETDOCPOINTER.
                    Pointer = SendMessage(Constant.sci, Constant.SCI_GETDOCPOINTER, 0, 0)
                    SendMessage(Constant.sci, Constant.SCI_ADDREFDOCUMENT, 0, Pointer)
                    Pointer = SendMessage(Constant.sci, Constant.SCI_CREATEDOCUMENT, 0, 0)
                    page.Name = Pointer
                    TabControl1.TabPages.Item(RecentTabIndex).Text = FilePath.Name
                    TabControl1.TabPages.Item(RecentTabIndex).Name = Pointer
                    TabControl1.TabPages.Item(RecentTabIndex).ToolTipText = FileName
                    SendMessage(Constant.sci, Constant.SCI_SETDOCPOINTER, 0, Pointer)
                    ' The text goes into the new document, then the save point and an empty undo
                    ' buffer make it start unmodified.
                    SendMessageString(Constant.sci, Constant.SCI_SETTEXT, 0, FileString)
                    SaveStamp(FileName, FileEncoding, -1)
                    SendMessage(Constant.sci, Constant.SCI_SETSAVEPOINT, 0, 0)
                    SendMessage(Constant.sci, Constant.SCI_EMPTYUNDOBUFFER, 0, 0)
                End If
            Next
            RestorePos()
            Highlight("", "")
            TimerFileStamp.Enabled = True
        Else
            ' A cancelled dialog adds no tab and only returns focus to the editor.
            TimerFileStamp.Enabled = True
            EditorFocus()
        End If
        SetFormTitle()
        UpdateCheckedDocuments()
    End Sub

End Class
End Namespace
