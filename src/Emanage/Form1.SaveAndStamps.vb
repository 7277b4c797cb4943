' Writes the text of the editor's tabs to disk in the encoding each tab is recorded with, and
' keeps SaveFileStamp, a list of "name|last write time|encoding" entries maintained by SaveStamp
' and RemoveStamp. Each tab holds its file path in ToolTipText (empty while unsaved), its caption
' in Text, its Scintilla document pointer in Name, and ImageIndex 1 while it has unsaved changes.
' The save routines read the text with GetText, get an encoding from GetFileEncoding and write
' through FileSaveEncoding; FileSave, FileSaveAll and FileSaveAs change the tab, stamp it and set
' the save point only after a True result. The rest opens a web page into a new tab, reloads a
' file, and records caret and scroll positions in fields or the registry. Option Compare Text
' makes string comparisons with = and <> case-insensitive, so encoding names and captions match in
' any case.
Option Compare Text

Imports System.IO
Imports System.Runtime.InteropServices

Namespace Emanage
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Caret line, first visible line and caret column, filled by SaveLinePos and read back by
    ''' RestoreLinePos; call SaveLinePos first or the restore uses zeros.
    ''' </summary>
    Dim CurrentLinePos As Integer
    Dim CurrentTopLinePos As Integer
    Dim CurrentColumnPos As Integer

    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripSaveAll As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Downloads the page into memory first and only then adds a tab, so a network failure leaves
    ''' the tabs unchanged.
    ''' </summary>
    Public Sub FileOpenWebPage(ByVal Url As String)

        Try
            If Url.StartsWith("http://") = False And Url.StartsWith("https://") = False Then
                Url = "http://" & Url
            End If

            Dim objStreamReader As StreamReader
            Dim req As System.Net.WebRequest
            Dim response As System.Net.WebResponse
            req = System.Net.WebRequest.Create(Url)
            response = req.GetResponse()
            ' With no encoding given, the reader decodes UTF-8 and honours a byte order mark if
            ' the body has one.
            objStreamReader = New StreamReader(response.GetResponseStream())
            Dim Body As String = objStreamReader.ReadToEnd()
            objStreamReader.Close()
            response.Close()

            ' The temporary caption "New" lets the loop below find the tab just added; TabIndex is
            ' its position, the last one.
            TabControl1.TabPages.Add("New")
            Dim TabIndex As Integer = TabControl1.TabPages.Count - 1
            ' TabControl1No numbers the new tabs.
            TabControl1No = TabControl1No + 1

            For Each myTabPages As TabPage In TabControl1.TabPages

                If myTabPages.Text = "New" Then
                    Dim str As String = Url.Replace("http://", "")
                    str = str.Replace("/", "-")

                    TabControl1.TabPages(TabIndex).Text = str

                    TabControl1.SelectTab(TabIndex)

                    ' The page is sized to the form's full width and height.
                    myTabPages.Width = Width
                    myTabPages.Height = Height
                    ' The document being shown gets an extra reference so switching away from it
                    ' below does not free it while its own tab still holds it.
                    Pointer = SendMessage(Constant.sci, Constant.SCI_GETDOCPOINTER, 0, 0)
                    SendMessage(Constant.sci, Constant.SCI_ADDREFDOCUMENT, 0, Pointer)
                    Pointer = SendMessage(Constant.sci, Constant.SCI_CREATEDOCUMENT, 0, 0)
                    ' A new empty document becomes this tab's; its pointer is kept in the tab's
                    ' Name, which FileSaveAll converts back to select the document.
                    myTabPages.Name = Pointer
                    TabControl1.TabPages(TabIndex).Name = Pointer
                    SendMessage(Constant.sci, Constant.SCI_SETDOCPOINTER, 0, Pointer)

                    ' The downloaded body replaces the new document's empty text.
                    SendMessageString(Constant.sci, Constant.SCI_SETTEXT, 0, Body)
                    ' Stamped as a new tab is, so Save finds the encoding to write the page in.
                    SaveStamp(Nothing, "UTF-8 without BOM", -1)
                    SetFormTitle()
                End If
            Next

            UpdateCheckedDocuments()

        Catch ex As Exception
            MsgBox("Can not access web page")
        End Try


    End Sub

    ''' <summary>
    ''' Reads the whole file into the shared FileString and returns it. An encoding name matching
    ''' none of the five branches leaves FileString as it was and returns that older text.
    ''' </summary>
    Public Function FileOpenEncoding(ByVal FileName As String, ByVal FileEncoding As String)

        If FileEncoding = "ANSI" Then
            ' Encoding.GetEncoding(0) is the system's default ANSI code page.
            Dim ObjStreamReader As StreamReader = New StreamReader(FileName, System.Text.Encoding.GetEncoding(0))
            FileString = ObjStreamReader.ReadToEnd()
            ObjStreamReader.Close()
        End If

        If FileEncoding = "UTF-8" Then
            ' Both UTF-8 names read the same way: the reader defaults to UTF-8 and skips a byte
            ' order mark if present.
            Dim ObjStreamReader As StreamReader = New StreamReader(FileName)
            FileString = ObjStreamReader.ReadToEnd()
            ObjStreamReader.Close()
        End If

        If FileEncoding = "UTF-8 without BOM" Then
            Dim ObjStreamReader As StreamReader = New StreamReader(FileName)
            FileString = ObjStreamReader.ReadToEnd()
            ObjStreamReader.Close()
        End If

        If FileEncoding = "UCS-2 Big Endian" Then
            ' The reader still checks for a byte order mark, and a mark that names another
            ' encoding takes precedence over the one given here.
            Dim ObjStreamReader As StreamReader = New StreamReader(FileName, System.Text.Encoding.BigEndianUnicode)
            FileString = ObjStreamReader.ReadToEnd()
            ObjStreamReader.Close()
        End If

        If FileEncoding = "UCS-2 Little Endian" Then
            Dim ObjStreamReader As StreamReader = New StreamReader(FileName, System.Text.Encoding.Unicode)
            FileString = ObjStreamReader.ReadToEnd()
            ObjStreamReader.Close()
        End If

        FileOpenEncoding = FileString

    End Function

    ''' <summary>
    ''' Saves the selected tab. An untitled tab is sent through the save dialog and becomes titled;
    ''' a titled tab is written over its own path.
    ''' </summary>
    Public Sub FileSave()

        Try
            BreakNotify = True
            ' The text is taken before any dialog opens, from the document currently shown in the
            ' editor.
            FileString = GetText()

            If TabControl1.SelectedTab.ToolTipText = "" Then

                SaveFileDialog1.FileName = TabControl1.SelectedTab.Text
                SaveFileDialog1.Title = "Please Select a File"
                SaveFileDialog1.Filter = "PHP files (*.php)|*.php|All files|*.*"
                Dim r As Integer
                r = SaveFileDialog1.ShowDialog()

                ' Any result but OK cancels the save.
                If r = DialogResult.OK Then

                    TimerFileStamp.Enabled = False
                    ' An unsaved tab has no path yet, so its encoding is looked up by caption. A
                    ' missing encoding shows a message and writes nothing. A tab whose file was not
                    ' written keeps its caption and its unsaved mark.
                    Dim FileEncoding As String = GetFileEncoding(TabControl1.SelectedTab.Text)
                    If FileEncoding = "" Then
                        MsgBox("Can get file format.")
                    End If

                    If Not FileSaveEncoding(SaveFileDialog1.FileName, FileString, FileEncoding) Then
                        TimerFileStamp.Enabled = True
                        Exit Sub
                    End If

                    ' FileInfo only splits the path; Name gives the caption, e.g.
                    ' "C:\web\index.php" gives "index.php".
                    Dim NameSplit As New FileInfo(SaveFileDialog1.FileName)
                    TabControl1.SelectedTab.ToolTipText = SaveFileDialog1.FileName
                    TabControl1.SelectedTab.Text = NameSplit.Name
                    SaveStamp(SaveFileDialog1.FileName, FileEncoding)
                    TimerFileStamp.Enabled = True

                    ' The save point makes Scintilla treat the text as unmodified, and emptying
                    ' the undo buffer stops undo from stepping back past the save.
                    SendMessage(Constant.sci, Constant.SCI_SETSAVEPOINT, 0, 0)
                    SendMessage(Constant.sci, Constant.SCI_EMPTYUNDOBUFFER, 0, 0)
                    SetFormTitle()
                    UpdateCheckedDocuments()

                Else
                    ' Lets callers that read SaveDone tell a cancelled dialog from a completed
                    ' write.
                    SaveDone = 0
                End If

            Else
                ' A titled tab is written in place with the encoding looked up by its full path.
                TimerFileStamp.Enabled = False
                Dim FileEncoding As String = GetFileEncoding(TabControl1.SelectedTab.ToolTipText)
                If FileEncoding = "" Then
                    MsgBox("Can get file format.")
                End If

                If Not FileSaveEncoding(TabControl1.SelectedTab.ToolTipText, FileString, FileEncoding) Then
                    TimerFileStamp.Enabled = True
                    Exit Sub
                End If
                SaveStamp(TabControl1.SelectedTab.ToolTipText, FileEncoding)
                TimerFileStamp.Enabled = True

                SendMessage(Constant.sci, Constant.SCI_SETSAVEPOINT, 0, 0)
                SendMessage(Constant.sci, Constant.SCI_EMPTYUNDOBUFFER, 0, 0)
                SetFormTitle()
                UpdateCheckedDocuments()

            End If

        Catch ex As Exception
            ' Reached by failures outside FileSaveEncoding, which shows and absorbs its own write
            ' errors.
            MessageBox.Show("Please check whether if this file is opened in another program", "Save Failed", MessageBoxButtons.OK)
        Finally
            ' Runs on every exit, including the early Exit Sub after a failed write, so
            ' BreakNotify is never left True.
            BreakNotify = False
        End Try


    End Sub

    ''' <summary>
    ''' Writes FileString to FileName in one of five named encodings, overwriting any existing file.
    ''' Returns True only when a branch ran; an empty or unknown encoding name writes nothing and
    ''' returns False.
    ''' </summary>
    Public Function FileSaveEncoding(ByVal FileName As String, ByVal FileString As String, ByVal FileEncoding As String) As Boolean

        Try
            ' The result and SaveDone stay False and 0 until one of the branches below has written
            ' the file.
            FileSaveEncoding = False
            SaveDone = 0

            ' Blank text is not written when message 2182 returns non-zero, and the result stays
            ' False. Trim strips spaces, not tabs or line breaks. Nothing makes an empty file.
            If FileString IsNot Nothing And Trim(FileString) = "" And SendMessage(Constant.sci, 2182, 0, 0) <> 0 Then
                Exit Function
            End If

            ' Set while writing and cleared at the end; callers that need it afterwards set it
            ' again.
            BreakNotify = True

            If FileEncoding = "ANSI" Then
                ' Characters missing from the ANSI code page are replaced when written. The bytes are
                ' written alone: a StreamWriter would put a byte order mark before them where the
                ' code page is UTF-8.
                File.WriteAllBytes(FileName, System.Text.Encoding.GetEncoding(0).GetBytes(FileString))
                FileSaveEncoding = True
                ' SaveDone = 1 records that a write completed. FileSave also sets it to 0 when its
                ' dialog is cancelled.
                SaveDone = 1
            End If

            If FileEncoding = "UTF-8" Then
                ' Encoding.UTF8 makes the writer put a UTF-8 byte order mark at the start of the
                ' file.
                Dim objStreamWriter As StreamWriter = New StreamWriter(FileName, False, System.Text.Encoding.UTF8)
                objStreamWriter.Write(FileString)
                objStreamWriter.Close()
                FileSaveEncoding = True
                SaveDone = 1
            End If

            If FileEncoding = "UTF-8 without BOM" Then
                ' A StreamWriter given only a path writes UTF-8 with no byte order mark and
                ' replaces the file's contents.
                Dim objStreamWriter As StreamWriter = New StreamWriter(FileName)
                objStreamWriter.Write(FileString)
                objStreamWriter.Close()
                FileSaveEncoding = True
                SaveDone = 1
            End If

            If FileEncoding = "UCS-2 Big Endian" Then
                ' Both UCS-2 writers start the file with the byte order mark of their byte order.
                Dim objStreamWriter As StreamWriter = New StreamWriter(FileName, False, System.Text.Encoding.BigEndianUnicode)
                objStreamWriter.Write(FileString)
                objStreamWriter.Close()
                FileSaveEncoding = True
                SaveDone = 1
            End If

            If FileEncoding = "UCS-2 Little Endian" Then
                Dim objStreamWriter As StreamWriter = New StreamWriter(FileName, False, System.Text.Encoding.Unicode)
                objStreamWriter.Write(FileString)
                objStreamWriter.Close()
                FileSaveEncoding = True
                SaveDone = 1
            End If

            ' Skipped when a write throws; each calling save resets BreakNotify in its Finally
            ' block.
            BreakNotify = False

        Catch ex As Exception
            ' Write errors are shown here and not rethrown; the result stays False, so the calling
            ' save leaves the tab and stamp as they were.
            MessageBox.Show("Please check whether if this file is opened in another program", "Save Failed", MessageBoxButtons.OK)
        End Try

    End Function

    ''' <summary>
    ''' Saves every tab marked modified by switching the editor to each tab's document in turn, then
    ''' switches back to the document that was showing. Untitled tabs each open the save dialog; a
    ''' cancelled dialog or failed write skips that tab, which keeps its unsaved mark.
    ''' </summary>
    Public Sub FileSaveAll()

        Try
            BreakNotify = True
            Dim CurrentSci As Integer
            ' The shown document's pointer is kept so the editor can return to it after the loop.
            CurrentSci = SendMessage(Constant.sci, Constant.SCI_GETDOCPOINTER, 0, 0)
            Dim CurrentTabIndex As Integer
            CurrentTabIndex = TabControl1.SelectedIndex

            For Each myTabPages As TabPage In TabControl1.TabPages
                Dim TabIndex As Integer = TabControl1.TabPages.IndexOf(myTabPages)
                ' The document pointer kept in Name; a Name that is not a number throws and ends
                ' the whole save in the Catch.
                Dim TabName As Integer = myTabPages.Name

                ' Every tab's document is made current, even unmodified ones, so GetText and the
                ' save point below act on that tab.
                SendMessage(Constant.sci, Constant.SCI_SETDOCPOINTER, 0, TabName)
                If TabControl1.TabPages.Item(TabIndex).ImageIndex = 1 Then
                    ' GetText reads from the document just made current, not from the selected
                    ' tab.
                    FileString = GetText()
                    If TabControl1.TabPages.Item(TabIndex).ToolTipText = "" Then

                        SaveFileDialog1.FileName = TabControl1.TabPages.Item(TabIndex).Text
                        SaveFileDialog1.Title = "Please Select a File"
                        SaveFileDialog1.Filter = "PHP files (*.php)|*.php|All files|*.*"
                        Dim r As Integer
                        r = SaveFileDialog1.ShowDialog()

                        If r = DialogResult.OK Then

                            TimerFileStamp.Enabled = False

                            Dim FileEncoding As String = GetFileEncoding(TabControl1.TabPages.Item(TabIndex).Text)
                            If FileEncoding = "" Then
                                MsgBox("Can get file format.")
                            End If
                            If Not FileSaveEncoding(SaveFileDialog1.FileName, FileString, FileEncoding) Then
                                TimerFileStamp.Enabled = True
                                ' Moves on to the next tab, leaving this one unsaved and its mark
                                ' set.
                                Continue For
                            End If

                            Dim NameSplit As New FileInfo(SaveFileDialog1.FileName)

                            TabControl1.TabPages.Item(TabIndex).ToolTipText = SaveFileDialog1.FileName
                            TabControl1.TabPages.Item(TabIndex).Text = NameSplit.Name
                            SaveStamp(SaveFileDialog1.FileName, FileEncoding)
                            TimerFileStamp.Enabled = True

                            ' The tab saved may not be the selected one, which the save point's
                            ' notice would mark saved; its own mark is cleared below.
                            BreakNotify = True
                            ' Unlike FileSave, the undo history of the saved document is kept.
                            SendMessage(Constant.sci, Constant.SCI_SETSAVEPOINT, 0, 0)
                            TabControl1.TabPages.Item(TabIndex).ImageIndex = 0
                            ' Save controls are disabled after each saved tab; SaveAllStatus
                            ' afterwards sets the Save All button from the tabs still marked.
                            ToolStripButtonSave.Enabled = False
                            MenuFileSave.Enabled = False
                            MenuControlSave.Enabled = False
                            SetFormTitle()
                        End If

                    Else

                        TimerFileStamp.Enabled = False

                        Dim FileEncoding As String = GetFileEncoding(TabControl1.TabPages.Item(TabIndex).ToolTipText)
                        If FileEncoding = "" Then
                            MsgBox("Can get file format.")
                        End If
                        If Not FileSaveEncoding(TabControl1.TabPages.Item(TabIndex).ToolTipText, FileString, FileEncoding) Then
                            TimerFileStamp.Enabled = True
                            Continue For
                        End If
                        SaveStamp(TabControl1.TabPages.Item(TabIndex).ToolTipText, FileEncoding)
                        TimerFileStamp.Enabled = True

                        ' Set again because FileSaveEncoding clears BreakNotify once its write
                        ' completes.
                        BreakNotify = True
                        SendMessage(Constant.sci, Constant.SCI_SETSAVEPOINT, 0, 0)
                        TabControl1.TabPages.Item(TabIndex).ImageIndex = 0
                        ToolStripButtonSave.Enabled = False
                        MenuFileSave.Enabled = False
                        MenuControlSave.Enabled = False
                        SetFormTitle()

                    End If

                End If
            Next

            ' Returns the editor to the document that was showing before the loop.
            SendMessage(Constant.sci, Constant.SCI_SETDOCPOINTER, 0, CurrentSci)
            UpdateCheckedDocuments()
            SaveAllStatus()

        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [11]")
        Finally
            BreakNotify = False
        End Try

    End Sub

    ''' <summary>
    ''' Saves the selected tab under a path chosen in the dialog. When RenameFile names another
    ''' file, that file's stamp is removed and the file deleted once the new one is written, which
    ''' turns the save into a rename.
    ''' </summary>
    Public Sub FileSaveAs(ByVal RenameFile As String)

        Dim FileEncoding As String

        Try
            BreakNotify = True
            FileString = GetText()
            Dim r As Integer
            Dim NameSplit As System.IO.FileInfo

            ' A titled tab opens the dialog in its own folder with its own file name filled in.
            If Not TabControl1.SelectedTab.ToolTipText = "" Then

                NameSplit = New FileInfo(TabControl1.SelectedTab.ToolTipText)
                SaveFileDialog1.FileName = NameSplit.Name
                SaveFileDialog1.Title = "Please Select a File"
                SaveFileDialog1.InitialDirectory = NameSplit.DirectoryName
                SaveFileDialog1.Filter = "PHP files (*.php)|*.php|All files|*.*"
                r = SaveFileDialog1.ShowDialog()

            Else

                SaveFileDialog1.FileName = TabControl1.SelectedTab.Text
                SaveFileDialog1.Title = "Save As"
                SaveFileDialog1.Filter = "PHP files (*.php)|*.php|All files|*.*"
                r = SaveFileDialog1.ShowDialog()

            End If

            ' A cancelled dialog skips everything down to UpdateCheckedDocuments.
            If r = DialogResult.OK Then

                If TabControl1.SelectedTab.ToolTipText = "" Then
                    FileEncoding = GetFileEncoding(TabControl1.SelectedTab.Text)
                Else
                    FileEncoding = GetFileEncoding(TabControl1.SelectedTab.ToolTipText)
                End If

                If FileEncoding = "" Then
                    MsgBox("Can get file format.")
                End If
                ' The old file is deleted, and the tab moved to the new one, only once it is written.
                If Not FileSaveEncoding(SaveFileDialog1.FileName, FileString, FileEncoding) Then Exit Sub

                ' Because of Option Compare Text, a path differing only in letter case counts as
                ' the same file and is not deleted.
                If Not RenameFile = "" And RenameFile <> SaveFileDialog1.FileName Then
                    RemoveStamp(RenameFile)
                    File.Delete(RenameFile)
                End If

                NameSplit = New FileInfo(SaveFileDialog1.FileName)
                TabControl1.SelectedTab.ToolTipText = SaveFileDialog1.FileName
                TabControl1.SelectedTab.Text = NameSplit.Name

                ' The save point and emptied undo buffer make the moved tab read as unmodified, as
                ' after FileSave.
                SendMessage(Constant.sci, Constant.SCI_SETSAVEPOINT, 0, 0)
                SendMessage(Constant.sci, Constant.SCI_EMPTYUNDOBUFFER, 0, 0)
                SetFormTitle()
                SaveStamp(SaveFileDialog1.FileName, FileEncoding)

            End If

            UpdateCheckedDocuments()

        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [12]")
        Finally
            BreakNotify = False
        End Try

    End Sub

    ''' <summary>
    ''' Writes the selected tab's text to another file; the tab, its document's save point and its
    ''' unsaved mark stay as they were.
    ''' </summary>
    Public Sub FileSaveCopyAs()

        Try
            BreakNotify = True
            FileString = GetText()
            Dim r As Integer
            Dim NameSplit As System.IO.FileInfo
            If Not TabControl1.SelectedTab.ToolTipText = "" Then

                NameSplit = New FileInfo(TabControl1.SelectedTab.ToolTipText)
                SaveFileDialog1.FileName = NameSplit.Name
                SaveFileDialog1.Title = "Please Select a File"
                SaveFileDialog1.InitialDirectory = NameSplit.DirectoryName
                SaveFileDialog1.Filter = "PHP files (*.php)|*.php|All files|*.*"
                r = SaveFileDialog1.ShowDialog()
            Else
                SaveFileDialog1.FileName = TabControl1.SelectedTab.Text
                SaveFileDialog1.Title = "Please Select a File"
                SaveFileDialog1.Filter = "PHP files (*.php)|*.php|All files|*.*"
                r = SaveFileDialog1.ShowDialog()
            End If

            If r = DialogResult.OK Then
                ' A copy takes the current tab's encoding, looked up by its path or, untitled, by its
                ' caption. The tab keeps its own path, caption and stamp.
                Dim FileEncoding As String = GetFileEncoding(If(TabControl1.SelectedTab.ToolTipText = "", TabControl1.SelectedTab.Text, TabControl1.SelectedTab.ToolTipText))
                If FileEncoding = "" Then
                    MsgBox("Can get file format.")
                End If
                ' The result is not checked: a failed write has already shown its message inside
                ' FileSaveEncoding, and nothing here depends on success.
                FileSaveEncoding(SaveFileDialog1.FileName, FileString, FileEncoding)

            End If

        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [13]")
        Finally
            BreakNotify = False
        End Try

    End Sub

    ''' <summary>
    ''' Acts only when the selected tab is marked modified; a tab with no unsaved changes is not
    ''' reloaded.
    ''' </summary>
    Public Sub FileReload()

        If TabControl1.SelectedTab.ImageIndex = 1 Then
            ' The file stamp timer stays off while the question is shown and the file is read.
            TimerFileStamp.Enabled = False
            Dim result As Integer = MessageBox.Show("Are you sure you want to reload the current file and lose the changes made in " & "Emanage++" & "?", "Reload", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If result = DialogResult.Yes Then
                Dim FileName As String = TabControl1.SelectedTab.ToolTipText
                ' The encoding is detected from the file on disk, not taken from the stamp list.
                Dim FileEncoding As String = DetectFileEncoding(FileName)

                FileString = FileOpenEncoding(FileName, FileEncoding)
                ' The file's text replaces the editor text; the save point and empty undo buffer
                ' then mark it unmodified with no way to undo back to the discarded edits.
                SendMessageString(Constant.sci, Constant.SCI_SETTEXT, 0, FileString)
                SendMessage(Constant.sci, Constant.SCI_SETSAVEPOINT, 0, 0)
                SendMessage(Constant.sci, Constant.SCI_EMPTYUNDOBUFFER, 0, 0)
            End If
            ' Runs whether the answer was Yes or No.
            RestorePos()
            TimerFileStamp.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Records FileName's last write time and encoding in SaveFileStamp, replacing the entry for
    ''' that name. When no file exists at FileName, including Nothing, the key is the caption of tab
    ''' TabIndex, or of the selected tab when TabIndex is -1, and the time field is empty.
    ''' </summary>
    Public Sub SaveStamp(ByVal FileName As String, ByVal FileEncoding As String, Optional ByVal TabIndex As Integer = -1)

        Try
            Dim LastSaveTime As String
            If File.Exists(FileName) Then
                ' The time is stored as text in the current culture's date format.
                LastSaveTime = File.GetLastWriteTime(FileName).ToString
            Else
                If Not TabIndex = -1 Then
                    FileName = TabControl1.TabPages.Item(TabIndex).Text
                Else
                    FileName = TabControl1.SelectedTab.Text
                End If
            End If

            Dim ItemIndex As Integer
            Dim ArrayItem As String

            ' The entry whose path field is FileName is the one replaced. Only one entry is
            ' removed.
            For ItemIndex = 0 To SaveFileStamp.Items.Count - 1
                ArrayItem = SaveFileStamp.Items.Item(ItemIndex)
                ' Matching on the name plus "|" at position 0 means "C:\a.php" matches
                ' "C:\a.php|...|UTF-8" but not "C:\a.php.bak|...". IndexOf ignores Option Compare
                ' Text, so case must match.
                Dim FoundPos As Integer = ArrayItem.IndexOf(FileName & "|", 0, ArrayItem.Length)
                If FoundPos = 0 Then
                    SaveFileStamp.Items.RemoveAt(ItemIndex)
                    Exit For
                End If
            Next

            ' A web page saved as a new tab gives an entry like "example.com-a||UTF-8 without
            ' BOM". The new entry always goes to the end of the list.
            SaveFileStamp.Items.Add(FileName & "|" & LastSaveTime & "|" & FileEncoding)

        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [33]")
        End Try
    End Sub


    ''' <summary>
    ''' Drops the stamp entry for FileName; a name with no entry leaves the list unchanged.
    ''' </summary>
    Public Sub RemoveStamp(ByVal FileName As String)

        Try
            Dim ItemIndex As Integer
            Dim ArrayItem As String

            ' Same match as SaveStamp: only the first entry whose path field is FileName is
            ' removed.
            For ItemIndex = 0 To SaveFileStamp.Items.Count - 1
                ArrayItem = SaveFileStamp.Items.Item(ItemIndex)
                Dim FoundPos As Integer = ArrayItem.IndexOf(FileName & "|", 0, ArrayItem.Length)
                If FoundPos = 0 Then
                    SaveFileStamp.Items.RemoveAt(ItemIndex)
                    Exit For
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [34]")
        End Try

    End Sub

    ''' <summary>
    ''' Enables Save All exactly when at least one tab carries the unsaved mark; with no tabs it is
    ''' disabled.
    ''' </summary>
    Public Sub SaveAllStatus()

        Dim SaveAllEnabled As Boolean = False
        For Each myTabPages As TabPage In TabControl1.TabPages
            If myTabPages.ImageIndex = 1 Then
                SaveAllEnabled = True
                Exit For
            End If
        Next

        ToolStripSaveAll.Enabled = SaveAllEnabled

    End Sub

    ''' <summary>
    ''' Keeps the caret as a line and a column rather than a character position, so RestoreLinePos
    ''' can put it back on the same line after the text before it changes length.
    ''' </summary>
    Public Sub SaveLinePos()

        Try
            Dim CurrentPos As Integer
            CurrentPos = Form1.SendMessage(sci, SCI_GETCURRENTPOS, 0, 0)
            ' SCI_GETCOLUMN counts a tab as its display width, matching how SCI_FINDCOLUMN
            ' converts back.
            CurrentColumnPos = Form1.SendMessage(sci, SCI_GETCOLUMN, CurrentPos, 0)
            CurrentTopLinePos = Form1.SendMessage(sci, SCI_GETFIRSTVISIBLELINE, 0, 0)
            CurrentLinePos = Form1.SendMessage(sci, SCI_LINEFROMPOSITION, CurrentPos, 0)

        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [35]")
        End Try
    End Sub

    ''' <summary>
    ''' Puts back the view and caret recorded by SaveLinePos in the document now shown.
    ''' </summary>
    Public Sub RestoreLinePos()

        Try
            ' Going to the old top line first, then to the caret line, tends to keep the old
            ' scroll position when the caret line still fits on screen.
            Form1.SendMessage(sci, SCI_GOTOLINE, CurrentTopLinePos, 0)
            Form1.SendMessage(sci, SCI_GOTOLINE, CurrentLinePos, 0)
            ' Converts the recorded column back to a position; if the line is now shorter, e.g.
            ' column 12 on a line of 8 characters, Scintilla returns the line's end.
            Dim PosBeforeDelection As Integer = Form1.SendMessage(sci, SCI_FINDCOLUMN, CurrentLinePos, CurrentColumnPos)
            Form1.SendMessage(sci, SCI_SETCURRENTPOS, PosBeforeDelection, 0)
            ' Equal anchor and caret leave an empty selection at the caret.
            Form1.SendMessage(sci, SCI_SETSEL, PosBeforeDelection, PosBeforeDelection)
            Form1.SendMessage(sci, SCI_SETFOCUS, PosBeforeDelection, 0)

        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [37]")
        End Try

    End Sub

    ''' <summary>
    ''' Stores the view and caret state of the selected tab in the registry under that tab's path;
    ''' with no tab selected it does nothing.
    ''' </summary>
    Public Sub SavePos()

        Try

            If TabControl1.SelectedIndex <> -1 Then
                Dim LineFirstVisible As Integer
                Dim Anchor As Integer
                Dim DocLineFromVisible As Integer
                Dim CaretPos As Integer
                Dim xOffset As Integer
                Dim SelectionMode As Integer
                Dim ScrollWidth As Integer
                Dim Lastname As String

                LineFirstVisible = Form1.SendMessage(sci, SCI_GETFIRSTVISIBLELINE, 0, 0)
                DocLineFromVisible = Form1.SendMessage(sci, 2221, 0, 0)
                Anchor = Form1.SendMessage(sci, SCI_GETANCHOR, 0, 0)
                xOffset = Form1.SendMessage(sci, 2398, 0, 0)
                SelectionMode = Form1.SendMessage(sci, 2423, 0, 0)
                ScrollWidth = Form1.SendMessage(sci, 2275, 0, 0)
                CaretPos = Form1.SendMessage(sci, SCI_GETCURRENTPOS, 0, 0)
                Lastname = TabControl1.SelectedTab.ToolTipText
                ' An unsaved tab is keyed by caption, so two unsaved tabs with the same caption
                ' share one value.
                If Lastname = "" Then
                    Lastname = TabControl1.SelectedTab.Text
                End If

                ' Opens or creates the key that SetValue writes below.
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\Emanage++\SavePos")
                ' The value is named by full path, or by caption for an unsaved tab. It holds
                ' seven fields in this order:
                ' LineFirstVisible|DocLineFromVisible|Anchor|CaretPos|xOffset|SelectionMode|ScrollWidth.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Emanage++\SavePos", Lastname, LineFirstVisible.ToString & "|" & DocLineFromVisible.ToString & "|" & Anchor.ToString & "|" & CaretPos.ToString & "|" & xOffset.ToString & "|" & SelectionMode.ToString & "|" & ScrollWidth.ToString)

            End If

        Catch ex As Exception
            MsgBox(ex.Message.ToString & " [38]")
        End Try

    End Sub

    ''' <summary>
    ''' Opens every file named in the RecentFiles registry value, a "|"-separated list, in list
    ''' order. Paths that no longer exist are skipped without a message.
    ''' </summary>
    Public Sub OpenAllRecentFilesList()

        Dim RecentFilesPath As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Emanage++", "RecentFiles", Nothing)
        ' A limit of -1 keeps every entry; a missing or empty value gives one empty entry, which
        ' File.Exists rejects.
        Dim RecentFilesList As String() = Split(RecentFilesPath, "|", -1, CompareMethod.Text)
        For Each FileName As String In RecentFilesList
            If IO.File.Exists(FileName) Then
                FileOpen(FileName)
            End If
        Next

    End Sub

End Class
End Namespace
