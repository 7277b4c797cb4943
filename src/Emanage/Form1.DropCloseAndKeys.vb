' Handles files dragged onto the form, brace highlighting and the line-number margin of the
' Scintilla window in sci, encoding detection, shutdown with save prompts, and key interception
' for macro recording, autocompletion and tab switching. Each open file lives in a tab whose Text
' is the file name, whose ToolTipText is the full path and whose Name holds the Scintilla document
' pointer. DragDrop creates such tabs, and UpdateCheckedDocuments copies those three properties
' into Find's lists. BreakNotify is shared state: DragEnter sets it for its duration and
' ProcessCmdKey does nothing while it is True. Option Compare Text makes the string comparisons
' and Replace calls here ignore case.
Option Compare Text
Imports System.IO
Namespace Emanage
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text of the last key while a macro is being recorded; only ProcessCmdKey reads or writes it.
    ''' </summary>
    Private KeyName As String

    ''' <summary>
    ''' Shows the dragged paths during DragEnter, in the spot the editor window is shrunk out of.
    ''' </summary>
    Friend WithEvents ListBoxFiles As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Enabled only while Brace has stored a valid MatchingBracePos.
    ''' </summary>
    Friend WithEvents GotoMatchingBraceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Shows the line count set by MarginWidth.
    ''' </summary>
    Friend WithEvents LinesNoLabel As System.Windows.Forms.ToolStripStatusLabel

    ''' <summary>
    ''' Rebuilds three parallel lists in which index i of each refers to the same tab: its name, its
    ''' full path and its document pointer.
    ''' </summary>
    Sub UpdateCheckedDocuments()
        Try
            ' All three lists are cleared together so their indexes stay aligned.
            Find.CheckedDocuments.Items.Clear()
            Find.CheckedDocumentsPath.Items.Clear()
            Find.CheckedDocumentsPointer.Items.Clear()
            Dim TP As TabPage
            For Each TP In TabControl1.TabPages
                Find.CheckedDocuments.Items.Add(TP.Text)
                Find.CheckedDocumentsPath.Items.Add(TP.ToolTipText)
                Find.CheckedDocumentsPointer.Items.Add(TP.Name)
            Next
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [28]")
        End Try
    End Sub

    Sub Brace()
        Try
            Dim Pos As Integer
            Dim PosMatch As Integer
            Dim Column As Integer

            Pos = SendMessage(sci, SCI_GETCURRENTPOS, 0, 0)
            ' Tries the character after the caret first; a result of -1 means it is not a brace or
            ' has no partner.
            PosMatch = SendMessage(sci, SCI_BRACEMATCH, Pos, 0)
            If PosMatch >= 0 Then
                SendMessage(sci, SCI_BRACEHIGHLIGHT, Pos, PosMatch)
                ' SETHIGHLIGHTGUIDE lights the indentation guide at the brace's column.
                Column = SendMessage(sci, SCI_GETCOLUMN, Pos, 0)
                SendMessage(sci, SCI_SETHIGHLIGHTGUIDE, Column, 0)
                MatchingBracePos = PosMatch
                GotoMatchingBraceToolStripMenuItem.Enabled = True
            Else
                ' Falls back to the character before the caret. For example, with the caret just
                ' after ")" at position 10, position 10 fails and 9 is matched.
                PosMatch = SendMessage(sci, SCI_BRACEMATCH, Pos - 1, 0)
                If PosMatch >= 0 Then
                    SendMessage(sci, SCI_BRACEHIGHLIGHT, Pos - 1, PosMatch)
                    Column = SendMessage(sci, SCI_GETCOLUMN, Pos - 1, 0)
                    SendMessage(sci, SCI_SETHIGHLIGHTGUIDE, Column, 0)
                    MatchingBracePos = PosMatch
                    GotoMatchingBraceToolStripMenuItem.Enabled = True
                Else
                    ' With no brace on either side, the highlight and guide are reset and
                    ' MatchingBracePos = -1 marks that there is nothing to jump to.
                    SendMessage(sci, SCI_BRACEHIGHLIGHT, 0, 0)
                    SendMessage(sci, SCI_SETHIGHLIGHTGUIDE, 0, 0)
                    MatchingBracePos = -1
                    GotoMatchingBraceToolStripMenuItem.Enabled = False
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [44]")
        End Try
    End Sub
    ''' <summary>
    ''' Sizes margin 0 (line numbers) from the current line count and shows that count in the status
    ''' bar.
    ''' </summary>
    Sub MarginWidth()
        Try
            Dim pixelwidth As Integer
            Dim Lines As Integer
            ' Measures the pixel width of the sample string in style 30. VarPtr supplies the
            ' string's address to the message.
            pixelwidth = SendMessage(sci, SCI_TEXTWIDTH, 30, VarPtr("_99999"))
            Lines = SendMessage(sci, SCI_GETLINECOUNT, 0, 0)
            ' Up to 999 lines keep a fixed 34-pixel margin. Above that, the measured width is
            ' multiplied by the digit count plus 8; for 1500 lines that is pixelwidth * 4 + 8.
            If Lines > 999 Then
                SendMessage(sci, SCI_SETMARGINWIDTHN, 0, pixelwidth * Lines.ToString.Length + 8)
            Else
                SendMessage(sci, SCI_SETMARGINWIDTHN, 0, 34)
            End If

            LinesNoLabel.Text = Lines
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [18]")
        End Try
    End Sub
    ''' <summary>
    ''' Returns one of the labels below by checking the first four bytes for a byte order mark, then
    ''' scanning the text when none is found. On an exception the message is shown and the result is
    ''' Nothing.
    ''' </summary>
    Public Function DetectFileEncoding(ByVal FileName As String) As String
        Try
            Dim objFSR As StreamReader = Nothing
            Dim fs As FileStream = Nothing
            Dim encoding As System.Text.Encoding = Nothing
            Dim Encode As String
            ' FileShare.ReadWrite lets a file that another program has open for writing still be
            ' read.
            fs = New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            If fs.CanSeek Then
                Dim byt(3) As Byte
                fs.Read(byt, 0, 4)
                ' A file shorter than four bytes leaves the unread array slots at zero, so an
                ' empty file falls through to "ANSI".
                If byt(0) = &HEF AndAlso byt(1) = &HBB AndAlso byt(2) = &HBF Then
                    Encode = "UTF-8"
                ElseIf byt(0) = &HFF AndAlso byt(1) = &HFE Then
                    Encode = "UCS-2 Little Endian"
                ElseIf byt(0) = &HFE AndAlso byt(1) = &HFF Then
                    Encode = "UCS-2 Big Endian"
                ElseIf byt(0) = &H0 AndAlso byt(1) = &H0 AndAlso byt(2) = &HFE AndAlso byt(3) = &HFF Then
                    Encode = "UTF32"
                Else
                    Encode = "ANSI" 'GB2312 
                End If
                fs.Close()
            End If
            ' If the stream could not seek, Encode was never assigned, this test fails, and
            ' Nothing is returned.
            If Encode = "ANSI" Then
                ' The whole file is decoded with the system default ANSI code page before
                ' scanning.
                objFSR = New StreamReader(FileName, System.Text.Encoding.GetEncoding(0))
                Dim strContent As String = objFSR.ReadToEnd()
                objFSR.Close()
                Dim intIndex As Int32
                Dim intCount As Int32 = strContent.Length
                Dim chrChar As Char
                Dim strChar As String
                For intIndex = 0 To intCount - 1
                    chrChar = strContent.Chars(intIndex)
                    strChar = chrChar.ToString()
                    encoding = System.Text.Encoding.GetEncoding("GB18030")
                    ' Pure ASCII text takes one byte per character in GB18030 and stays "ANSI".
                    ' The first character that GB18030 encodes in exactly two bytes relabels the
                    ' file and stops the scan.
                    If encoding.GetByteCount(strChar) = 2 Then
                        Encode = "UTF-8 without BOM"
                        Exit For
                    End If
                Next
            End If
            DetectFileEncoding = Encode
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [19]")
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Opens each dropped file in its own tab, or switches to its tab if it is already open.
    ''' Afterwards the title and highlighting are refreshed and the save controls are disabled.
    ''' </summary>
    Private Sub Form1_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Try
            Dim Files As String()
            Dim idx As Integer
            Border(1)
            ' Hides the preview list that DragEnter filled.
            ListBoxFiles.Visible = False
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                Files = CType(e.Data.GetData(DataFormats.FileDrop), String())
                For idx = 0 To Files.Length - 1
                    Dim fil As New FileInfo(Files(idx))
                    Dim Encoding As String
                    Encoding = DetectFileEncoding(Files(idx))
                    ' FileString is shared form state. It is read before the duplicate check, so
                    ' an already-open file is still read from disk.
                    FileString = FileOpenEncoding(Files(idx), Encoding)

                    ' A tab whose tooltip holds the same full path is reused, and the drop goes on
                    ' with the next file.
                    For Each TP As TabPage In TabControl1.TabPages
                        ' Because of Option Compare Text, paths differing only in letter case
                        ' count as the same file.
                        If TP.ToolTipText = Files(idx) Then
                            Dim Index As Integer

                            Index = TabControl1.TabPages.IndexOf(TP)

                            TabControl1.SelectTab(Index) ' Select TP
                            TabControl1_Click(sender, e)

                            RestorePos()
                            GoTo NextFile
                        End If
                    Next

                    '' Open new Tab
                    TabControl1.TabPages.Add("New")
                    ' The new tab is always last, so TId is its index. The following loop finds it
                    ' by its temporary "New" text and renames it at once, so later iterations do
                    ' not match it again.
                    Dim TId As Integer = TabControl1.TabPages.Count - 1
                    TabControl1No = TabControl1No + 1

                    For Each TP As TabPage In TabControl1.TabPages
                        If TP.Text = "New" Then
                            TabControl1.TabPages.Item(TId).Text = "New " & TabControl1No.ToString
                            TabControl1.SelectTab(TId) ' Select TP
                            TP.Width = Me.Width
                            TP.Height = Me.Height

                            ' ADDREFDOCUMENT keeps the previously shown document alive when
                            ' SETDOCPOINTER below switches the editor away from it.
                            Pointer = SendMessage(sci, SCI_GETDOCPOINTER, 0, 0)
                            SendMessage(sci, SCI_ADDREFDOCUMENT, 0, Pointer)
                            ' The new document's pointer is stored as the tab's Name. Selecting
                            ' the tab later depends on that value.
                            Pointer = SendMessage(sci, SCI_CREATEDOCUMENT, 0, 0)

                            TP.Name = Pointer
                            TabControl1.TabPages.Item(TId).Text = fil.Name
                            TabControl1.TabPages.Item(TId).Name = Pointer
                            TabControl1.TabPages.Item(TId).ToolTipText = Files(idx)

                            SendMessage(sci, SCI_SETDOCPOINTER, 0, Pointer)
                            SendMessageString(sci, SCI_SETTEXT, 0, FileString)
                            SaveStamp(Files(idx), Encoding, -1)
                            ' The save point marks the freshly loaded text as unmodified. Emptying
                            ' the undo buffer stops undo from reverting to the empty document.
                            SendMessage(sci, SCI_SETSAVEPOINT, 0, 0)
                            SendMessage(sci, SCI_EMPTYUNDOBUFFER, 0, 0)
                        End If
                    Next
' Target of the GoTo for files that are already open; it skips creating a tab.
NextFile:
                Next
                SetFormTitle()
                Highlight("", "")
                ToolStripButtonSave.Enabled = False
                MenuFileSave.Enabled = False
                MenuControlSave.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [46]")
        End Try
    End Sub
    ''' <summary>
    ''' Shrinks the editor window to zero size (SetWindowPos with flags 0 applies cx = cy = 0) and
    ''' shows the dragged paths in ListBoxFiles at the same position.
    ''' </summary>
    Private Sub Form1_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        Try
            ' Suppresses ProcessCmdKey until the Finally block resets the flag.
            BreakNotify = True
            Dim idx As Integer
            Dim Files As String()
            ListBoxFiles.Visible = True
            SetWindowPos(sci, 0, 8, 83, 0, 0, 0)
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                ' Only file lists are accepted as drops; any other data gets DragDropEffects.None.
                e.Effect = DragDropEffects.All
            Else
                e.Effect = DragDropEffects.None
            End If
            ListBoxFiles.Items.Clear()
            ListBoxFiles.Left = 8
            ListBoxFiles.Top = 83
            ListBoxFiles.Width = Me.Width - 33
            ListBoxFiles.Height = Me.Height - 146
            Files = CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' Dragged text carries no file list.
            If Files Is Nothing Then Exit Sub
            For idx = 0 To Files.Length - 1
                ListBoxFiles.Items.Add(Files(idx))
            Next
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [46]")
        Finally
            BreakNotify = False
        End Try
    End Sub
    Private Sub Form1_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DragLeave
        Try
            ' Performs the same restore step as the start of DragDrop, for a drag that leaves
            ' without dropping.
            Border(1)
            ListBoxFiles.Visible = False
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [47]")
        End Try
    End Sub
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Application.Exit below raises FormClosing again; the closing code has run by then.
        If e IsNot Nothing AndAlso e.CloseReason = CloseReason.ApplicationExitCall Then Exit Sub
        Try
            ' File history is saved before any prompt, so it is kept even if the user cancels the
            ' exit.
            SaveFileHistory()
            Dim Index As Integer
            Dim UserInput As Integer

            '' Prompt to save the files
            For Each TP As TabPage In TabControl1.TabPages
                ' Each tab is made current and passed through the same click handler used for tab
                ' selection, so SavePos and FileSave act on that tab's document.
                Index = TabControl1.TabPages.IndexOf(TP)
                TabControl1.SelectTab(Index) ' Select TP
                TabControl1_Click(sender, e)
                SavePos()
                If TabControl1.SelectedTab.ImageIndex = 1 Then ' Modified
                    UserInput = MessageBox.Show("Save File" & " """ & TabControl1.SelectedTab.Text & """?", "Save", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If UserInput = DialogResult.Yes Then
                        FileSave()
                        ' A file that was not written stops the exit as Cancel does.
                        If SaveDone <> 1 Then UserInput = DialogResult.Cancel
                    End If
                    ' Cancel stops the whole exit at this tab. Tabs after it are not prompted, and
                    ' saves already made are kept.
                    If UserInput = DialogResult.Cancel Then
                        If e IsNot Nothing Then e.Cancel = True
                        Exit Sub
                    End If
                End If
            Next

            ' Closes the other open forms from the highest index down to 1, so removals do not
            ' shift indexes still to be visited. OpenForms(0) is left for Application.Exit.
            Dim Form As Form
            For Counter As Integer = Application.OpenForms.Count - 1 To 1 Step -1
                Form = Application.OpenForms(Counter)
                Form.Close()
                Form.Dispose()
                Form = Nothing
            Next
            Application.Exit()
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [48]")
        End Try
    End Sub
    ''' <summary>
    ''' Returning True marks the key as handled, so it never reaches the editor. While BreakNotify
    ''' is True, or after an exception, the function ends without a Return and yields False, so menu
    ''' shortcuts in the base class are skipped.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            If BreakNotify = False Then
                If MacroStart = True Then ' Macro only
                    ' Keys.ToString gives names such as "A, Control". The Replace calls turn key
                    ' names into the characters they type, so "Oemcomma, Control" becomes ",,
                    ' Control".
                    KeyName = keyData.ToString
                    KeyName = Replace(KeyName, "OEMMINUS", "-")
                    KeyName = Replace(KeyName, "OEMPLUS", "=")
                    KeyName = Replace(KeyName, "OEMCOMMA", ",")
                    KeyName = Replace(KeyName, "OEMPERIOD", ".")
                    KeyName = Replace(KeyName, "OEMQUESTION", "/")
                    KeyName = Replace(KeyName, "OEMOPENBRACKETS", "[")
                    KeyName = Replace(KeyName, "OEMTILDE", "`")
                    KeyName = Replace(KeyName, "OEM1", ";")
                    KeyName = Replace(KeyName, "OEM5", "\")
                    KeyName = Replace(KeyName, "OEM6", "]")
                    KeyName = Replace(KeyName, "OEM7", "'")
                    KeyName = Replace(KeyName, "NEXT", "PAGE DOWN")
                    KeyName = Replace(KeyName, "PAGEUP", "PAGE UP")
                    KeyName = Replace(KeyName, "RETURN", "ENTER")
                    KeyName = Replace(KeyName, "CAPITAL", "CAPS LOCK")
                    KeyName = Replace(KeyName, "BACK", "BACKSPACE")
                    KeyName = Replace(KeyName, "D0", "0")
                    KeyName = Replace(KeyName, "D1", "1")
                    KeyName = Replace(KeyName, "D2", "2")
                    KeyName = Replace(KeyName, "D3", "3")
                    KeyName = Replace(KeyName, "D4", "4")
                    KeyName = Replace(KeyName, "D5", "5")
                    KeyName = Replace(KeyName, "D6", "6")
                    KeyName = Replace(KeyName, "D7", "7")
                    KeyName = Replace(KeyName, "D8", "8")
                    KeyName = Replace(KeyName, "D9", "9")
                    ' A modifier key pressed alone is ignored and records nothing.
                    If KeyName.ToUpper = "CONTROLKEY, CONTROL" Or KeyName.ToUpper = "SHIFTKEY, SHIFT" Or KeyName.ToUpper = "MENU, ALT" Then

                    ElseIf KeyName.ToUpper = ",, CONTROL" Then
                        Macro.Items.Add("CTRL+,")
                    ElseIf KeyName.ToUpper.EndsWith(", CONTROL") = True Then
                        Dim StrSplit() As String
                        StrSplit = Split(KeyName, ",")
                        Macro.Items.Add("CTRL+" & StrSplit(0))
                    ElseIf KeyName.ToUpper = ",, SHIFT" Then
                        Macro.Items.Add("SHIFT+,")
                    ElseIf KeyName.ToUpper.EndsWith(", SHIFT") = True Then
                        Dim StrSplit() As String
                        StrSplit = Split(KeyName, ",")
                        Macro.Items.Add("SHIFT+" & StrSplit(0))
                    ElseIf KeyName.ToUpper = ",, ALT" Then
                        Macro.Items.Add("ALT+,")
                    ElseIf KeyName.ToUpper.EndsWith(", ALT") = True Then
                        Dim StrSplit() As String
                        StrSplit = Split(KeyName, ",")
                        Macro.Items.Add("ALT+" & StrSplit(0))
                    Else
                        ' With Caps Lock on, the name is kept as ToString gives it. Otherwise
                        ' single letters become lower case ("A" to "a") and longer names become
                        ' upper case ("Space" to "SPACE").
                        If Control.IsKeyLocked(Keys.CapsLock) Then
                            Macro.Items.Add(KeyName)
                        Else
                            If KeyName.Length >= 2 Then
                                KeyName = KeyName.ToUpper
                            Else
                                KeyName = KeyName.ToLower
                            End If
                            Macro.Items.Add(KeyName)
                        End If
                    End If
                    ' Moves the selection to the newest entry and then clears it, so no item is
                    ' left selected.
                    Macro.SelectedIndex = Macro.Items.Count - 1
                    Macro.SelectedIndex = -1
                    If Macro.Items.Count >= 1 Then
                        Border(0)
                    End If

                End If
                ' GetOneCharacter reads the text at the caret. A colon there opens autocompletion
                ' unless BreakAutocompletion is set.
                If GetOneCharacter() = ":" And BreakAutocompletion = False Then
                    Autocompletion()
                End If

                ' With a completion list open, Space accepts the choice. The space itself is let
                ' through (False) only when the current tag equals the current word, and swallowed
                ' otherwise.
                If keyData = Keys.Space And SendMessage(sci, SCI_AUTOCACTIVE, 0, 0) <> 0 Then
                    SendMessage(sci, SCI_AUTOCCOMPLETE, 0, 0)
                    If GetOneCharacter() = ":" And BreakAutocompletion = False Then
                        Autocompletion()
                    End If
                    If GetCurrentTag() = GetCurrentWord() Then
                        Return False
                    Else
                        Return True
                    End If
                ElseIf keyData = (Keys.Control Or Keys.Space) Then
                    Autocompletion()
                    Return True
                ElseIf keyData = (Keys.Control Or Keys.Tab) Then
                    NextFileTab()
                    Return True
                ElseIf keyData = (Keys.Shift Or Keys.Control Or Keys.Tab) Then
                    PrevFileTab()
                    Return True
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [21]")
            BreakNotify = False
        End Try
    End Function

    ''' <summary>
    ''' Adds one child node per immediate subdirectory, labelled with the last path segment and
    ''' tagged with the full path. The "Loading..." child makes each new node show as expandable.
    ''' </summary>
    Private Sub AddAllFolders(ByVal TNode As TreeNode, ByVal FolderPath As String)
        Try
            Dim TN As TreeNode, SubDir As String
            ' Any exception, such as a folder that cannot be listed, is swallowed silently. Nodes
            ' added before the error stay in the tree.
            For Each SubDir In System.IO.Directory.GetDirectories(FolderPath)
                TN = TNode.Nodes.Add(SubDir.Substring(SubDir.LastIndexOf("\"c) + 1))
                TN.Tag = SubDir
                TN.Nodes.Add("Loading...")
            Next SubDir
        Catch ex As Exception
        Finally
            ' Clears BreakNotify whether or not the listing succeeded.
            BreakNotify = False
        End Try
    End Sub
End Class
End Namespace
