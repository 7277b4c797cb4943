' Builds the autocompletion word lists, keeps the tab strip and the Scintilla editor in step, and
' wires the edit, file and search menus to the editor or to other form routines. Every editor
' action goes through SendMessage to the single control Constant.sci. Each tab stands for one
' editor document: its Name holds the document pointer as text and its ToolTipText holds the full
' path, or "" when the document has no file. Switching tabs swaps that pointer in, after SavePos
' and before RestorePos. A timer compares "path|stamp" entries in SaveFileStamp with the files on
' disk and offers to reload or close documents whose files changed or vanished.
Option Compare Text
Imports System.IO
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Namespace Emanage
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads every *.api file in the "api" folder under the startup path. Each file's path goes
    ''' into ListBox1 and each of its lines into ApiListBox. The sorted first fields then become the
    ''' "|"-separated AutoCompleteApiList. The list is not cleared first, but the duplicate check
    ''' below keeps a second call from adding a name twice.
    ''' </summary>
    Sub AutocompletionApi()
        Try

            Dim StartupPath As String = System.Windows.Forms.Application.StartupPath
            SendMessage(Constant.sci, 2210, 10, 0) 'SCI_AUTOCSETMAXHEIGHT: the list shows ten rows
            Dim ApiInfo As String = ""
            ''''''''''' Basic API
            Dim dicApi As New System.IO.DirectoryInfo(StartupPath & "\api")
            For Each PhpApiFileInfo As IO.FileInfo In dicApi.GetFiles("*.api")
                ListBox1.Items.Add(PhpApiFileInfo.FullName)
                Dim PhpApiFilestr As String = My.Computer.FileSystem.ReadAllText(PhpApiFileInfo.FullName)
                ' The files are split on CR+LF only, so a file with bare LF line endings becomes a
                ' single entry.
                Dim PhpApiListAll() As String = Split(PhpApiFilestr, vbCrLf, , CompareMethod.Text)
                For Each PhpApiList As String In PhpApiListAll
                    ApiListBox.Items.Add(PhpApiList)
                    ' String.EndsWith is ordinal and case-sensitive; Option Compare Text does not
                    ' affect it. Any file name ending in "php.api" also qualifies.
                    If PhpApiFileInfo.FullName.EndsWith("php.api") Then
                        Dim NameArray() As String = Split(PhpApiList, "|", , CompareMethod.Text) ' Name|Def|Url
                        ' The name is searched with a space on each side, so only whole entries
                        ' match. For example, with PHPCommands " echo print isset", the name
                        ' "print" is found and skipped, while "prin" is not found. Names
                        ' containing "-" or ">" are never added.
                        If PHPCommands.Contains(" " & NameArray(0) & " ") = False And NameArray(0).Contains("-") = False And NameArray(0).Contains(">") = False Then
                            PHPCommands = PHPCommands & " " & NameArray(0)
                        End If
                    End If
                Next PhpApiList
            Next PhpApiFileInfo


            ' Sorting the list box first means the names are appended to AutoCompleteApiList in
            ' alphabetical order.
            ApiListBox.Sorted = True

            For i As Integer = 0 To ApiListBox.Items.Count - 1
                Dim line As String = ApiListBox.Items(i)
                Dim apilistbre() As String = Split(line, "|", , CompareMethod.Text)
                If AutoCompleteApiList = "" Then
                    AutoCompleteApiList = apilistbre(0)
                Else
                    ' Wrapping the list and the name in "|" makes only whole entries match. For
                    ' example, with the list "abs|acos", the name "abs" gives
                    ' "|abs|acos|".Contains("|abs|") = True, so it is skipped, while "ab" is
                    ' appended.
                    If ("|" & AutoCompleteApiList & "|").Contains("|" & Trim(apilistbre(0)) & "|") = False Then
                        AutoCompleteApiList = AutoCompleteApiList & "|" & Trim(apilistbre(0))
                    End If
                End If
            Next i



        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [2]")
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds AutoCompleteCustomList from the "$" variables in the current document. The pattern
    ''' takes "$" followed by letters, digits, "_", brackets and quotes, so "$row['id']" is one
    ''' token. Tokens are sorted and each distinct one is appended after a fixed first entry.
    ''' </summary>
    Sub AutocompletionCustom()
        Try
            ' The list is reset on each call, so it reflects only the text shown now.
            AutoCompleteCustomList = "jdoe"
            ' Indexes 0 to 1000 give 1001 slots. Only the first 1000 matches are stored, so the
            ' last slot stays Nothing.
            Dim autocompletionarray(1000) As String
            Dim undoo(20) As Integer
            Dim stringre As New Regex("\$[a-zA-Z0-9_\[\]\'\""]+")
            Dim m As MatchCollection = stringre.Matches(GetText)
            For i = 0 To m.Count - 1
                If i = 1000 Then Exit For
                autocompletionarray(i) = Trim(m(i).Value)
            Next i
            ' Unfilled slots are Nothing and sort to the front. Trim turns Nothing into "", and
            ' the empty check below drops them.
            Array.Sort(autocompletionarray)
            For i As Integer = 0 To autocompletionarray.Count - 1
                ' A name counts as present if it appears between two "|" or at the very end. For
                ' example, with the list ending "|$a|$b", "$b" is caught by the EndsWith test.
                If AutoCompleteCustomList.Contains("|" & Trim(autocompletionarray(i)) & "|") = False And AutoCompleteCustomList.EndsWith("|" & Trim(autocompletionarray(i))) = False Then
                    If Trim(autocompletionarray(i)) <> "" Then
                        AutoCompleteCustomList = AutoCompleteCustomList & "|" & Trim(autocompletionarray(i))
                    End If
                End If
            Next



        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [56]")
        End Try

    End Sub

    ''' <summary>
    ''' Copies the previous line's indentation onto a fresh line and puts the caret after it. Line
    ''' is 1-based, so Line - 1 is the current line and Line - 2 the one above.
    ''' </summary>
    Sub AutoIndent()

        Try
            Dim currentPos As Integer
            Dim Column As Integer
            Dim Line As Integer

            currentPos = SendMessage(Constant.sci, SCI_GETCURRENTPOS, 0, 0)
            ' SCI_GETCOLUMN gives the caret column. Adding 1 makes Column = 1 mean the caret
            ' is at column 0, which is where it sits right after a newline.
            Column = SendMessage(Constant.sci, SCI_GETCOLUMN, currentPos, 0) + 1
            Line = SendMessage(Constant.sci, SCI_LINEFROMPOSITION, currentPos, 0) + 1

            If LastLine <> Line Then

                If Column = 1 Then

                    Dim LastIndent As Integer = SendMessage(Constant.sci, 2127, Line - 2, 0) 'Get last line indentation
                    SendMessage(Constant.sci, SCI_SETLINEINDENTATION, Line - 1, LastIndent) 'Set current line indentation

                    Dim position As Integer = SendMessage(Constant.sci, SCI_GETLINEINDENTPOSITION, Line - 1, 0) 'get current indentation position
                    SendMessage(Constant.sci, SCI_SETSEL, position, position) ' Set the cursor after newline charachter + auto indent
                End If
                ' LastLine is also updated when the caret is not in column 0. Arriving on a line
                ' mid-text therefore blocks indenting there until the caret moves to another line.
                LastLine = Line

            End If

        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [3]")
        End Try

    End Sub

    Private Sub CloseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem1.Click
        FileClose()
    End Sub

    Private Sub EXITToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EXITToolStripMenuItem1.Click
        Form1_FormClosing(Nothing, Nothing)
    End Sub

    Private Sub TabControl1_Selected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlEventArgs)
    End Sub

    Private Sub Panel1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDoubleClick
        FileNew()

    End Sub

    Private Sub CloseToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem2.Click
        FileClose()
    End Sub
    ''' <summary>
    ''' Shows the selected tab's document when it is not already in the editor. Afterwards it
    ''' refreshes the margin and highlighting, restores that tab's caret position and calls Can. The
    ''' Finally block clears BreakNotify on every path, including errors.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        Try

            Pointer = SendMessage(Constant.sci, SCI_GETDOCPOINTER, 0, 0)
            ' Pointer is compared with the tab's Name because Name stores the document pointer.
            ' When they already match, nothing is reloaded.
            If Pointer <> TabControl1.SelectedTab.Name Then
                SendMessage(Constant.sci, SCI_SETDOCPOINTER, 1, TabControl1.SelectedTab.Name)

                MarginWidth()
                Highlight("", "")
                RestorePos()
                Can()
            End If

        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [59]")
        Finally
            BreakNotify = False
        End Try

    End Sub

    ''' <summary>
    ''' Selects the next tab, wrapping round to the first, and shows its document as a tab click
    ''' does.
    ''' </summary>
    Private Sub NextFileTab() Handles NextFileTabToolStripMenuItem.Click
        ' For example, with 5 tabs, index 4 gives (4 + 1) Mod 5 = 0. At least one tab is needed,
        ' since an integer Mod by TabCount 0 throws DivideByZeroException.
        TabControl1.SelectedIndex = (TabControl1.SelectedIndex + 1) Mod TabControl1.TabCount
        ' Setting SelectedIndex in code does not raise Click, so the document swap is run here
        ' explicitly.
        TabControl1_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Selects the previous tab, wrapping round to the last, and shows its document.
    ''' </summary>
    Private Sub PrevFileTab() Handles FileTabToolStripMenuItem.Click
        ' TabCount is added before Mod because VB's Mod keeps the sign of the dividend. For
        ' example, index 0 of 5 gives (0 + 5 - 1) Mod 5 = 4, not -1.
        TabControl1.SelectedIndex = (TabControl1.SelectedIndex + TabControl1.TabCount - 1) Mod TabControl1.TabCount
        TabControl1_Click(Nothing, Nothing)
    End Sub

    Private Sub RecentFilesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecentFilesToolStripMenuItem.Click
        SaveRecentFiles(Nothing)
    End Sub

    ''' <summary>
    ''' Deselected fires while the old tab is still the one in the editor, before the Click handler
    ''' swaps documents. SavePos therefore records the caret of the document being left.
    ''' </summary>
    Private Sub TabControl1_Deselected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabControl1.Deselected

        SavePos()

    End Sub

    ''' <summary>
    ''' On a right click, finds the tab under the pointer with GetTabRect and selects it. The click
    ''' handler then loads that tab's document before the context menu opens at the pointer's screen
    ''' position, so menu commands act on that tab.
    ''' </summary>
    Private Sub TabControl1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControl1.MouseClick

        Try

            If e.Button = Windows.Forms.MouseButtons.Right Then
                For i = 0 To TabControl1.TabCount - 1
                    If TabControl1.GetTabRect(i).Contains(e.Location) Then
                        TabControl1.SelectedIndex = i
                        TabControl1_Click(sender, e)
                        ContextMenuStripTab.Show(TabControl1.PointToScreen(e.Location))
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [60]")
        End Try


    End Sub

    ''' <summary>
    ''' Recolors the tab headers, updates the title and enables the save commands only when the
    ''' selected tab's ImageIndex is 1.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' Every branch assigns the same white background and black text, so each tab gets
            ' those colors whatever its extension. The selected tab is then set to gray with white
            ' text after the loop.
            For Each tp As TabPage In TabControl1.TabPages
                If tp.Text.ToLower.EndsWith(".php") Then
                    tp.BackColor = Color.FromArgb(255, 255, 255)
                    tp.ForeColor = Color.Black
                ElseIf tp.Text.ToLower.EndsWith(".htm") Or tp.Text.ToLower.EndsWith(".html") Then
                    tp.BackColor = Color.FromArgb(255, 255, 255)
                    tp.ForeColor = Color.Black
                ElseIf tp.Text.ToLower.EndsWith(".js") Then
                    tp.BackColor = Color.FromArgb(255, 255, 255)
                    tp.ForeColor = Color.Black
                ElseIf tp.Text.ToLower.EndsWith(".txt") Or tp.Text.Contains(".") = False Then
                    tp.BackColor = Color.FromArgb(255, 255, 255)
                    tp.ForeColor = Color.Black
                ElseIf tp.Text.ToLower.EndsWith(".css") Then
                    tp.BackColor = Color.FromArgb(255, 255, 255)
                    tp.ForeColor = Color.Black
                ElseIf tp.Text.ToLower.EndsWith(".htaccess") Then
                    tp.BackColor = Color.FromArgb(255, 255, 255)
                    tp.ForeColor = Color.Black
                Else
                    tp.BackColor = Color.FromArgb(255, 255, 255)
                    tp.ForeColor = Color.Black

                End If

            Next tp
            TabControl1.SelectedTab.BackColor = Color.FromArgb(160, 160, 160)
            TabControl1.SelectedTab.ForeColor = Color.FromArgb(255, 255, 255)
            SetFormTitle()



            TabControl1.TabPages(TabControl1.SelectedIndex).Focus()
            TabControl1.TabPages(TabControl1.SelectedIndex).CausesValidation = True

            If TabControl1.SelectedTab.ImageIndex = 1 Then
                ToolStripButtonSave.Enabled = True
                MenuFileSave.Enabled = True
                MenuControlSave.Enabled = True
            Else
                ToolStripButtonSave.Enabled = False
                MenuFileSave.Enabled = False
                MenuControlSave.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [61]")
        End Try
    End Sub

    ''' <summary>
    ''' A drag starts only when MouseMove has already switched the cursor away from Default, which
    ''' happens only over the macro panel's right edge.
    ''' </summary>
    Private Sub Form1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

        If (e.Button = Windows.Forms.MouseButtons.Left) And (Me.Cursor <> Cursors.Default) Then
            startPoint = e.Location
            isInResizing = True
        End If

    End Sub

    Private Sub Form1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        TabControl1.Refresh()

        If Not isInResizing Then
            'on control's border
            If (e.X = PanelMacro.Left + PanelMacro.Width + 1 Or e.X = PanelMacro.Left + PanelMacro.Width + 2 Or e.X = PanelMacro.Left + PanelMacro.Width + 3) And (e.Y > PanelMacro.Top - resizeborderThickness And e.Y < PanelMacro.Top + PanelMacro.Height + resizeborderThickness) Then
                Me.Cursor = Cursors.SizeWE
            Else
                Me.Cursor = Cursors.Default
            End If
        End If

    End Sub

    ''' <summary>
    ''' The width changes only here, on release, by the horizontal distance from the press. For
    ''' example, a press at x 201 and a release at x 251 widen the panel by 50. Afterwards the child
    ''' controls are sized to the panel, and MacroClose is kept 18 pixels from its right edge.
    ''' </summary>
    Private Sub Form1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

        If Not isInResizing Then
            If (e.X = PanelMacro.Left + PanelMacro.Width + resizeborderThickness And e.Y > PanelMacro.Top - resizeborderThickness And e.Y < PanelMacro.Top + PanelMacro.Height + resizeborderThickness) Then
                Me.Cursor = Cursors.SizeWE
            Else
                Me.Cursor = Cursors.Default
            End If
        Else
            If Me.Cursor = Cursors.SizeWE Then
                PanelMacro.Width += (e.X - startPoint.X) ' horizontal resizing
                startPoint = e.Location
            End If

        End If

        isInResizing = False
        Macro.Width = PanelMacro.Width
        SplitContainer1.Width = PanelMacro.Width
        PictureBox2.Width = PanelMacro.Width
        Label1.Width = PanelMacro.Width
        MacroClose.Left = PanelMacro.Width - 18
        Border(0)

    End Sub

    Private Sub Form1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' Border is skipped while a drag is in progress.
        If Not isInResizing Then
            Border(0)
        End If

    End Sub

    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Border(1)
    End Sub

    Private Sub CutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem1.Click
        SendMessage(Constant.sci, SCI_CUT, 0, 0)
    End Sub

    Private Sub CopyToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem1.Click
        SendMessage(Constant.sci, SCI_COPY, 0, 0)
    End Sub

    Private Sub PasteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem1.Click
        ' BreakNotify is True only while the paste message runs and is cleared immediately after.
        BreakNotify = True
        SendMessage(Constant.sci, SCI_PASTE, 0, 0)
        BreakNotify = False
    End Sub

    Private Sub DeleteToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem2.Click
        SendMessage(Constant.sci, 2180, 0, 0)
    End Sub

    Private Sub SelectAllToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem1.Click
        SendMessage(Constant.sci, 2013, 0, 0)
    End Sub

    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        SendMessage(Constant.sci, SCI_UNDO, 0, 0)
    End Sub

    Private Sub RedoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoToolStripMenuItem.Click
        SendMessage(Constant.sci, SCI_REDO, 0, 0)
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        FileSaveAs(Nothing)
    End Sub

    Private Sub SaveACopyAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveACopyAsToolStripMenuItem.Click
        FileSaveCopyAs()
    End Sub

    Private Sub CurrentFullFilePathToClipboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentFullFilePathToClipboardToolStripMenuItem.Click

        ' ToolTipText is empty for a document with no file, and then nothing is copied.
        If TabControl1.SelectedTab.ToolTipText <> "" Then
            Clipboard.SetText(TabControl1.SelectedTab.ToolTipText)
        End If
    End Sub

    Private Sub CurrentFilenamePathToClipboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentFilenamePathToClipboardToolStripMenuItem.Click
        If TabControl1.SelectedTab.ToolTipText <> "" Then
            Dim fData As New System.IO.FileInfo(TabControl1.SelectedTab.ToolTipText)
            Clipboard.SetText(fData.Name)
        Else
            ' Without a path, the tab caption is copied as the file name.
            Clipboard.SetText(TabControl1.SelectedTab.Text)
        End If
    End Sub

    Private Sub CurrentDirectoryPathToClipboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentDirectoryPathToClipboardToolStripMenuItem.Click
        If TabControl1.SelectedTab.ToolTipText <> "" Then
            Dim fData As New System.IO.FileInfo(TabControl1.SelectedTab.ToolTipText)
            Clipboard.SetText(fData.DirectoryName)
        End If
    End Sub

    Private Sub IncreaseLineIndentToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncreaseLineIndentToolStripMenuItem1.Click
        SendMessage(Constant.sci, 2327, 0, 0)
    End Sub

    Private Sub DecreaseLineIndentToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DecreaseLineIndentToolStripMenuItem1.Click
        SendMessage(Constant.sci, 2328, 0, 0)
    End Sub

    Private Sub UPPERCASEToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UPPERCASEToolStripMenuItem1.Click
        SendMessage(Constant.sci, 2341, 0, 0)
    End Sub

    Private Sub LowercaseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LowercaseToolStripMenuItem1.Click
        SendMessage(Constant.sci, 2340, 0, 0)
    End Sub

    Private Sub DuplicateCurrentLineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DuplicateCurrentLineToolStripMenuItem.Click
        SendMessage(Constant.sci, 2404, 0, 0) 'line duplicate


    End Sub

    Private Sub LineSplitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineSplitToolStripMenuItem.Click
        ' SCI_TARGETFROMSELECTION runs first so the target range equals the current selection when
        ' the next message is sent.
        SendMessage(Constant.sci, SCI_TARGETFROMSELECTION, 0, 0)
        SendMessage(Constant.sci, 2289, 0, 0)
    End Sub

    Private Sub LinesJoinToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinesJoinToolStripMenuItem.Click
        SendMessage(Constant.sci, SCI_TARGETFROMSELECTION, 0, 0)
        SendMessage(Constant.sci, 2288, 0, 0)

    End Sub


    ''' <summary>
    ''' Each SaveFileStamp entry is "path|stamp". When the file's current last-write time, as text,
    ''' differs from a non-empty stored stamp, the user is asked to reload or, if the file is gone,
    ''' whether to keep the editor. The timer is disabled while a dialog is open so later ticks
    ''' cannot stack prompts. It is re-enabled after either answer.
    ''' </summary>
    Private Sub TimerFileStamp_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerFileStamp.Tick
        Try
            For refreshs = 0 To SaveFileStamp.Items.Count - 1

                Dim stampinfosave As String = SaveFileStamp.Items(refreshs)
                Dim fstampsave() As String = Split(stampinfosave, "|", , CompareMethod.Text)

                ' For a missing file, GetLastWriteTime returns a fixed default date instead of
                ' throwing. The stamp then differs from the stored one and leads to the Exists
                ' check below. The comparison uses Option Compare Text.
                Dim stamp As String = System.IO.File.GetLastWriteTime(fstampsave(0)).ToString

                ' An empty stored stamp skips the entry.
                If stamp <> fstampsave(1) And fstampsave(1) <> "" Then

                    If System.IO.File.Exists(fstampsave(0)) = True Then
                        TimerFileStamp.Enabled = False
                        Dim reload As Integer = MessageBox.Show(fstampsave(0) & vbCr & vbCr & "This file has been modified by another program do you want to reload it?", "Reload", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        ' The message box takes focus, so the form and then the editor control get
                        ' it back.
                        Me.Focus()
                        SetFocus(Constant.sci)

                        If reload = vbYes Then
                            ' SCI_GETDOCPOINTER returns the document shown in the editor. It is
                            ' restored at the end because each matching tab's document is swapped
                            ' in to replace its text.
                            Dim currentDocument As Integer = SendMessage(Constant.sci, SCI_GETDOCPOINTER, 0, 0)
                            Dim tabpageencod As String = DetectFileEncoding(fstampsave(0))

                            FileString = FileOpenEncoding(fstampsave(0), tabpageencod)

                            For Each tp As TabPage In TabControl1.TabPages
                                If tp.ToolTipText = fstampsave(0) Then
                                    ' The tab's Name holds the document pointer as decimal text,
                                    ' which is why it is converted back with CInt.
                                    Dim docPointer As Integer = CInt(tp.Name)
                                    SendMessage(Constant.sci, SCI_SETDOCPOINTER, 0, docPointer)
                                    SendMessageString(Constant.sci, SCI_SETTEXT, 0, FileString)
                                    ' The reloaded text is marked unmodified, and the undo history
                                    ' is cleared so Undo cannot bring back the text from before
                                    ' the reload.
                                    SendMessage(Constant.sci, SCI_SETSAVEPOINT, 0, 0)
                                    SendMessage(Constant.sci, SCI_EMPTYUNDOBUFFER, 0, 0)

                                End If

                            Next tp

                            SendMessage(Constant.sci, SCI_SETDOCPOINTER, 0, currentDocument)
                            Dim fileencod As String = GetFileEncoding(fstampsave(0))
                            ' The stamp is refreshed to the file's new time, so the next tick
                            ' treats the file as unchanged.
                            SaveStamp(fstampsave(0), fileencod, -1)
                            TimerFileStamp.Enabled = True


                        End If

                        If reload = vbNo Then
                            Dim fileencod As String = GetFileEncoding(fstampsave(0))
                            ' Declining also stores the new time, so the same change is not asked
                            ' about again.
                            SaveStamp(fstampsave(0), fileencod, -1)
                            TimerFileStamp.Enabled = True
                        End If


                    Else

                        TimerFileStamp.Enabled = False
                        Dim message As Integer = MessageBox.Show("The file " & Chr(34) & fstampsave(0) & Chr(34) & " doesn't exist anymore." & vbCr & "Keep this file editor?", "Keep non existing file", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        Me.Focus()
                        SetFocus(Constant.sci)

                        If message = vbYes Then
                            ' Keeping the editor drops the path's stamp, clears each matching
                            ' tab's path and stamps it under its caption with "UTF-8 without BOM"
                            ' and its tab index.
                            RemoveStamp(fstampsave(0))

                            Dim I As Integer
                            For Each tp As TabPage In TabControl1.TabPages
                                If tp.ToolTipText = fstampsave(0) Then
                                    I = TabControl1.TabPages.IndexOf(tp)
                                    tp.ToolTipText = ""
                                    SaveStamp(tp.Text, "UTF-8 without BOM", I)
                                End If
                            Next tp

                            TimerFileStamp.Enabled = True
                        Else
                            RemoveStamp(fstampsave(0))
                            Dim I As Integer
                            For Each tp As TabPage In TabControl1.TabPages
                                If tp.ToolTipText = fstampsave(0) Then
                                    I = TabControl1.TabPages.IndexOf(tp)
                                    ' Closed as File > Delete from Disk closes it.
                                    TabControl1.SelectTab(I)
                                    ' ImageIndex is set to 0 before FileClose, so the close runs
                                    ' with the tab not in the save-enabled state (ImageIndex 1).
                                    tp.ImageIndex = 0
                                    FileClose()
                                End If
                            Next tp

                            TimerFileStamp.Enabled = True
                            ' The list is shorter now; the files after this one are checked on
                            ' the next tick.
                            Exit For
                        End If


                    End If

                End If

            Next refreshs

            TabControl1.Refresh()

        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [4]")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the Find window on its first tab. When there is a selection, its text is placed in
    ''' both the find and replace fields.
    ''' </summary>
    Private Sub FindToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindToolStripMenuItem.Click
        Try
            Find.FlatTabControl1.SelectedIndex = 0

            Dim currentselectiontext As String = GetSelText()
            If currentselectiontext <> "" Then
                Find.FindWhat.Text = currentselectiontext
                Find.ReplaceWhat.Text = currentselectiontext
            End If

            ' Hiding the window first lets Show(Me) display it again with this form as owner even
            ' when it is already open.
            Find.Visible = False
            Find.Show(Me)
            Find.FindWhat.Focus()
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [5]")
        End Try
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FindToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub GotoLineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoLineToolStripMenuItem.Click

        GotoLineForm.Show(Me)
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SendMessage(Constant.sci, SCI_CUT, 0, 0)
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SendMessage(Constant.sci, SCI_COPY, 0, 0)
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SendMessage(Constant.sci, SCI_PASTE, 0, 0)
    End Sub

    Private Sub ReplaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceToolStripMenuItem.Click

        ' UpdateCheckedDocuments runs before the Replace tab is shown. Unlike Find, this window is
        ' shown without an owner and with no error handler.
        UpdateCheckedDocuments()

        Find.FlatTabControl1.SelectedIndex = 1

        Dim currentselectiontext As String = GetSelText()
        If currentselectiontext <> "" Then
            Find.FindWhat.Text = currentselectiontext
            Find.ReplaceWhat.Text = currentselectiontext
        End If

        Find.Show()
        Find.ReplaceWhat.Focus()

    End Sub
    Sub FindButton()
        ' Whitespace-only search text is ignored. Otherwise the buttons are disabled, ReplaceStore
        ' is cleared, the search runs and the text is stored in the search history.
        If Trim(Find.FindWhat.Text) <> "" Then
            Find.DisableButtons(1)
            ReplaceStore = ""
            SearchFind(Find.FindWhat.Text)
            SaveFindWhat(Find.FindWhat.Text)

        End If
    End Sub
    Private Sub FindNextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindNextToolStripMenuItem.Click
        Find.FindSearchUp.Checked = False
        FindButton()
    End Sub

    Private Sub FindPreviousToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindPreviousToolStripMenuItem.Click
        Find.FindSearchUp.Checked = True
        ' This path calls SearchFind directly. It skips FindButton's empty check and button
        ' disabling, and does not save the text to the history.
        SearchFind(Find.FindWhat.Text)
    End Sub

    Private Sub SaveAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAllToolStripMenuItem.Click
        FileSaveAll()
    End Sub

    Private Sub Form1_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
    End Sub

    Private Sub ReindentCodeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReindentCodeToolStripMenuItem.Click
        ReindentCode()
    End Sub

    Private Sub ANSIToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ANSIToolStripMenuItem.Click
        ' Stamps the current file with the "ANSI" encoding and refreshes the title. For a document
        ' without a path, ToolTipText is "".
        SaveStamp(TabControl1.SelectedTab.ToolTipText, "ANSI", -1)
        SetFormTitle()
    End Sub

End Class
End Namespace
