' Handles the editor window's menu, toolbar and panel events. Most handlers pass straight on to
' the form's file routines, or send one Scintilla message to the editor handle sci. The larger
' ones are macro recording and key replay, the bookmark commands that scan lines with
' SCI_MARKERGET and use marker number 2, the colour picker and the full-screen toggles. State
' shared with the rest of the form includes MacroStart (recording on or off), BreakNotify (raised
' by several bulk operations while they run), LinesOnScreen (read again after each layout change)
' and Border(0) (called after panels appear or the window changes). Under Option Compare Text,
' string tests with = ignore case, so a check such as Selection = CurrColor treats "#ff0000" and
' "#FF0000" as equal.
Option Compare Text

Imports System
Imports System.Net.Mail
Imports System.Windows
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Media.SystemSounds
Imports System.Media
Imports System.Threading
Imports Microsoft.Win32
Imports System.Security
Imports System.Security.Cryptography
Imports FlatTabControl
Imports System.Net.Sockets
Imports System.Windows.Forms.DragDrop
Imports System.Text.Encoding
Imports System.Web.UI
Imports System.Web.UI.Design
Imports System.Web.UI.WebControls
Imports System.Web.UI.Design.WebControls
Imports System.Web.UI.WebControls.TextBox
Imports System.ServiceProcess


