' Implements the editor's Replace and Replace All commands, and lays out and frames the editing
' area. Every text operation is a Scintilla message sent to the sci window handle, with options
' read from the Find dialog. SearchReplace replaces the match that its previous call remembered in
' ReplaceStore and then selects the next match, so repeated calls step through the document.
' SearchReplaceAll and SearchReplaceOpen share the OccurrencesNo counter and a replace-then-search
' loop over the whole text, a selection, or the open documents. Border positions the editor and
' macro panel and draws the frame, and Can keeps the undo, redo and paste controls in step with
' editor state.
Option Compare Text

#Region "Code file imports"
Imports Microsoft.Win32
Imports FlatTabControl
Imports ExpTreeLib
Imports System.IO
Imports System.IO.IsolatedStorage
Imports System.Runtime.InteropServices
#End Region


Namespace Emanage
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Macro As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Border positions PanelMacro and sizes the Macro list inside it.
    ''' </summary>
    Friend WithEvents PanelMacro As System.Windows.Forms.Panel

    ''  BEGIN: Replace ''
    ''  END: Replace ''

    Private FullScreenWidth As Integer
    ''' <summary>
    ''' Both FullScreen offsets are added to every editor and frame size in Border, so zero leaves
    ''' the layout sized to the form alone.
    ''' </summary>
    Private FullScreenHeight As Integer

    ''  BEGIN: Search and replace request ''
    Sub SearchReplace(ByVal ReplaceWhat As String, ByVal ReplaceWith As String)

        Dim Search As Boolean
        Dim Wrap As Integer
        Dim Flags As Long
        Dim Length As Long
        Dim StartPos As Long
        Dim EndPos As Long
        Dim win32 As Boolean


        ' An empty search string only refreshes the dialog buttons; nothing is searched or
        ' replaced.
        If ReplaceWhat = "" Then
            Find.DisableButtons(0)
            Exit Sub
        End If

        ' ReplaceStore holds the text selected by the previous call's successful search, so a
        ' replacement happens only while the selection still matches it. Under Option Compare Text
        ' this comparison ignores case, and an empty store never qualifies. The first call
        ' therefore only finds, and each later call replaces and then finds.
        If ReplaceStore = GetSelText() And ReplaceStore <> "" Then
            If Find.ReplaceUseRegularExpressions.Checked = True Then
                ' Regular-expression replacement re-runs the search inside the selection first,
                ' because SCI_REPLACETARGETRE expands tagged groups from the most recent search.
                SendMessage(sci, SCI_TARGETFROMSELECTION, 0, 0)
                Length = SendMessageString(sci, SCI_SEARCHINTARGET, ReplaceWhat.Length, ReplaceWhat)
                Wrap = SendMessageString(sci, SCI_REPLACETARGETRE, ReplaceWith.Length, ReplaceWith)
            Else
                SendMessageString(sci, SCI_REPLACESEL, ReplaceStore.Length, ReplaceWith)
            End If
        End If

        ' Flags are rebuilt on every call from the dialog's checkboxes and installed with
        ' SCI_SETSEARCHFLAGS, which SCI_SEARCHINTARGET then uses.
        Flags = 0
        If Find.ReplaceMatchCase.Checked = True Then
            Flags = Flags Or SCFIND_MATCHCASE
        End If
        If win32 = True Then
            Flags = Flags Or 1048576
        End If
        If Find.ReplaceMatchWholeWord.Checked = True Then
            Flags = Flags Or SCFIND_WHOLEWORD
        End If

        If Find.ReplaceUseRegularExpressions.Checked = True Then
            Flags = Flags Or SCFIND_REGEXP
            Flags = Flags Or SCFIND_POSIX
        End If

        SendMessage(sci, SCI_SETSEARCHFLAGS, Flags, 0)

        If Search = True Then
            StartPos = SendMessage(sci, SCI_GETSELECTIONSTART, 0, 0)


            EndPos = SendMessage(sci, SCI_GETSELECTIONEND, 0, 0)
        Else
            ' Searching down starts after the selection and runs to the end. Searching up starts
            ' at the selection start with an end of 0, and a target whose start is past its end
            ' makes Scintilla search backwards. With selection 10 to 15 in a 100-character text,
            ' down searches 15..100 and up searches 10..0.
            If Find.ReplaceSearchUp.Checked = False Then
                StartPos = SendMessage(sci, SCI_GETSELECTIONEND, 0, 0)
                EndPos = SendMessage(sci, SCI_GETTEXTLENGTH, 0, 0)
            Else
                StartPos = SendMessage(sci, SCI_GETSELECTIONSTART, 0, 0)
                EndPos = 0
            End If
        End If

        SendMessage(sci, SCI_SETTARGETSTART, StartPos, 0)
        SendMessage(sci, SCI_SETTARGETEND, EndPos, 0)

        ' SCI_SEARCHINTARGET returns the match position or -1, and on success moves the target
        ' onto the match, which is why the target bounds are read back next.
        Length = SendMessageString(sci, SCI_SEARCHINTARGET, ReplaceWhat.Length, ReplaceWhat)

        If Length > -1 Then

            StartPos = SendMessage(sci, SCI_GETTARGETSTART, 0, 0)
            EndPos = SendMessage(sci, SCI_GETTARGETEND, 0, 0)

            SendMessage(sci, SCI_SETSEL, StartPos, EndPos)

        Else
            ' With wrap-around the whole document is searched again in the same direction: 0 to
            ' the length going down, and the length to 0 going up.
            If Find.ReplaceWrapAround.Checked = True Then
                If Find.ReplaceSearchUp.Checked = False Then
                    StartPos = 0
                    EndPos = SendMessage(sci, SCI_GETTEXTLENGTH, 0, 0)
                Else
                    StartPos = SendMessage(sci, SCI_GETTEXTLENGTH, 0, 0)
                    EndPos = 0
                End If

                SendMessage(sci, SCI_SETTARGETSTART, StartPos, 0)
                SendMessage(sci, SCI_SETTARGETEND, EndPos, 0)

                Length = SendMessageString(sci, SCI_SEARCHINTARGET, ReplaceWhat.Length, ReplaceWhat)

                If Length > -1 Then

                    StartPos = SendMessage(sci, SCI_GETTARGETSTART, 0, 0)
                    EndPos = SendMessage(sci, SCI_GETTARGETEND, 0, 0)

                    SendMessage(sci, SCI_SETSEL, StartPos, EndPos)
                End If
            End If
        End If

        ' Remembering the selected match arms the replacement at the top of the next call, and
        ' clearing it on failure stops a stale selection from being replaced.
        If Length > -1 Then
            ReplaceStore = GetSelText()
        Else

            MsgBox("The following specified text was not found:" & vbCr & ReplaceWhat, MsgBoxStyle.Information, "Replace")

            ReplaceStore = ""
            Me.Focus()
            SetFocus(sci)
        End If
        Find.DisableButtons(0)
    End Sub
    ''  END: Search and replace request ''

    ''  BEGIN: Send message to editor ''
    Sub SendEditor(ByVal Command As Integer, ByVal Par1 As Integer, ByVal Par2 As Integer)
        ' Thin wrapper that forwards a command and two integer parameters to the editor window.
        SendMessage(sci, Command, Par1, Par2)
    End Sub
    ''  END: Send message to editor ''


    ''  BEGIN: Replace selected text with the new text ''
    Sub ReplaceSel(ByVal strVal As String)
        ' SCI_REPLACESEL replaces the current selection, or inserts at the caret when the
        ' selection is empty.
        SendMessageString(sci, SCI_REPLACESEL, strVal.Length, strVal)
    End Sub
    ''  END: Replace selected text with the new text ''

    '''  BEGIN: Replace All Begin ''
    Sub SearchReplaceAll(ByVal ReplaceWhat As String, ByVal ReplaceWith As String)

        Dim ReplaceWithLength As Integer
        Dim ReplaceCount As Integer
        Dim Flags As Integer
        Dim NextStart As Integer
        Dim FoundPos = 0
        Dim EmptyMatch As Boolean

        Try
            ' BreakNotify is held False for the whole run and cleared again in Finally, whatever
            ' the outcome.
            BreakNotify = False
            ' Flags are summed here rather than ORed; the SCFIND bits are distinct, so the result
            ' matches the ORed flags in SearchReplace.
            Flags = 0
            If Find.ReplaceMatchCase.Checked = True Then
                Flags = Flags + SCFIND_MATCHCASE
            End If
            If Find.ReplaceMatchWholeWord.Checked = True Then
                Flags = Flags + SCFIND_WHOLEWORD
            End If
            If Find.ReplaceUseRegularExpressions.Checked = True Then
                Flags = Flags + SCFIND_REGEXP + SCFIND_POSIX
            End If


            SendMessage(sci, SCI_SETSEARCHFLAGS, Flags, 0)

            ' Each pass first replaces the match found by the previous pass and then searches for
            ' the next one, so the last match is replaced on the pass whose search fails. The
            ' counter bound only caps the passes, and the loop ends through one of its Exit For
            ' statements. OccurrencesNo is zero on the first pass, and that is what selects the
            ' initial search range.
            For ReplaceCount = 1 To 999999999

                If OccurrencesNo <> 0 Then
                    ' This is recorded before replacing, since the replacement moves the target
                    ' onto the new text. A zero-length regex match must then advance by one
                    ' character, or the same empty position would match forever.
                    EmptyMatch = SendMessage(sci, SCI_GETTARGETSTART, 0, 0) = SendMessage(sci, SCI_GETTARGETEND, 0, 0)
                    If Find.ReplaceUseRegularExpressions.Checked = True Then
                        ' SCI_REPLACETARGETRE returns the length of the expanded replacement,
                        ' which can differ from ReplaceWith.Length when the replacement contains
                        ' group references.
                        ReplaceWithLength = SendMessageString(sci, SCI_REPLACETARGETRE, ReplaceWith.Length, ReplaceWith)

                    Else
                        SendMessageString(sci, SCI_REPLACETARGET, ReplaceWith.Length, ReplaceWith)
                        ReplaceWithLength = ReplaceWith.Length
                    End If
                    ' In selection mode the end bound is re-read after each edit, because
                    ' replacing text of a different length shifts where the selection ends.
                    If Find.InSelection.Checked = True Then
                        SearchToPos = SendMessage(sci, SCI_GETSELECTIONEND, 0, 0)
                    End If

                End If

                If OccurrencesNo = 0 Then
                    If Find.InSelection.Checked = True Then
                        ' On the first pass the target becomes the selection, or in whole-document
                        ' mode it runs from 0 to SearchToPos.
                        SearchFromPos = SendMessage(sci, SCI_GETCURRENTPOS, 0, 0)
                        SearchToPos = SendMessage(sci, SCI_GETSELECTIONEND, 0, 0)
                        SendMessage(sci, SCI_TARGETFROMSELECTION, 0, 0)

                    Else
                        SearchToPos = 999999999
                        SendMessage(sci, SCI_SETTARGETSTART, 0, 0)
                        SendMessage(sci, SCI_SETTARGETEND, SearchToPos, 0)
                    End If
                Else
                    ' The next search starts at the end of the replaced text, one character on
                    ' after an empty match; past the document's end it stops. If ReplaceWith
                    ' contains ReplaceWhat, the new text is therefore never matched again.
                    NextStart = SendMessage(sci, SCI_GETTARGETEND, 0, 0)
                    ' Trace for the text aXaXa, with X replaced by YY. Pass 1 finds 1..2. Pass 2
                    ' replaces it, the target becomes 1..3, the next search runs from 3 and finds
                    ' 4..5. Pass 3 replaces that, NextStart is 6 in the 7-character text, the
                    ' search fails, and two occurrences are reported.
                    If EmptyMatch Then NextStart = NextStart + 1
                    SendMessage(sci, SCI_SETTARGETSTART, NextStart, 0)
                    ' The loop also stops once the next start passes the end bound or the document
                    ' end. SearchToPos is then widened by the last replacement length before it is
                    ' used as the anchor below.
                    If SearchToPos < NextStart Or NextStart > SendMessage(sci, SCI_GETTEXTLENGTH, 0, 0) Then
                        SearchToPos = SearchToPos + ReplaceWithLength
                        Find.DisableButtons(0)
                        Exit For

                    End If

                    SendMessage(sci, SCI_SETTARGETEND, SearchToPos, 0)
                End If
                FoundPos = SendMessageString(sci, SCI_SEARCHINTARGET, ReplaceWhat.Length, ReplaceWhat)


                ' A hit is only counted here; its text is replaced at the start of the next pass.
                If FoundPos <> -1 Then
                    OccurrencesNo = OccurrencesNo + 1

                Else
                    Exit For
                End If
            Next ReplaceCount

            If Find.InSelection.Checked = True Then
                SendMessage(sci, SCI_SETANCHOR, SearchToPos, 0)
            Else
                RestoreLinePos()
            End If
            ReplaceStore = ""
            System.Windows.Forms.MessageBox.Show(OccurrencesNo.ToString & (" Occurrences were replaced"), "Replace All.", MessageBoxButtons.OK, _
                                                 MessageBoxIcon.Asterisk)
            Me.Focus()
            SetFocus(sci)
            ' Any replacement marks the current tab as modified with image 1 and enables every
            ' save control.
            If OccurrencesNo >= 1 Then
                TabControl1.SelectedTab.ImageIndex = 1
                ToolStripButtonSave.Enabled = True
                MenuFileSave.Enabled = True
                MenuControlSave.Enabled = True
                SaveAllStatus()


            End If
            ' OccurrencesNo is a shared field. It must return to zero so that the next Replace All
            ' starts by setting a fresh range instead of replacing whatever the target holds.
            OccurrencesNo = 0
            SendMessage(sci, SCI_ENDUNDOACTION, 0, 0)
            Find.DisableButtons(0)

        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [16]")
        Finally
            BreakNotify = False
        End Try
    End Sub

    Sub SearchReplaceOpen(ByVal ReplaceWhat As String, ByVal ReplaceWith As String, ByVal Selected As Integer)

        Dim ReplaceWithLength As Integer
        Dim Flags As Integer
        Dim NextStart As Integer
        Dim Actual = 0
        Dim Occurrences = 0
        Dim EmptyMatch As Boolean
        Dim CurrentPageID As Integer
        Dim SelectedTab As Integer

        Try
            ' BreakNotify stays True while the editor is switched between documents and is reset
            ' in Finally.
            BreakNotify = True
            Occurrences = 0
            Flags = 0
            If Find.ReplaceMatchCase.Checked = True Then
                Flags = Flags + SCFIND_MATCHCASE
            End If
            If Find.ReplaceMatchWholeWord.Checked = True Then
                Flags = Flags + SCFIND_WHOLEWORD
            End If
            If Find.ReplaceUseRegularExpressions.Checked = True Then
                Flags = Flags + SCFIND_REGEXP + SCFIND_POSIX
            End If

            SendMessage(sci, SCI_SETSEARCHFLAGS, Flags, 0)
            ' The document shown now is remembered, so the editor can be switched back once every
            ' tab has been processed.
            CurrentPageID = SendMessage(sci, SCI_GETDOCPOINTER, 0, 0)
            SelectedTab = TabControl1.SelectedIndex


            For Each page As System.Windows.Forms.TabPage In TabControl1.TabPages

                Dim i As Integer = TabControl1.TabPages.IndexOf(page)
                ' Each tab's Name holds its Scintilla document pointer as a number.
                ' SCI_SETDOCPOINTER makes that document the one that all later messages act on.
                Dim DocPointer As Integer = page.Name
                SendMessage(sci, SCI_SETDOCPOINTER, 0, DocPointer)

                ''' FOR IDENTIFICATION IF THE DOCUMENT TO SEARCH IS SELECTED i.e. FROM CHECKED DOCUMENTLIST
                If Selected = 1 Then
                    Dim DocumentChecked As Boolean = False
                    Dim J As Integer
                    ' The pointer and checkbox lists are matched by index: the tab's pointer is
                    ' looked up in CheckedDocumentsPointer, and the check state at the same index
                    ' decides. A tab whose pointer is not listed stays unchecked and is skipped.
                    For J = 0 To Find.CheckedDocumentsPath.Items.Count - 1

                        If Find.CheckedDocumentsPointer.Items(J) = DocPointer Then
                            DocumentChecked = (Find.CheckedDocuments.GetItemCheckState(J) = CheckState.Checked)
                            Exit For
                        End If
                    Next
                    If DocumentChecked = False Then
                        Continue For
                    End If
                End If
                ''' END ''' 

                SendEditor(SCI_BEGINUNDOACTION, 0, 0)

                ' The begin-undo call above pairs with SCI_ENDUNDOACTION at the end of the tab, so
                ' all replacements in one document undo as a single step. The line position saved
                ' here is restored before switching away.
                SaveLinePos()


                ' OccurrencesNo is reset for each document so each one starts with a
                ' whole-document target, while Occurrences keeps the running total for the final
                ' message.
                OccurrencesNo = 0

                Dim FoundPos As Integer
                ' This is the same replace-then-search loop as in SearchReplaceAll, always over
                ' the whole document.
                For Actual = 1 To 999999999
                    If OccurrencesNo <> 0 Then
                        EmptyMatch = SendMessage(sci, SCI_GETTARGETSTART, 0, 0) = SendMessage(sci, SCI_GETTARGETEND, 0, 0)
                        If Find.ReplaceUseRegularExpressions.Checked = True Then
                            ReplaceWithLength = SendMessageString(sci, SCI_REPLACETARGETRE, ReplaceWith.Length, ReplaceWith)

                        Else
                            SendMessageString(sci, SCI_REPLACETARGET, ReplaceWith.Length, ReplaceWith)
                            ReplaceWithLength = ReplaceWith.Length
                        End If

                    End If

                    If OccurrencesNo = 0 Then
                        SearchToPos = 999999999
                        SendMessage(sci, SCI_SETTARGETSTART, 0, 0)
                        SendMessage(sci, SCI_SETTARGETEND, SearchToPos, 0)
                    Else
                        NextStart = SendMessage(sci, SCI_GETTARGETEND, 0, 0)
                        If EmptyMatch Then NextStart = NextStart + 1
                        SendMessage(sci, SCI_SETTARGETSTART, NextStart, 0)
                        If SearchToPos < NextStart Or NextStart > SendMessage(sci, SCI_GETTEXTLENGTH, 0, 0) Then
                            SearchToPos = SearchToPos + ReplaceWithLength
                            Find.DisableButtons(0)
                            Exit For

                        End If

                        SendMessage(sci, SCI_SETTARGETEND, SearchToPos, 0)

                    End If


                    FoundPos = SendMessageString(sci, SCI_SEARCHINTARGET, ReplaceWhat.Length, ReplaceWhat)

                    If FoundPos <> -1 Then
                        OccurrencesNo = OccurrencesNo + 1
                        Occurrences = Occurrences + 1
                    Else
                        Exit For
                    End If
                Next
                ' Only documents that changed get the modified image and enable saving.
                If OccurrencesNo > 0 Then

                    page.ImageIndex = 1
                    ToolStripButtonSave.Enabled = True
                    MenuFileSave.Enabled = True
                    MenuControlSave.Enabled = True

                End If
                RestoreLinePos()
                SendMessage(sci, SCI_ENDUNDOACTION, 0, 0)
            Next
            OccurrencesNo = 0

            ReplaceStore = ""
            ' Switching back to the remembered pointer leaves the editor on the document it showed
            ' before the command.
            SendMessage(sci, SCI_SETDOCPOINTER, 0, CurrentPageID)
            ReplaceStore = ""
            If Selected = 1 Then
                MsgBox(Occurrences.ToString & (" Occurrences were replaced"), MsgBoxStyle.Information, "Replace all in selected documents only.")
            Else
                MsgBox(Occurrences.ToString & (" Occurrences were replaced"), MsgBoxStyle.Information, "Replace all in all open documents.")
            End If
            Me.Focus()
            SetFocus(sci)

            SaveAllStatus()
            Find.DisableButtons(0)

        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [17]")
        Finally
            BreakNotify = False
        End Try
    End Sub
    '''  END: Replace All End ''

    '''BEGIN: Draw Boxes ''
    Sub Border(ByVal CLS As Integer)

        Try
            ' Grey outer and inner lines around a near-background middle line make up the frame.
            ' Each rectangle below is inset one pixel and two pixels smaller than the one before
            ' it.
            Dim newpen As New Pen(Color.FromArgb(160, 160, 160), 1)
            Dim newpen2 As New Pen(Color.FromArgb(242, 242, 242), 1)
            Dim newpen3 As New Pen(Color.FromArgb(160, 160, 160), 1)

            ' With the macro panel visible, the editor starts to its right. For a form 800 wide
            ' and a panel 150 wide, the editor sits at x 162 with width 614 plus FullScreenWidth.
            ' With the panel hidden it sits at x 8 with width 768. Heights use the same 146-pixel
            ' allowance in both cases.
            Dim S As Integer = PanelMacro.Width
            If PanelMacro.Visible = True Then
                SetWindowPos(sci, 0, S + 12, 83, Me.Width - (S + 36) + FullScreenWidth, Me.Height - 146 + FullScreenHeight, 0)

                PanelMacro.Left = 8
                PanelMacro.Top = 83
                PanelMacro.Height = Me.Height - 146 + FullScreenHeight
                ' The macro list and the split container are sized from the panel height, so both
                ' follow it.
                Macro.Height = PanelMacro.Height - 25
                SplitContainer1.Height = PanelMacro.Height - 33
            Else
                SetWindowPos(sci, 0, 8, 83, Me.Width - 32 + FullScreenWidth, Me.Height - 146 + FullScreenHeight, 0)
                PanelMacro.Visible = False


            End If

            PictureBox1.Width = Me.Width
            Panel1.Top = 57
            Panel1.Left = 3
            Panel1.Width = Me.Width - 24
            Panel1.Height = 23
            TabControl1.Top = 0
            TabControl1.Left = 0
            TabControl1.Width = Panel1.Width
            TabControl1.Height = Panel1.Height
            ' CLS = 1 wipes the form to the background colour first, removing frame lines drawn at
            ' the old size.
            If CLS = 1 Then
                Me.CreateGraphics.Clear(Color.FromArgb(242, 242, 242))

            End If

            'Main Editor Box
            Me.CreateGraphics.DrawRectangle(newpen, 5, 80, Me.Width - 27 + FullScreenWidth, Me.Height - 141 + FullScreenHeight)
            Me.CreateGraphics.DrawRectangle(newpen2, 6, 81, Me.Width - 29 + FullScreenWidth, Me.Height - 143 + FullScreenHeight)
            Me.CreateGraphics.DrawRectangle(newpen3, 7, 82, Me.Width - 31 + FullScreenWidth, Me.Height - 145 + FullScreenHeight)

            If PanelMacro.Visible = True Then


                ' A thin divider is drawn between the macro panel and the editor.
                Me.CreateGraphics.DrawRectangle(newpen, S + 9, 82, 2, Me.Height - 145 + FullScreenHeight)
                Me.CreateGraphics.DrawLine(newpen2, S + 10, 81, S + 10, Me.Height - 63 + FullScreenHeight)
            End If

        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [25]")

        End Try
    End Sub
    '''END: Draw Boxes ''

    '''  BEGIN: Enable/disable undo,redo,paste ''
    Sub Can()
        Dim CanUndo As Boolean
        Dim CanRedo As Boolean
        Dim CanPaste As Boolean

        ' Each capability query sets the enabled state of its menu item and its toolbar button
        ' together, so the pair always agrees.
        CanUndo = SendMessage(sci, SCI_CANUNDO, 0, 0)
        If CanUndo = True Then
            UndoToolStripMenuItem.Enabled = True
            ToolStripButtonUndo.Enabled = True
        Else
            UndoToolStripMenuItem.Enabled = False
            ToolStripButtonUndo.Enabled = False
        End If

        CanRedo = SendMessage(sci, SCI_CANREDO, 0, 0)
        If CanRedo = True Then
            RedoToolStripMenuItem.Enabled = True
            ToolStripButtonRedo.Enabled = True
        Else
            RedoToolStripMenuItem.Enabled = False
            ToolStripButtonRedo.Enabled = False
        End If

        CanPaste = SendMessage(sci, SCI_CANPASTE, 0, 0)
        If CanPaste = True Then
            PasteToolStripMenuItem.Enabled = True
            ToolStripButtonPaste.Enabled = True
        Else
            PasteToolStripMenuItem.Enabled = False
            ToolStripButtonPaste.Enabled = False
        End If

    End Sub
    ''  END: Enable/disable undo, redo, paste ''

End Class
End Namespace
