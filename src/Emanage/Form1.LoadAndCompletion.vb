' Sets up the editor window at startup and handles its display toggles, title and status bar
' updates, call tips and completion popups. Form1_Load creates a native Scintilla child window,
' configures its folding markers, loads any command-line files into the first tab, and then
' enables the file stamp timer and reads saved preferences from the registry. Every editor call
' goes through the handle sci, so SetProperty and all SendMessage calls only work after
' CreateWindowEx has run. CallTips and Autocompletion scan ApiListBox entries of the form
' "name|value": a value containing "^" lists tag attributes, one containing "_" lists attribute
' values, and any other value is shown as a call tip. Option Compare Text makes the = comparisons
' on encodings and tag names case-insensitive.
Option Compare Text
Imports System.Text
Imports System.IO
Namespace Emanage
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Code for testing "


    ''' <summary>
    ''' Order matters here: the first tab must exist before SetFormTitle reads SelectedTab, and the
    ''' Scintilla window must exist before any folding property or marker is sent to it.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ExpTree1.StartUpDirectory = ExpTreeLib.ExpTree.StartDir.MyComputer
        ListView1.Sort()
        ListView1.View = View.Details
        ListView1.Columns.Add("File", 250, HorizontalAlignment.Left)
        ' The stamp timer stays off until the startup tabs and files are in place, and is turned
        ' back on after the command-line loop.
        TimerFileStamp.Enabled = False
        Me.AllowDrop = True
        Me.KeyPreview = True

        'File new
        TabControl1.TabPages.Add("New 1")
        TabControl1.TabPages(0).BackColor = Color.White
        TabControl1.TabStop = False
        ' Records the untitled tab with the default encoding, so SetFormTitle has an encoding to
        ' look up straight away.
        SaveStamp(vbNullString, "UTF-8 without BOM", -1)
        SetFormTitle()

        'Create the Scintilla editor
        LoadLibrary("SciLexer.dll")
        ' LoadLibrary must come first, because loading SciLexer.dll is what registers the
        ' "Scintilla" window class. The window is a child of the form, sized from the form's
        ' current size minus fixed margins.
        sci = CreateWindowEx(0, "Scintilla", "sciMain", WS_CHILD_VISIBLE_TABSTOP, 8, 83, Me.Width - 33, Me.Height - 145, Me.Handle, 0, New IntPtr(0), Nothing)
        SendMessage(sci, Constant.SCI_SETSCROLLWIDTH, 800, 0)

        'Folding
        SetProperty("fold", "1")
        SetProperty("fold.compact", "0")
        SetProperty("fold.html", "1")
        SetProperty("fold.comment", "1")
        SetProperty("fold.preprocessor", "1")
        ' Marker numbers 25 to 31 are Scintilla's fold-margin markers, and the second argument
        ' picks the symbol drawn for each one.
        SendMessage(sci, Constant.SCI_MARKERDEFINE, 30, 12)
        SendMessage(sci, Constant.SCI_MARKERDEFINE, 31, 14)
        SendMessage(sci, Constant.SCI_MARKERDEFINE, 25, 13)
        SendMessage(sci, Constant.SCI_MARKERDEFINE, 26, 15)
        SendMessage(sci, Constant.SCI_MARKERDEFINE, 27, 11)
        SendMessage(sci, Constant.SCI_MARKERDEFINE, 29, 9)
        SendMessage(sci, Constant.SCI_MARKERDEFINE, 28, 10)
        ' Marker 25 was already defined above, and this later call is the definition that takes
        ' effect.
        SendMessage(sci, Constant.SCI_MARKERDEFINE, 25, 12)
        ' Every fold marker gets a white foreground and a gray background, so the fold margin
        ' looks the same throughout.
        SendMessage(sci, Constant.SCI_MARKERSETFORE, 30, RGB(255, 255, 255))
        SendMessage(sci, Constant.SCI_MARKERSETBACK, 30, RGB(160, 160, 160))
        SendMessage(sci, Constant.SCI_MARKERSETFORE, 31, RGB(255, 255, 255))
        SendMessage(sci, Constant.SCI_MARKERSETBACK, 31, RGB(160, 160, 160))
        SendMessage(sci, Constant.SCI_MARKERSETBACK, 27, RGB(160, 160, 160))
        SendMessage(sci, Constant.SCI_MARKERSETBACK, 29, RGB(160, 160, 160))
        SendMessage(sci, Constant.SCI_MARKERSETBACK, 28, RGB(160, 160, 160))
        SendMessage(sci, Constant.SCI_MARKERSETFORE, 31, RGB(255, 255, 255))
        SendMessage(sci, Constant.SCI_MARKERSETFORE, 27, RGB(255, 255, 255))
        SendMessage(sci, Constant.SCI_MARKERSETFORE, 29, RGB(255, 255, 255))
        SendMessage(sci, Constant.SCI_MARKERSETFORE, 28, RGB(255, 255, 255))
        SendMessage(sci, Constant.SCI_MARKERSETBACK, 26, RGB(160, 160, 160))
        SendMessage(sci, Constant.SCI_MARKERSETFORE, 26, RGB(255, 255, 255))
        SendMessage(sci, Constant.SCI_MARKERSETBACK, 25, RGB(160, 160, 160))
        SendMessage(sci, Constant.SCI_MARKERSETFORE, 25, RGB(255, 255, 255))

        ' The current document pointer is kept and stored as the first tab's Name, which links
        ' that tab to its Scintilla document.
        Pointer = SendMessage(sci, Constant.SCI_GETDOCPOINTER, 0, 0)
        ' Completion lists match the typed prefix regardless of letter case.
        SendMessage(sci, Constant.SCI_AUTOCSETIGNORECASE, 1, 0)

        ' Returns Nothing when the key or value is absent.
        EditorFontName = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Emanage++", "EditorFontName", Nothing)

        AutocompletionApi()
        Highlight("", "")
        TabControl1.TabPages(0).Text = "New 1"
        TabControl1.TabPages(0).Name = Pointer
        TabControl1.TabPages(0).ImageIndex = 0

        Border(1)
        RestoreFileHistory()

        ' Only for the first argument, and only when the single tab is still untitled (it has no
        ' path in ToolTipText), is the file loaded straight into that tab. FileOpen is then called
        ' for every argument, including that first one.
        For i As Integer = 0 To My.Application.CommandLineArgs.Count - 1
            If i = 0 And TabControl1.TabPages.Count = 1 And TabControl1.TabPages(0).ToolTipText = "" Then
                RemoveStamp("New 1")
                Dim FileDir As New FileInfo(My.Application.CommandLineArgs(0).ToString)
                TabControl1.TabPages(0).Text = FileDir.Name
                TabControl1.TabPages(0).ToolTipText = My.Application.CommandLineArgs(0).ToString
                Dim Encoding As String = DetectFileEncoding(My.Application.CommandLineArgs(0).ToString)
                FileString = FileOpenEncoding(My.Application.CommandLineArgs(0).ToString, Encoding)
                SendMessageString(sci, Constant.SCI_SETTEXT, 0, FileString)
                ' Marks the loaded text as unmodified and clears undo, so undo cannot go back to
                ' the empty document.
                SendMessage(sci, SCI_SETSAVEPOINT, 0, 0)
                SendMessage(sci, SCI_EMPTYUNDOBUFFER, 0, 0)

                ' Replaces the "New 1" stamp that was removed above with one for the real path and
                ' the encoding that was detected.
                SaveStamp(My.Application.CommandLineArgs(0).ToString, Encoding, -1)
                SetFormTitle()
            End If
            FileOpen(My.Application.CommandLineArgs(i).ToString)
        Next
        TimerFileStamp.Enabled = True
        SaveFavoritesDirs(Nothing)
        SaveRecentFiles(Nothing)
        SaveFtpSites(Nothing, "")
        SaveFindWhat(Nothing)
        SaveReplaceWith(Nothing)


        'AutoCompletion
        Dim AutoCompletionValue As String
        AutoCompletionValue = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Emanage++", "AutoCompletion", Nothing)
        ' A stored value of 1 checks the option, and any other stored value unchecks it.
        If AutoCompletionValue = 1 Then
            Preferences.EnableAutoCompletion.Checked = True
        Else
            Preferences.EnableAutoCompletion.Checked = False
        End If

        'Auto Completion with after
        Dim AutoCompleteSizeChar As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Emanage++", "AutoCompletionFromChar", Nothing)
        ' A missing value comes back as Nothing, which VB treats as equal to "", so the field
        ' falls back to 0.
        If AutoCompleteSizeChar = "" Then
            AutoCompleteSizeChar = 0
        End If
        Preferences.AutoCompletionFromChar.Text = AutoCompleteSizeChar

    End Sub

    ''' <summary>
    ''' Margin 0 shows the line numbers. A width of 0 hides it and 34 pixels shows it. The menu
    ''' check mark is the only record of which state is current.
    ''' </summary>
    Private Sub LineNuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineNuToolStripMenuItem.Click
        Try
            If LineNuToolStripMenuItem.Checked = True Then
                SendMessage(sci, Constant.SCI_SETMARGINWIDTHN, 0, 0)
                LineNuToolStripMenuItem.Checked = False
            Else
                SendMessage(sci, Constant.SCI_SETMARGINWIDTHN, 0, 34)
                LineNuToolStripMenuItem.Checked = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [50]")
        End Try
    End Sub

    ''' <summary>
    ''' A value of 0 hides whitespace and 1 always shows spaces and tabs. The check mark tracks the
    ''' state.
    ''' </summary>
    Private Sub WhiteSpacesAndTabsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WhiteSpacesAndTabsToolStripMenuItem.Click
        Try
            If WhiteSpacesAndTabsToolStripMenuItem.Checked = True Then
                SendMessage(sci, Constant.SCI_SETVIEWWS, 0, 0)
                WhiteSpacesAndTabsToolStripMenuItem.Checked = False
            Else
                SendMessage(sci, Constant.SCI_SETVIEWWS, 1, 0)
                WhiteSpacesAndTabsToolStripMenuItem.Checked = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [52]")
        End Try

    End Sub

    ''' <summary>
    ''' Switches indentation guides between 0 (off) and 1 (on), keeping the check mark in step.
    ''' </summary>
    Private Sub ShowIndentGuideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowIndentGuideToolStripMenuItem.Click
        Try
            If ShowIndentGuideToolStripMenuItem.Checked = True Then
                SendMessage(sci, Constant.SCI_SETINDENTATIONGUIDES, 0, 0)
                ShowIndentGuideToolStripMenuItem.Checked = False
            Else
                SendMessage(sci, Constant.SCI_SETINDENTATIONGUIDES, 1, 0)
                ShowIndentGuideToolStripMenuItem.Checked = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [53]")
        End Try

    End Sub