Namespace Emanage
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each encoding item sends the active tab's file path, taken from its ToolTipText, together
    ''' with an encoding name to SaveStamp. SetFormTitle then refreshes the title so it shows the
    ''' new encoding.
    ''' </summary>
    Private Sub UTF8ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UTF8ToolStripMenuItem.Click
        SaveStamp(TabControl1.SelectedTab.ToolTipText, "UTF-8", -1)
        SetFormTitle()
    End Sub
    Private Sub UTF8WithoutBOMToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UTF8WithoutBOMToolStripMenuItem.Click
        SaveStamp(TabControl1.SelectedTab.ToolTipText, "UTF-8 without BOM", -1)
        SetFormTitle()
    End Sub
    Private Sub UCSBIGToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UCSBIGToolStripMenuItem.Click
        SaveStamp(TabControl1.SelectedTab.ToolTipText, "UCS-2 Big Endian", -1)
        SetFormTitle()
    End Sub
    Private Sub UCSLittleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UCSLittleToolStripMenuItem.Click
        SaveStamp(TabControl1.SelectedTab.ToolTipText, "UCS-2 Little Endian", -1)
        SetFormTitle()
    End Sub
    ''' <summary>
    ''' Rename passes the current path to FileSaveAs, while Save As passes Nothing; only that
    ''' argument tells the two requests apart.
    ''' </summary>
    Private Sub RenameToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameToolStripMenuItem1.Click
        FileSaveAs(TabControl1.SelectedTab.ToolTipText)
    End Sub
    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllToolStripMenuItem.Click
        FileCloseAll(Nothing)
    End Sub
    ''' <summary>
    ''' Both the menu item and the tab context item for closing the other documents run the same
    ''' routine.
    ''' </summary>
    Private Sub CloseAllButActiveDocumentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllButActiveDocumentToolStripMenuItem.Click
        FileCloseAllButThis()
    End Sub

    Private Sub CloseAllBUTThisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllBUTThisToolStripMenuItem.Click
        FileCloseAllButThis()
    End Sub
    Private Sub SaveAsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem1.Click
        FileSaveAs(Nothing)
    End Sub
    Private Sub RenameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameToolStripMenuItem.Click
        FileSaveAs(TabControl1.SelectedTab.ToolTipText)
    End Sub
    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        FileDelete()
    End Sub
    Private Sub DeleteFromDiskToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteFromDiskToolStripMenuItem.Click
        FileDelete()
    End Sub
    Private Sub MenuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileSave.Click
        FileSave()
    End Sub
    Private Sub MenuControlSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuControlSave.Click
        FileSave()
    End Sub
    ''' <summary>
    ''' The form is hidden before Show(Me), because Show with an owner throws if the form is already
    ''' visible; a second click therefore reopens it instead of failing.
    ''' </summary>
    Private Sub PreferencesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreferencesToolStripMenuItem.Click
        Preferences.Visible = False
        Preferences.Show(Me)
    End Sub

    Private Sub OpenWebPageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenWebPageToolStripMenuItem.Click
        OpenWebPage.Show(Me)
    End Sub
    Private Sub FindNextPasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindNextPasteToolStripMenuItem.Click
        ' The search is forced forward with no wrap-around before it runs, so a find-and-paste
        ' never jumps back to the top of the document. SCI_PASTE runs only when SearchFind reports
        ' a hit, and it pastes over whatever is selected at that point.
        Find.FindSearchUp.Checked = False
        Find.FindWrapAround.Checked = False
        If SearchFind(Find.FindWhat.Text) = True Then
            SendMessage(sci, SCI_PASTE, 0, 0)
        End If
    End Sub
    Private Sub FindPreviousAndPasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindPreviousAndPasteToolStripMenuItem.Click
        ' This is the mirror image of the handler above: the search runs upward and again does not
        ' wrap.
        Find.FindSearchUp.Checked = True
        Find.FindWrapAround.Checked = False
        If SearchFind(Find.FindWhat.Text) = True Then
            SendMessage(sci, SCI_PASTE, 0, 0)
        End If
    End Sub
    ''' <summary>
    ''' When the file list is hidden, the layout is redrawn first; LinesOnScreen is then read once
    ''' the window has its final size.
    ''' </summary>
    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If ListBoxFiles.Visible = False Then
            Border(0)
        End If
        LinesOnScreen = SendMessage(sci, SCI_LINESONSCREEN, 0, 0)
    End Sub
    Private Sub StyleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StyleToolStripMenuItem.Click
        Style.Visible = False
        Style.Show(Me)
    End Sub
    Private Sub PreviousToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub ClearAllBookmarksToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub ToggleBookmarkToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub WordWrapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WordWrapToolStripMenuItem.Click
        ' WrapOn is the opposite of the current check mark, so each click flips wrapping: mode 1
        ' turns word wrap on and mode 0 turns it off. The check mark is updated to match the mode
        ' that was sent.
        Dim WrapOn As Boolean = (Not WordWrapToolStripMenuItem.Checked)
        If WrapOn = True Then
            SendMessage(sci, SCI_SETWRAPMODE, 1, 0)
            WordWrapToolStripMenuItem.Checked = True
        ElseIf WordWrapToolStripMenuItem.Checked Then
            SendMessage(sci, SCI_SETWRAPMODE, 0, 0)
            WordWrapToolStripMenuItem.Checked = False
        End If
    End Sub
    Private Sub GotoMatchingBraceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoMatchingBraceToolStripMenuItem.Click
        ' A value of -1 means no matching brace is known, and in that case nothing happens.
        ' Otherwise the anchor and the caret are both set to that position, which moves the caret
        ' there with an empty selection.
        If MatchingBracePos = -1 Then
        Else
            SendMessage(sci, SCI_SETSEL, MatchingBracePos, MatchingBracePos)
        End If
    End Sub

    Private Sub DeleteBookmarkedLinesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Starting a recording turns the shared panel into the macro view by hiding the explorer
    ''' SplitContainer and showing the Macro list. The list is cleared, so each new recording
    ''' replaces the last one.
    ''' </summary>
    Private Sub StartRecordingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartRecordingToolStripMenuItem.Click
        Try
            Label1.Text = "Macro"
            SplitContainer1.Visible = False
            Macro.Visible = True
            Macro.Items.Clear()
            MacroStart = True
            ' While recording, Stop is the only macro command left enabled. This keeps playback
            ' from running while keys are still being added to the list it reads.
            StopRecordingToolStripMenuItem.Enabled = True
            StartRecordingToolStripMenuItem.Enabled = False
            ContinueRecordingToolStripMenuItem.Enabled = False
            PlaybackToolStripMenuItem.Enabled = False
            ' This SCI_BEGINUNDOACTION is matched by the SCI_ENDUNDOACTION sent when recording
            ' stops.
            SendEditor(SCI_BEGINUNDOACTION, 0, 0)
            PanelMacro.Visible = True
            Border(0)
        Catch ex As Exception
            ' The bracketed number in the message identifies which handler raised the error.
            MsgBox(ex.Message & " [63]")
        End Try
    End Sub
    Private Sub StopRecordingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopRecordingToolStripMenuItem.Click
        ' Setting MacroStart back to False ends recording and enables Start, Continue and Playback
        ' again. The SCI_ENDUNDOACTION closes the group that Start or Continue opened.
        MacroStart = False
        StartRecordingToolStripMenuItem.Enabled = True
        ContinueRecordingToolStripMenuItem.Enabled = True
        PlaybackToolStripMenuItem.Enabled = True
        StopRecordingToolStripMenuItem.Enabled = False
        PlaybackToolStripMenuItem.Enabled = True
        SendEditor(SCI_ENDUNDOACTION, 0, 0)
    End Sub
    Private Sub PlaybackToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlaybackToolStripMenuItem.Click
        ' BreakNotify is set before the replay and cleared after the last key is typed.
        BreakNotify = True
        ' Wrapping the replay in one undo action means a single undo reverts the whole macro.
        ' Focus goes to sci so that SendKeys types into the editor.
        SendEditor(SCI_BEGINUNDOACTION, 0, 0)
        SetFocus(sci)
        Dim Key As String
        Dim tmp As String
        Dim test() As String
        Dim x As Integer
        ' Each recorded item is text such as "CTRL+S", "ENTER" or "A". The loop rewrites it into
        ' SendKeys syntax.
        For x = 0 To (Macro.Items.Count - 1)
            tmp = Trim(Macro.Items.Item(x).ToString)
            ' The order of these replacements matters. "BACKSPACE" must become "BS" before "SPACE"
            ' is turned into " ", or "BACKSPACE" would end up as "BACK ". The item is trimmed
            ' before the replacements, so the space produced from "SPACE" survives.
            tmp = Replace(tmp, "PAGE DOWN", "PGDN")
            tmp = Replace(tmp, "PAGE UP", "PGUP")
            tmp = Replace(tmp, "CAPS LOCK", "CAPSLOCK")
            tmp = Replace(tmp, "BACKSPACE", "BS")
            tmp = Replace(tmp, "SPACE", " ")
            test = Split(tmp, "+")
            ' After the replacements, CTRL+SPACE reads "CTRL+ ". It is sent as "^ ", the Ctrl
            ' modifier followed by a space.
            If tmp.ToUpper = "CTRL+ " Then 'CTRL+SPACE
                Key = "^ "

            ElseIf tmp.ToUpper.Contains("SCROLL") Or tmp.ToUpper.Contains("CANCEL") Or tmp.ToUpper.Contains("PAUSE") Or tmp.ToUpper.Contains("LWIN") Or tmp.ToUpper.Contains("APPS") Then
                Key = "" 'LWIN APPS 
            ElseIf tmp.ToUpper.StartsWith("CTRL+") Or tmp.ToUpper.StartsWith("SHIFT+") Or tmp.ToUpper.StartsWith("ALT+") Then
                If test(1).Length = 1 Then
                    Key = tmp.Replace("CTRL+", "^")
                    Key = Key.Replace("SHIFT+", "+")
                    Key = Key.Replace("ALT+", "%")
                    Key = Key.ToLower
                Else
                    ' A named key after a modifier is wrapped in braces. For example, "CTRL+HOME"
                    ' becomes "^{HOME" and then "^{HOME}", and "SHIFT+END" becomes "+{END}".
                    Key = tmp.Replace("CTRL+", "^{")
                    Key = Key.Replace("SHIFT+", "+{")
                    Key = Key.Replace("ALT+", "%{")
                    Key = Key.Replace("ShiftKey", "+")
                    Key = Key & "}"
                    Key = Key.Replace("{+}", "+")
                End If
            Else
                ' A plain single character is typed as it is; "SPACE", already turned into " ",
                ' falls in here. Any longer name is braced, so "ENTER" becomes "{ENTER}" and
                ' "PGDN" becomes "{PGDN}".
                If tmp.Length = 1 Then
                    Key = tmp
                Else
                    Key = "{" & tmp & "}"
                End If

            End If
            ' Each key is typed before the next is sent, so keys and characters keep their order.
            SendKeys.SendWait(Key)
        Next
        ' This closes the undo group opened before the loop and drops BreakNotify once the last
        ' key has been typed.
        SendEditor(SCI_ENDUNDOACTION, 0, 0)
        BreakNotify = False
    End Sub
    ''' <summary>
    ''' Continue turns recording back on without clearing Macro, so new keys are added after the
    ''' ones already recorded. It opens a new undo group for Stop to close.
    ''' </summary>
    Private Sub ContinueRecordingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContinueRecordingToolStripMenuItem.Click
        MacroStart = True
        StopRecordingToolStripMenuItem.Enabled = True
        StartRecordingToolStripMenuItem.Enabled = False
        ContinueRecordingToolStripMenuItem.Enabled = False
        PlaybackToolStripMenuItem.Enabled = False
        SendEditor(SCI_BEGINUNDOACTION, 0, 0)
        PanelMacro.Visible = True
        Border(0)
    End Sub

    Private Sub Macro_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
    End Sub
    Private Sub Macro_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub ToolStripButtonSave_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSave.Click
        FileSave()
    End Sub
    Private Sub ToolStripButton10_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        SendMessage(sci, SCI_CUT, 0, 0)
    End Sub
    Private Sub ToolStripButton11_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        SendMessage(sci, SCI_COPY, 0, 0)
    End Sub
    Private Sub ToolStripButton9_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FindToolStripMenuItem_Click(Nothing, Nothing)
    End Sub
    Private Sub ToolStripButtonUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonUndo.Click
        SendMessage(sci, SCI_UNDO, 0, 0)
    End Sub
    ''' <summary>
    ''' BreakNotify is raised only for the duration of the paste.
    ''' </summary>
    Private Sub ToolStripButtonPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPaste.Click
        BreakNotify = True
        SendMessage(sci, SCI_PASTE, 0, 0)
        BreakNotify = False
    End Sub
    Private Sub ToolStripButtonRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRedo.Click
        SendMessage(sci, SCI_REDO, 0, 0)
    End Sub

    Private Sub PHPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PHPToolStripMenuItem.Click
        Highlight("PHP", "")
    End Sub

    Private Sub HTMLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HTMLToolStripMenuItem.Click
        Highlight("HTML", "")
    End Sub

    Private Sub NormalTextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalTextToolStripMenuItem.Click
        Highlight("TXT", "")
    End Sub
    Private Sub MacroClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MacroClose.Click
        PanelMacro.Visible = False
    End Sub
    Private Sub MacroClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MacroClose.MouseEnter
        MacroClose.BackColor = Color.Fuchsia
    End Sub
    Private Sub MacroClose_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MacroClose.MouseLeave
        MacroClose.BackColor = Color.Transparent
    End Sub

    Private Sub ToolStripButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FileSave()
    End Sub
    Private Sub ToolStripSaveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSaveAll.Click
        FileSaveAll()
    End Sub
    Private Sub ToolStripButtonNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonNew.Click
        FileNew()
    End Sub
    Private Sub NewToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem1.Click
        FileNew()
    End Sub
    Private Sub ToolStripButtonOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOpen.Click
        FileOpen("")
    End Sub
    Private Sub SiteManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SiteManagerToolStripMenuItem.Click
        Ftp.Visible = False
        Ftp.Show(Me)
    End Sub
    Private Sub ToolStripButton9_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        FindToolStripMenuItem_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' A selected colour such as "#1A2B3C" seeds the dialog. The chosen colour is then either
    ''' written over that colour, inserted at the caret, or written over other selected text after
    ''' the user confirms.
    ''' </summary>
    Private Sub ColorPickerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorPickerToolStripMenuItem.Click
        Dim Res As Integer, CurrColor As String, Selection As String
        Dim CaretPos As Integer
        Selection = GetSelText()
        If Selection.Length < 1 Then
        Else
            ' If FromHtml cannot parse the selection, control jumps to L0 and the dialog opens
            ' with its previous colour.
            On Error GoTo L0
            ColorDialog1.Color = ColorTranslator.FromHtml(Selection)
        End If
L0:
        ColorDialog1.FullOpen = True
        Res = ColorDialog1.ShowDialog()
        ' Any result but OK leaves the text untouched.
        If Res = DialogResult.OK Then
            CurrColor = ColorTranslator.ToHtml(ColorDialog1.Color)
            Selection = GetSelText()
            ' A seven-character selection that contains "#", such as "#00FF00", is taken to be a
            ' colour and is replaced without asking.
            If Selection.Length = 7 And Selection.Contains("#") Then
                SendMessageString(sci, SCI_REPLACESEL, 0, CurrColor)
            Else
                ' With nothing selected, the selection is collapsed at the caret, so
                ' SCI_REPLACESEL inserts the colour there.
                If Selection.Length < 1 Then 'No
                    CaretPos = SendMessage(sci, SCI_GETCURRENTPOS, 0, 0)
                    SendMessage(sci, SCI_SETSEL, CaretPos, CaretPos)
                    SendMessageString(sci, SCI_REPLACESEL, 0, CurrColor)
                Else 'Yes
                    ' If the selected text already equals the chosen colour, nothing is replaced.
                    ' Any other text is replaced only after the user answers Yes.
                    If Selection = CurrColor Then
                    Else
                        Res = MessageBox.Show("Replace Selected Text """ & Selection & """ with Color """ & CurrColor & """?", "Replace", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If Res = DialogResult.Yes Then
                            SendMessageString(sci, SCI_REPLACESEL, 0, CurrColor)
                        End If
                    End If
                End If
            End If
        End If
        BreakNotify = False
    End Sub
    ''' <summary>
    ''' The explorer shares PanelMacro with the macro list. Label1 and the visible child control
    ''' decide which of the two the panel shows.
    ''' </summary>
    Private Sub ExplorerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExplorerToolStripMenuItem.Click
        Label1.Text = "Explorer"
        Macro.Visible = False
        SplitContainer1.Visible = True
        PanelMacro.Visible = True
        Border(0)
    End Sub
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Each item's ToolTipText holds the full path set by ExpTree1_ExpTreeNodeSelected;
        ' SelectedItems(0) is the item that was double-clicked.
        FileOpen(ListView1.SelectedItems(0).ToolTipText)
    End Sub
    Private Sub ExpTree1_ExpTreeNodeSelected(ByVal SelPath As String) Handles ExpTree1.ExpTreeNodeSelected
        ' The selected folder's files fill ListView1: the name as the item's text and the full
        ' path as its ToolTipText, which ListView1_DoubleClick opens.
        Try
            ListView1.Items.Clear()
            Dim Files() As String = System.IO.Directory.GetFiles(SelPath)
            ' Sorting with OrdinalIgnoreCase lists "b.txt" before "C.txt" whatever their case.
            Array.Sort(Files, StringComparer.OrdinalIgnoreCase)
            For Each FileName As String In Files
                ListView1.Items.Add(New ListViewItem(System.IO.Path.GetFileName(FileName)) With {.ToolTipText = FileName})
            Next
        Catch ex As Exception
            ' If GetFiles fails, for example on a folder that cannot be read, the list stays empty
            ' after the Clear.
            MsgBox(ex.Message.ToString & " [64]")
        End Try
    End Sub
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
    End Sub
    Private Sub ToolStripButton13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton13.Click
        ExplorerToolStripMenuItem_Click(Nothing, Nothing)
    End Sub
    Private Sub PanelMacro_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    Private Sub CutBookmarkedLinesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Every line that carries a marker is cut, and all of them go to the clipboard together as one
    ''' block.
    ''' </summary>
    Private Sub CutBookmarkedLinesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutBookmarkedLinesToolStripMenuItem1.Click
        Dim ILine As Integer
        Dim iResult As Integer
        Dim holder As String
        Try
            ILine = 0
            holder = ""
            ' The cuts are bracketed by SCI_BEGINUNDOACTION here and SCI_ENDUNDOACTION after the
            ' loop.
            SendEditor(SCI_BEGINUNDOACTION, 0, 0)
            Dim x As Long = 0
            ' The loop really ends when ILine passes the line count; x only counts the passes.
            While x <= 99999999999
                iResult = SendMessage(sci, SCI_MARKERGET, ILine, 0)
                ' SCI_MARKERGET returns the mask of markers on the line, so any nonzero value
                ' means it is marked. Marker 2 is removed before the cut, so that the next check
                ' at the same index reads only the line that moves up into it.
                If iResult <> 0 Then
                    SendMessage(sci, SCI_GOTOLINE, ILine, 0) 'Go to the line
                    SendMessage(sci, SCI_MARKERDELETE, ILine, 2)
                    SendMessage(sci, SCI_LINECUT, 0, 0) 'Cut selected line
                    ' SCI_LINECUT leaves only the one line on the clipboard. It is read back at
                    ' once and appended, so cutting "a" and then "b" builds "a" & line end & "b" &
                    ' line end.
                    Dim ClipString As String = Clipboard.GetText
                    If holder = "" Then
                        holder = ClipString
                    Else
                        holder = holder & ClipString
                    End If
                Else 'Search Next Bookmark
                    ILine = ILine + 1
                End If
                If ILine > SendMessage(sci, SCI_GETLINECOUNT, 0, 0) Then Exit While
                x = x + 1
            End While
            SendEditor(SCI_ENDUNDOACTION, 0, 0)
            If holder = "" Then
            Else
                ' The clipboard is replaced with the combined text only if some line was cut;
                ' otherwise it keeps its earlier contents.
                System.Windows.Forms.Clipboard.SetText(holder)
            End If
        Catch ex As Exception
            MsgBox(ex.Message & " [62]")
        End Try
    End Sub
    ''' <summary>
    ''' This is the same scan as the cut, but nothing is removed. ILine therefore advances on every
    ''' pass and the markers stay in place. BreakNotify is cleared in the Finally block even when an
    ''' error is shown.
    ''' </summary>
    Private Sub CopyBookmarkedLinesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyBookmarkedLinesToolStripMenuItem1.Click
        Try
            Dim ILine As Integer
            Dim iResult As Integer
            Dim holder As String
            Try
                BreakNotify = True
                ILine = 0
                holder = ""

                Dim x As Long = 0
                While x <= 99999999999
                    iResult = SendMessage(sci, SCI_MARKERGET, ILine, 0)
                    If iResult <> 0 Then
                        SendMessage(sci, SCI_GOTOLINE, ILine, 0)
                        SendMessage(sci, SCI_LINECOPY, 0, 0) 'Copy selected line
                        ' SCI_LINECOPY leaves only the current line on the clipboard; it is
                        ' collected into holder before the next copy overwrites it.
                        Dim ClipString As String = Clipboard.GetText
                        If holder = "" Then
                            holder = ClipString
                        Else
                            holder = holder & ClipString
                        End If
                    End If
                    ILine = ILine + 1
                    If ILine > SendMessage(sci, SCI_GETLINECOUNT, 0, 0) Then Exit While
                    x = x + 1
                End While
                If holder = "" Then
                Else
                    System.Windows.Forms.Clipboard.SetText(holder)
                End If
            Catch ex As Exception
                MsgBox(ex.Message & " [62]")
            End Try
        Finally
            BreakNotify = False
        End Try
    End Sub
    ''' <summary>
    ''' Marked lines are deleted inside one undo group, and the clipboard is not touched. As with
    ''' the cut, the index holds still after a delete so the line that moves up is checked next.
    ''' </summary>
    Private Sub DeleteBookmarkedLinesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteBookmarkedLinesToolStripMenuItem1.Click
        Dim ILine As Integer
        Dim iResult As Integer
        Try
            ILine = 0
            SendEditor(SCI_BEGINUNDOACTION, 0, 0)

            Dim x As Long = 0
            While x <= 99999999999
                iResult = SendMessage(sci, SCI_MARKERGET, ILine, 0)
                If iResult <> 0 Then
                    SendMessage(sci, SCI_GOTOLINE, ILine, 0)
                    SendMessage(sci, SCI_MARKERDELETE, ILine, 2)
                    SendMessage(sci, SCI_LINEDELETE, 0, 0)
                Else 'Search the next bookmark
                    ILine = ILine + 1
                End If
                If ILine > SendMessage(sci, SCI_GETLINECOUNT, 0, 0) Then Exit While
                x = x + 1
            End While
            SendEditor(SCI_ENDUNDOACTION, 0, 0)
        Catch ex As Exception
            MsgBox(ex.Message & " [62]")
        End Try
    End Sub
    Private Sub ClearAllBookmarksToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAllBookmarksToolStripMenuItem1.Click
        ' Passing -1 as the marker number removes markers of every number from all lines, not just
        ' marker 2.
        SendMessage(sci, SCI_MARKERDELETEALL, -1, 2)
    End Sub
    ''' <summary>
    ''' A line with no marker at all gains marker 2. A line that carries any marker has only marker
    ''' 2 removed, so any other markers on it stay.
    ''' </summary>
    Private Sub ToggleBookmarkToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToggleBookmarkToolStripMenuItem1.Click

        Dim CaretPos As Integer = SendMessage(sci, SCI_GETCURRENTPOS, 0, 0)
        Dim ILine As Integer = SendMessage(sci, SCI_LINEFROMPOSITION, CaretPos, 0)
        Dim iResult As Integer
        iResult = SendMessage(sci, SCI_MARKERGET, ILine, 0)
        If iResult = 0 Then 'Add
            SendMessage(sci, SCI_MARKERADD, ILine, 2)
        Else 'Remove
            SendMessage(sci, SCI_MARKERDELETE, ILine, 2)
        End If
    End Sub
    Private Sub NextBookmarkToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextBookmarkToolStripMenuItem1.Click

        Dim CaretPos As Integer = SendMessage(sci, SCI_GETCURRENTPOS, 0, 0)
        Dim ILine As Integer = SendMessage(sci, SCI_LINEFROMPOSITION, CaretPos, 0) 'Line Cursor
        ILine = ILine + 1
        Dim LF As Integer = SendMessage(sci, SCI_GETLINECOUNT, 0, 0) 'Last Line
        Dim iResult As Integer
        Dim x As Integer
        For x = ILine To LF
            iResult = SendMessage(sci, SCI_MARKERGET, x, 0)
            If iResult <> 0 Then
                ' x is a 0-based line index; GotoLine is given x + 1.
                GotoLine(x + 1)
                Exit Sub
            End If
        Next
        ' The wrapped pass also covers the caret's own line, so if that line holds the only marker
        ' the caret stays on it. With no marker anywhere, the handler does nothing.
        For x = 0 To LF
            iResult = SendMessage(sci, SCI_MARKERGET, x, 0)
            If iResult <> 0 Then
                GotoLine(x + 1)
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' This is the reverse of Next Bookmark: it scans upward from the line above the caret, then
    ''' wraps to scan down from the end of the document.
    ''' </summary>
    Private Sub PreviousBookmarkToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousBookmarkToolStripMenuItem.Click

        Dim ILine As Integer
        Dim iResult As Integer
        Dim CaretPos As Integer = SendMessage(sci, SCI_GETCURRENTPOS, 0, 0)
        ILine = SendMessage(sci, SCI_LINEFROMPOSITION, CaretPos, 0)
        ILine = ILine - 1
        Dim LF As Integer = SendMessage(sci, SCI_GETLINECOUNT, 0, 0)
        For x = ILine To 0 Step -1 'Reverse For Loop
            iResult = SendMessage(sci, SCI_MARKERGET, x, 0)
            If iResult <> 0 Then
                GotoLine(x + 1)
                Exit Sub
            End If
        Next
        For x = LF To 0 Step -1 'Reverse For Loop
            iResult = SendMessage(sci, SCI_MARKERGET, x, 0)
            If iResult <> 0 Then
                GotoLine(x + 1)
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Every line changes state: a line with no marker gains marker 2, and a marked line loses
    ''' marker 2. SCI_GOTOLINE moves the caret on each pass, so it finishes on the last line.
    ''' </summary>
    Private Sub InverseBookmarkToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InverseBookmarkToolStripMenuItem.Click

        Try
            BreakNotify = True
            Dim LineCount As Integer = SendMessage(sci, SCI_GETLINECOUNT, 0, 0)
            Dim x As Integer
            Dim resp As Integer
            For x = 0 To LineCount - 1
                SendMessage(sci, SCI_GOTOLINE, x, 0)
                resp = SendMessage(sci, SCI_MARKERGET, x, 0)
                If resp = 0 Then
                    SendMessage(sci, SCI_MARKERADD, x, 2)
                Else
                    SendMessage(sci, SCI_MARKERDELETE, x, 2)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message & " [62]")
        Finally
            BreakNotify = False
        End Try
    End Sub
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        FileClose()
    End Sub
    Private Sub ToolStripButton12_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        FileCloseAll(Nothing)
    End Sub
    ''' <summary>
    ''' FullScreenWidth and FullScreenHeight are set on entering full screen and set to 0 on leaving
    ''' it. They are set before Border(0) runs. LinesOnScreen is then read again because the editor
    ''' area has changed size.
    ''' </summary>
    Private Sub FullScreenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FullScreenToolStripMenuItem.Click
        If FullScreenToolStripMenuItem.Checked = False Then
            FullScreen()
            FullScreenToolStripMenuItem.Checked = True
            ToggleFullScreenToolStripMenuItem.Checked = True
            FullScreenWidth = 15
            FullScreenHeight = 38
        Else
            ' Leaving full screen restores a maximized, sizable window that is no longer topmost.
            Me.WindowState = FormWindowState.Maximized
            Me.FormBorderStyle = FormBorderStyle.Sizable
            FullScreenToolStripMenuItem.Checked = False
            ToggleFullScreenToolStripMenuItem.Checked = False
            Me.TopMost = False
            FullScreenWidth = 0
            FullScreenHeight = 0
        End If
        Border(0)
        LinesOnScreen = SendMessage(sci, SCI_LINESONSCREEN, 0, 0)
    End Sub
    ''' <summary>
    ''' Both full-screen items share the same check marks. Whichever item turned full screen on, the
    ''' other one turns it off.
    ''' </summary>
    Private Sub ToggleFullScreenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToggleFullScreenToolStripMenuItem.Click
        If FullScreenToolStripMenuItem.Checked = False Then
            ToggleFullScreen()
            FullScreenToolStripMenuItem.Checked = True
            ToggleFullScreenToolStripMenuItem.Checked = True
            FullScreenWidth = 15
            FullScreenHeight = 38
        Else
            Me.WindowState = FormWindowState.Maximized
            Me.FormBorderStyle = FormBorderStyle.Sizable
            ' Back from above the screen to where View > Full Screen puts it.
            SetWindowPos(Me.Handle, HWND_TOP, 0, 0, ScreenX, ScreenY, SWP_SHOWWINDOW)
            FullScreenToolStripMenuItem.Checked = False
            ToggleFullScreenToolStripMenuItem.Checked = False
            Me.TopMost = False
            FullScreenWidth = 0
            FullScreenHeight = 0
        End If
        Border(0)
        LinesOnScreen = SendMessage(sci, SCI_LINESONSCREEN, 0, 0)
    End Sub

    ''' <summary>
    ''' Each click flips TopMost, and the check mark follows it.
    ''' </summary>
    Private Sub AlwaysOnTopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlwaysOnTopToolStripMenuItem.Click
        If AlwaysOnTopToolStripMenuItem.Checked = False Then
            Me.TopMost = True
            AlwaysOnTopToolStripMenuItem.Checked = True
        Else
            Me.TopMost = False
            AlwaysOnTopToolStripMenuItem.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' SCI_TOGGLEFOLD is sent only to lines that report themselves expanded, so lines already
    ''' collapsed are not toggled back open.
    ''' </summary>
    Private Sub FoldAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FoldAllToolStripMenuItem.Click
        Try
            BreakNotify = True
            Dim resp As Integer
            Dim LineCount As Integer = SendMessage(sci, SCI_GETLINECOUNT, 0, 0)
            Dim holder As String = ""
            For x = 0 To LineCount - 1
                resp = SendMessage(sci, SCI_GETFOLDEXPANDED, x, 0)
                If resp = 1 Then
                    SendMessage(sci, SCI_TOGGLEFOLD, x, 0)
                End If
            Next
            If holder = "" Then
            Else
                Clipboard.SetText(holder)
            End If
        Catch ex As Exception
            MsgBox(ex.Message & " [62]")
        Finally
            BreakNotify = False
        End Try
    End Sub
    ''' <summary>
    ''' This mirrors Fold All: only lines that report themselves collapsed are toggled, which
    ''' expands them.
    ''' </summary>
    Private Sub UnfoldAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnfoldAllToolStripMenuItem.Click
        Try
            BreakNotify = True
            Dim resp As Integer
            Dim LineCount As Integer = SendMessage(sci, SCI_GETLINECOUNT, 0, 0)
            Dim holder As String = ""
            For x = 0 To LineCount - 1
                resp = SendMessage(sci, SCI_GETFOLDEXPANDED, x, 0)
                If resp = 0 Then
                    SendMessage(sci, SCI_TOGGLEFOLD, x, 0)
                End If
            Next
            If holder = "" Then
            Else
                Clipboard.SetText(holder)
            End If
        Catch ex As Exception
            MsgBox(ex.Message & " [62]")
        Finally
            BreakNotify = False
        End Try
    End Sub
    Private Sub ZoomInToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomInToolStripMenuItem.Click
        SendMessage(sci, SCI_ZOOMIN, 0, 0)
    End Sub
    Private Sub ZoomOutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomOutToolStripMenuItem.Click
        SendMessage(sci, SCI_ZOOMOUT, 0, 0)
    End Sub
    Private Sub RestoreDefaultZoomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreDefaultZoomToolStripMenuItem.Click
        ' A zoom of 0 returns the editor to its default text size, undoing any steps of zoom in or
        ' zoom out.
        SendMessage(sci, SCI_SETZOOM, 0, 0)
    End Sub

End Class
End Namespace