#End Region


    Private Sub DuplicateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DuplicateToolStripMenuItem.Click

    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        FileNew()
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem1.Click
        FileOpen("")
    End Sub

    Private Sub ReloadToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReloadToolStripMenuItem1.Click
        FileReload()
    End Sub


    ''' <summary>
    ''' Scintilla reads C strings, so the result always ends in exactly one added NUL. For example,
    ''' Nothing or "" becomes a lone NUL, "fold" becomes "fold" plus a NUL, and a string that
    ''' already ends in NUL is returned unchanged.
    ''' </summary>
    Private Shared Function ZeroTerminated(ByVal param As String) As String
        If String.IsNullOrEmpty(param) Then
            Return "" & vbNullChar
        ElseIf Not param.EndsWith("" & vbNullChar) Then
            Return param & vbNullChar
        Else
            Return param
        End If
    End Function
    ''' <summary>
    ''' The title shows the full path when the tab has one, and otherwise the tab caption. The
    ''' encoding is looked up under the same key.
    ''' </summary>
    Public Sub SetFormTitle()
        Dim Encoding As String
        If Not TabControl1.SelectedTab.ToolTipText = "" Then
            Text = TabControl1.SelectedTab.ToolTipText
        Else
            Text = TabControl1.SelectedTab.Text
        End If

        If TabControl1.SelectedTab.ToolTipText = "" Then
            Encoding = GetFileEncoding(TabControl1.SelectedTab.Text)
        Else
            Encoding = GetFileEncoding(TabControl1.SelectedTab.ToolTipText)
        End If

        ' All encoding items are reset to text only, and then just the matching item gets its
        ' image. If no name matches, EncodingLabel keeps its previous text.
        ANSIToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        UTF8ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        UTF8WithoutBOMToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        UCSBIGToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        UCSLittleToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text

        If Encoding = "ANSI" Then
            ANSIToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
            EncodingLabel.Text = "ANSI"
        End If

        If Encoding = "UTF-8" Then
            UTF8ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
            EncodingLabel.Text = "UTF-8"
        End If

        If Encoding = "UTF-8 without BOM" Then
            UTF8WithoutBOMToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
            EncodingLabel.Text = "UTF-8 without BOM"
        End If

        If Encoding = "UCS-2 Big Endian" Then
            UCSBIGToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
            EncodingLabel.Text = "UCS-2 Big Endian"
        End If
        If Encoding = "UCS-2 Little Endian" Then
            UCSLittleToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
            EncodingLabel.Text = "UCS-2 Little Endian"
        End If

        ' The extension is lowercased first, so "Index.HTML" is still reported as HTML. The check
        ' uses the tab caption, not the path.
        If TabControl1.SelectedTab.Text.ToLower.EndsWith(".php") Then
            ToolStripStatusLabelLanguage.Text = "PHP Hypertext Preprocessor file"
        Else
            If TabControl1.SelectedTab.Text.ToLower.EndsWith(".htm") Or TabControl1.SelectedTab.Text.ToLower.EndsWith(".html") Then
                ToolStripStatusLabelLanguage.Text = "Hyper Text Markup Language file"
            Else
                ToolStripStatusLabelLanguage.Text = "Normal text file"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both strings are turned into NUL-terminated UTF-8 byte arrays and passed to Scintilla by
    ''' address. If an exception occurs, a message is shown and the function returns the default
    ''' value of 0.
    ''' </summary>
    Private Function SetProperty(ByVal wParam As String, ByVal lParam As String) As Integer

        Try
            Dim k As Byte() = Encoding.UTF8.GetBytes(ZeroTerminated(wParam))
            Dim v As Byte() = Encoding.UTF8.GetBytes(ZeroTerminated(lParam))
            Return SendMessage(sci, Constant.SCI_SETPROPERTY, VarPtr(k), VarPtr(v))
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [53]")
        End Try

    End Function

    ''' <summary>
    ''' Looks up the word returned by GetCurrentTips and shows the first matching entry's value as a
    ''' tip at the caret. Entries whose value contains "_" or "^" belong to the completion lists and
    ''' are skipped.
    ''' </summary>
    Sub CallTips()

        Try
            Dim CurrentTips As String = GetCurrentTips()
            For IndexTips = 0 To ApiListBox.Items.Count - 1
                Dim ApiTips As String = ApiListBox.Items(IndexTips)
                If ApiTips.Contains("|") Then
                    Dim ApiArrayTips As String() = Split(ApiTips, "|")
                    If ApiArrayTips(0) = CurrentTips Then
                        If Not ApiArrayTips(1).Contains("_") And Not ApiArrayTips(1).Contains("^") Then
                            Dim pos As Integer = SendMessage(sci, Constant.SCI_GETCURRENTPOS, 0, Nothing)
                            SendMessageString(sci, Constant.SCI_CALLTIPSHOW, pos, ApiArrayTips(1))
                            ' The colors are set each time a tip is shown, right after
                            ' SCI_CALLTIPSHOW.
                            SendMessage(sci, Constant.SCI_CALLTIPSETBACK, RGB(255, 255, 225), Nothing)
                            SendMessage(sci, Constant.SCI_CALLTIPSETFORE, RGB(128, 164, 0), Nothing)
                            Exit For
                        End If
                    End If
                End If
            Next
        Catch EX As Exception
            MsgBox(EX.Message.ToString & " [22]")
        End Try

    End Sub
    ''' <summary>
    ''' SCI_GETTEXTLENGTH counts bytes, so a multi-byte UTF-8 character adds more than one.
    ''' Scintilla counts columns from 0 and expands tabs, so a caret at the start of a line shows
    ''' column 1.
    ''' </summary>
    Sub Chars()

        Try
            Dim CharsNu As Integer = SendMessage(sci, Constant.SCI_GETTEXTLENGTH, 0, 0)
            CharsNoLabel.Text = CharsNu

            Dim Cols As Integer
            Dim CurrentCursorPos As Integer = SendMessage(sci, Constant.SCI_GETCURRENTPOS, Nothing, Nothing)
            Cols = SendMessage(sci, Constant.SCI_GETCOLUMN, CurrentCursorPos, Nothing) + 1

            ColLabel.Text = Cols


        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [23]")
        End Try

    End Sub
    Sub Lines()

        Try
            Dim CurrentLine As Integer
            Dim CurrentDocumentLine As Integer = SendMessage(sci, Constant.SCI_GETCURRENTPOS, Nothing, Nothing)
            ' Scintilla counts lines from 0, so the first line is shown as 1.
            CurrentLine = SendMessage(sci, Constant.SCI_LINEFROMPOSITION, CurrentDocumentLine, Nothing) + 1
            LineLabel.Text = CurrentLine
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [1]")
        End Try

    End Sub


    ''' <summary>
    ''' Tries each kind of popup in turn: tag attributes, then attribute values, then API words,
    ''' then the custom list, and stops at the first one shown. BreakNotify and BreakAutocompletion
    ''' stay True while this runs and are reset to False on every exit path, including the error
    ''' path.
    ''' </summary>
    Sub Autocompletion()
        Try
            BreakNotify = True
            BreakAutocompletion = True
            ' Each stage sets the separator its list string uses before showing it: 94 is "^", 95
            ' is "_" and 124 is "|".
            SendMessage(sci, Constant.SCI_AUTOCSETSEPARATOR, 94, 0)
            Dim TagString As String = GetCurrentTag()

            For TagIndex = 0 To ApiListBox.Items.Count - 1
                Dim Tag As String = ApiListBox.Items(TagIndex)
                If Tag.Contains("|") Then
                    Dim TagArray As String() = Split(Tag, "|")
                    ' The attribute list is offered only when GetOneCharacter returns a space, as
                    ' after "<td ".
                    If TagArray(0) = TagString And TagArray(1).Contains("^") Then
                        If GetOneCharacter() = " " Then
                            Dim AttributeSplit As String() = Split(TagArray(1), "^")
                            ' Sorting gives an alphabetical list. For example, "^width^bgcolor"
                            ' splits into "", "width" and "bgcolor", and sorts as "", "bgcolor",
                            ' "width". The empty part is always dropped, because every string
                            ' contains "".
                            Array.Sort(AttributeSplit)
                            'Body As String = "^bgcolor^width^..."

                            Dim OneAttribute As String
                            Dim FinalAttributeString As String
                            For Each OneAttribute In AttributeSplit
                                If FinalAttributeString = "" Then
                                    ' This is a case-sensitive substring test on the current tag's
                                    ' code. If the tag already has "bgcolor", a plain "color"
                                    ' attribute would also be dropped, because "bgcolor" contains
                                    ' "color".
                                    If Not GetCurrentHTMLCode.Contains(OneAttribute) Then
                                        FinalAttributeString = OneAttribute
                                    End If
                                Else
                                    If Not GetCurrentHTMLCode.Contains(OneAttribute) Then
                                        FinalAttributeString = FinalAttributeString & "^" & OneAttribute
                                    End If
                                End If
                            Next
                            ' If every attribute is already present, nothing is shown and the
                            ' method goes on to the value and word stages.
                            If Not FinalAttributeString = "" Then
                                SendMessageString(sci, Constant.SCI_AUTOCSHOW, Nothing, FinalAttributeString)
                                BreakNotify = False
                                BreakAutocompletion = False
                                Exit Sub
                            End If
                            Exit For
                        End If
                    End If
                End If
            Next


            ' Value lists are offered right after "=" or ":". The entry's name must equal the
            ' current attribute.
            If GetOneCharacter() = "=" Or GetOneCharacter() = ":" Then
                SendMessage(sci, Constant.SCI_AUTOCSETSEPARATOR, 95, 0)
                Dim AttributeString As String = GetCurrentAttribute()

                For AttributeIndex = 0 To ApiListBox.Items.Count - 1
                    Dim Attribute As String = ApiListBox.Items(AttributeIndex)
                    If Attribute.Contains("|") Then
                        Dim AttributeArray As String() = Split(Attribute, "|")
                        If AttributeArray(0) = AttributeString And AttributeArray(1).Contains("_") And AttributeArray(0).Contains(AttributeString) Then
                            SendMessageString(sci, Constant.SCI_AUTOCSHOW, Nothing, AttributeArray(1))
                            BreakNotify = False
                            BreakAutocompletion = False
                            Exit Sub
                        End If
                    End If
                Next
            End If
            ' SCI_AUTOCACTIVE returns 0 when no list is open, so an open list is never replaced.
            If SendMessage(sci, Constant.SCI_AUTOCACTIVE, Nothing, Nothing) = 0 Then

                SendMessage(sci, Constant.SCI_AUTOCSETSEPARATOR, 124, 0)
                Dim ApiLength As Integer = GetCurrentWord.length
                If ApiLength >= 1 Then

                    'Check for API
                    If GetOneCharacter() <> " " And AutoCompleteApiList.Contains(GetCurrentWord()) Then
                        ' Passing the word length as lenEntered lets Scintilla replace the typed
                        ' prefix when a list item is chosen.
                        SendMessageString(sci, Constant.SCI_AUTOCSHOW, ApiLength, AutoCompleteApiList)
                        BreakNotify = False
                        BreakAutocompletion = False
                        Exit Sub
                    End If
                End If
            End If

            If Not AutoCompleteCustomList = "" Then
                If SendMessage(sci, Constant.SCI_AUTOCACTIVE, Nothing, Nothing) = 0 Then
                    SendMessage(sci, Constant.SCI_AUTOCSETSEPARATOR, 124, 0)
                    ' R is the word length plus one, so at least two typed characters are needed.
                    ' For example, "ab" gives R = 3 and passes, while "a" gives 2 and does not.
                    Dim R As Integer = GetCurrentWord().length + 1
                    If R >= 3 Then
                        If GetOneCharacter() <> " " And AutoCompleteCustomList.Contains(GetCurrentWord()) Then
                            SendMessageString(sci, Constant.SCI_AUTOCSHOW, R, AutoCompleteCustomList)
                            BreakNotify = False
                            BreakAutocompletion = False
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Normal exit with no popup shown clears both flags.
            BreakNotify = False
            BreakAutocompletion = False
        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [24]")
            BreakNotify = False
            BreakAutocompletion = False
        End Try

    End Sub

End Class
End Namespace
