' Keeps five registry-backed lists under HKEY_CURRENT_USER\Software\Emanage++: FTP sites, favorite
' folders, recent files, find terms and replace terms. Each is rebuilt into its menu or combo box
' whenever it is saved, and FTP sites are used to upload the current tab's file. Each Save method
' reads the stored pipe-separated string, puts the new item first, keeps older entries up to a
' fixed cap, writes the string back and refills the UI from it. SearchFind moves the Scintilla
' selection to the next match through SendMessage, then calls SearchFindAll in highlight mode,
' which walks matches by moving the editor's target range past each hit and counts them in the
' shared OccurrencesNo. Option Compare Text makes every = and <> on strings here case-insensitive,
' while String.Contains stays case-sensitive.
Option Compare Text

Imports System.IO
Imports System.Text.RegularExpressions

Namespace Emanage
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Number of editor lines taken as visible; highlight mode in SearchFindAll scans from the
    ''' first visible line to that many lines plus one further.
    ''' </summary>
    Private LinesOnScreen As Integer
    ''' <summary>
    ''' Start of the range scanned by SearchFindAll's highlight mode, taken from the start of the
    ''' first visible line.
    ''' </summary>
    Private SearchFromPos As Integer
    ''' <summary>
    ''' End of the current SearchFindAll scan, set on its first pass and reused as the target end
    ''' for every later search in that scan; count mode sets it to 999999999.
    ''' </summary>
    Private SearchToPos As Integer

    ''' <summary>
    ''' Text of the match selected by the last successful SearchFind, or empty after a failed one.
    ''' </summary>
    Public Shared ReplaceStore As String

    ''' <summary>
    ''' Entries are separated by pipes, and their caret-separated fields, as FTPUpload reads them,
    ''' are name, host, user, password, local folder and remote folder. FTPInfo, one such entry,
    ''' goes first; a non-empty DeleteSiteName instead removes every entry whose name equals it,
    ''' ignoring case.
    ''' </summary>
    Public Sub SaveFtpSites(ByVal FTPInfo As String, Optional ByVal DeleteSiteName As String = "")
        ' Nothing when the value is absent; VB string comparison treats Nothing as empty, so the
        ' tests below need no null check.
        Dim Site As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Emanage++", "FTP", Nothing)
        Dim SiteEntries() As String
        Dim SiteFields() As String
        Dim SiteEntry As String
        Dim ListedSiteFields() As String
        Dim Count As Integer

        If DeleteSiteName = "" Then
            If FTPInfo <> "" Or Site <> "" Then
                ' Split on an empty or missing value, or on one that ends in "|", yields an empty
                ' string. That entry is skipped below.
                SiteEntries = Split(Site, "|", , vbTextCompare)
                If FTPInfo <> "" Then
                    Site = FTPInfo
                End If
                For Each SiteEntry In SiteEntries
                    SiteFields = Split(SiteEntry, "^", , vbTextCompare)
                    ' A stored entry is left out when the list built so far has an entry of that
                    ' name. A non-empty FTPInfo goes first and is followed by at most 14 older
                    ' entries. With FTPInfo empty, Site still holds the whole stored string, so
                    ' every name is found and the list is rebuilt unchanged. Contains is an
                    ' ordinal, case-sensitive test that Option Compare Text does not affect.
                    If SiteEntry <> "" And Not ("|" & Site).Contains("|" & SiteFields(0) & "^") Then
                        If Site = "" Then
                            Site = SiteEntry
                        Else
                            Count += 1
                            Site = Site & "|" & SiteEntry
                            If Count = 14 Then Exit For
                        End If
                    End If
                Next
            End If
        Else
            ' Delete branch: stored entries are kept in their order except those named
            ' DeleteSiteName, and no cap applies.
            SiteEntries = Split(Site, "|", , vbTextCompare)
            Site = ""

            For Each SiteEntry In SiteEntries
                SiteFields = Split(SiteEntry, "^", , vbTextCompare)
                If SiteFields(0) <> DeleteSiteName Then
                    If Site = "" Then
                        Site = SiteEntry
                    Else
                        Site = Site & "|" & SiteEntry
                    End If
                End If
            Next
        End If
        ' An empty result leaves both the registry value and the menus untouched, unless the last
        ' site was deleted.
        If Site <> "" Or DeleteSiteName <> "" Then
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\Emanage++")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Emanage++", "FTP", Site)

            ' RemoveEmptyEntries keeps a trailing or doubled pipe from producing a blank menu
            ' item.
            SiteEntries = Site.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)
            Count = 0
            ' Both upload menus are rebuilt from scratch so their items follow the stored string
            ' in order.
            UploadToolStripMenuItem.DropDownItems.Clear()
            FileUploadMenu.DropDownItems.Clear()
            For Each SiteEntry In SiteEntries
                Count += 1
                ListedSiteFields = Split(SiteEntry, "^", , vbTextCompare)
                Ftp.SiteName.Items.Add(ListedSiteFields(0))
                UploadToolStripMenuItem.DropDownItems.Add(ListedSiteFields(0), Nothing, AddressOf FTPUpload)
                FileUploadMenu.DropDownItems.Add(ListedSiteFields(0), Nothing, AddressOf FTPUpload)
            Next
            ' The separator and the two command items share the FTPUpload handler, which tells
            ' them apart from site names by caption.
            UploadToolStripMenuItem.DropDownItems.Add("-", Nothing, AddressOf FTPUpload)
            UploadToolStripMenuItem.DropDownItems.Add("Site Manager", Nothing, AddressOf FTPUpload)
            UploadToolStripMenuItem.DropDownItems.Add("Empty Recent Files List", Nothing, AddressOf FTPUpload)
        End If
    End Sub

    ''' <summary>
    ''' Click handler for the upload menu items. The caption, read through sender.ToString, either
    ''' names a command that is handled first or a site name looked up in the stored FTP string; the
    ''' file of the selected tab is then uploaded to that site.
    ''' </summary>
    Public Sub FTPUpload(ByVal sender As Object, ByVal e As EventArgs)
        Dim QuickUploadDir As String
        Dim tab As String
        Dim user As String
        Dim pass As String
        Dim ftpHost As String
        Dim WebFolderName As String
        Try
            BreakNotify = True
            If sender.ToString = "Open All Recent Files" Then
                OpenAllRecentFilesList()
                Exit Sub
            ElseIf sender.ToString = "Site Manager" Then
                SiteManagerToolStripMenuItem_Click(sender, e)
                Exit Sub
            ElseIf sender.ToString = "Empty Recent Files List" Then
                ' This caption clears the stored FTP site string and the upload menu, not the
                ' recent files.
                My.Computer.Registry.CurrentUser.CreateSubKey("Software\Emanage++")
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Emanage++", "FTP", "")
                UploadToolStripMenuItem.DropDownItems.Clear()
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            Dim FileName As String = sender.ToString
            Dim Site As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Emanage++", "FTP", Nothing)
            Dim SiteEntries() As String = Split(Site, "|", , vbTextCompare)
            For Each SiteEntry As String In SiteEntries
                Dim SiteFields() As String = Split(SiteEntry, "^", , vbTextCompare)
                ' Case-insensitive under Option Compare Text. An entry with fewer than six fields
                ' throws at the index reads below and lands in the Catch, which shows the
                ' Connection form.
                If SiteFields(0) = FileName Then
                    ' The tab's tool tip holds the path of the file being edited; it is both the
                    ' upload source and the base of the remote path.
                    QuickUploadDir = TabControl1.SelectedTab.ToolTipText
                    ftpHost = Trim(SiteFields(1))
                    user = Trim(SiteFields(2))
                    pass = Trim(SiteFields(3))
                    Dim SiteFolder As String = Trim(SiteFields(4))
                    WebFolderName = Trim(SiteFields(5))
                    tab = QuickUploadDir
                    ' An empty SiteFolder is contained in any string, so it passes this test and
                    ' is caught by the ElseIf instead.
                    If Not TabControl1.SelectedTab.ToolTipText.Contains(SiteFolder) Then
                        MsgBox(TabControl1.SelectedTab.ToolTipText + " Out of Path " + SiteFolder)
                        Me.Cursor = Cursors.Default
                        BreakNotify = False
                        Exit For
                    ElseIf SiteFolder = "" Then
                        MsgBox("Please Enter Local Path.")
                        Me.Cursor = Cursors.Default
                        BreakNotify = False
                        Exit For
                    End If
                    ' The remote path is the local path with the site folder cut out and
                    ' backslashes turned to slashes, e.g. C:\web\css\a.css with folder C:\web
                    ' gives /css/a.css, which is appended to host and remote folder.
                    tab = tab.Replace(SiteFolder, "").Replace("\", "/")

                    If ftpHost.StartsWith("http://") Then
                        ftpHost = ftpHost.Replace("http://", "")
                    End If
                    If ftpHost.StartsWith("www.") Then
                        ftpHost = ftpHost.Replace("www.", "")
                    End If
                    If Not ftpHost.Contains("ftp://") Then
                        ftpHost = "ftp://" + ftpHost
                    End If

                    ' The file's existence is checked only after the folder checks pass.
                    If Not File.Exists(QuickUploadDir) Then
                        MsgBox(QuickUploadDir + " Not exists.")
                        Me.Cursor = Cursors.Default
                        BreakNotify = False
                        Exit For
                    Else
                        ' Upload target is host, then remote folder, then relative path; any
                        ' failure goes to the Catch.
                        My.Computer.Network.UploadFile(QuickUploadDir, ftpHost + WebFolderName + tab, user, pass)
                        Me.Cursor = Cursors.Default
                    End If
                End If
            Next
        Catch ex As Exception
            ' Only a name-resolution failure gets a message; any other exception opens the
            ' Connection form with the clicked caption as its text.
            If ex.Message.ToString.Contains("The remote name could not be resolved") Then
                MsgBox("The remote name could not be resolved: " + ftpHost + WebFolderName + tab)
            Else
                Connection.Visible = False
                Connection.Text = sender.ToString
                Connection.Show(Me)
            End If
        Finally
            ' Finally runs on every exit from the Try, including the early Exit Sub and Exit For
            ' paths, so cursor and BreakNotify end reset.
            Me.Cursor = Cursors.Default
            BreakNotify = False
        End Try
    End Sub

    ''' <summary>
    ''' Puts FileName first when it is an existing directory, then keeps stored directories that
    ''' still exist and are not yet listed, up to 14 more. With an empty FileName it only prunes
    ''' missing ones. The value is written even when the list ends up empty.
    ''' </summary>
    Public Sub SaveFavoritesDirs(ByVal FileName As String)
        Dim FilesList As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Emanage++", "FavoritesDirs", Nothing)
        ' With neither a new name nor a stored list, neither the registry nor the menu is touched.
        If (FileName <> "") Or (FilesList <> "") Then
            Dim FavoriteDirs() As String
            Dim FavoriteDir As String
            Dim Count As Integer
            FavoriteDirs = Split(FilesList, "|", , vbTextCompare)
            FilesList = ""
            If System.IO.Directory.Exists(FileName) Then
                FilesList = FileName
            End If
            For Each FavoriteDir In FavoriteDirs
                If System.IO.Directory.Exists(FavoriteDir) Then
                    ' Wrapping both sides in pipes makes this a whole-entry test, so C:\a does not
                    ' match C:\ab. Being case-sensitive, it keeps paths that differ only in case.
                    If Not ("|" & FilesList & "|").Contains("|" & FavoriteDir & "|") Then
                        If FilesList = "" Then
                            FilesList = FavoriteDir
                        Else
                            Count += 1
                            FilesList = FilesList & "|" & FavoriteDir
                            If Count = 14 Then Exit For
                        End If
                    End If
                End If
            Next
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\Emanage++")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Emanage++", "FavoritesDirs", FilesList)
            FavoriteDirs = Split(FilesList, "|", , vbTextCompare)
            Count = 0
            FavoritesToolStripMenuItem.DropDownItems.Clear()
            For Each FavoriteDir In FavoriteDirs
                Count += 1
                ' Each folder becomes a menu item; clicks on it and on the three fixed items below
                ' go to FavoritesDirs.
                FavoritesToolStripMenuItem.DropDownItems.Add(FavoriteDir, Nothing, AddressOf FavoritesDirs)
            Next
            FavoritesToolStripMenuItem.DropDownItems.Add("-", Nothing, AddressOf FavoritesDirs)
            FavoritesToolStripMenuItem.DropDownItems.Add("Add to Favorites", Nothing, AddressOf FavoritesDirs)
            FavoritesToolStripMenuItem.DropDownItems.Add("Empty Favorites List", Nothing, AddressOf FavoritesDirs)
        End If
    End Sub

    ''' <summary>
    ''' Same rebuild as SaveFavoritesDirs but for files: FileName goes first only if the file
    ''' exists, missing stored files drop out, and at most 15 paths are kept.
    ''' </summary>
    Public Sub SaveRecentFiles(ByVal FileName As String)
        Dim RecentFilesValues As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Emanage++", "RecentFiles", Nothing)
        If (FileName <> "") Or (RecentFilesValues <> "") Then
            Dim RecentFilePaths() As String
            Dim RecentFile As String
            Dim Count As Integer
            RecentFilePaths = Split(RecentFilesValues, "|", , vbTextCompare)
            RecentFilesValues = ""
            If System.IO.File.Exists(FileName) Then
                RecentFilesValues = FileName
            End If

            For Each RecentFile In RecentFilePaths
                If System.IO.File.Exists(RecentFile) Then
                    If Not ("|" & RecentFilesValues & "|").Contains("|" & RecentFile & "|") Then
                        If RecentFilesValues = "" Then
                            RecentFilesValues = RecentFile
                        Else
                            Count += 1
                            RecentFilesValues = RecentFilesValues & "|" & RecentFile
                            If Count = 14 Then Exit For
                        End If
                    End If
                End If
            Next
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\Emanage++")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Emanage++", "RecentFiles", RecentFilesValues)
            RecentFilePaths = Split(RecentFilesValues, "|", , vbTextCompare)
            Count = 0
            RecentFilesToolStripMenuItem.DropDownItems.Clear()
            For Each RecentFile In RecentFilePaths
                Count += 1
                ' Captions carry a 1-based position, e.g. "2: C:\docs\b.txt", so the caption
                ' handed to RecentFiles holds number and path together.
                RecentFilesToolStripMenuItem.DropDownItems.Add(Count.ToString + ": " + RecentFile, Nothing, AddressOf RecentFiles)
            Next
            RecentFilesToolStripMenuItem.DropDownItems.Add("-", Nothing, AddressOf RecentFiles)
            RecentFilesToolStripMenuItem.DropDownItems.Add("Open All Recent Files", Nothing, AddressOf RecentFiles)
            RecentFilesToolStripMenuItem.DropDownItems.Add("Empty Recent Files List", Nothing, AddressOf RecentFiles)
        End If
    End Sub

    ''' <summary>
    ''' Adds a search term to the front of the stored FindWhat list and refills the find and replace
    ''' combo boxes from it. A term equal, ignoring case, to the last one saved returns at once.
    ''' </summary>
    Public Sub SaveFindWhat(ByVal FindWhatString As String)
        If LastFindWhatString = FindWhatString Then
            LastFindWhatString = FindWhatString
            Exit Sub
        End If
        LastFindWhatString = FindWhatString
        Dim TermsList As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Emanage++", "FindWhat", Nothing)
        Dim StoredTerms() As String = Split(TermsList, "|", , vbTextCompare)
        Dim Count As Integer
        ' An empty term skips the registry write, but the combo boxes are still refilled from the
        ' stored list.
        If FindWhatString <> "" Then
            If TermsList = "" Then
                TermsList = FindWhatString
            Else
                ' Stored terms are appended unless they are already a substring of the growing
                ' list, so "ab" is dropped when "abc" is present. At most 19 are added, giving 20
                ' terms.
                TermsList = FindWhatString & "|" & TermsList
                Dim StoredTerm As String
                For Each StoredTerm In StoredTerms
                    If Not TermsList.Contains(StoredTerm) Then
                        Count += 1
                        TermsList = TermsList & "|" & StoredTerm
                        If Count = 19 Then
                            Exit For
                        End If
                    End If
                Next
            End If

            My.Computer.Registry.CurrentUser.CreateSubKey("Software\Emanage++")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Emanage++", "FindWhat", TermsList)
        End If
        StoredTerms = Split(TermsList, "|", , vbTextCompare)
        Count = 0
        ' The FindWhat and ReplaceWhat boxes both get the same list.
        Find.FindWhat.Items.Clear()
        Find.ReplaceWhat.Items.Clear()
        Dim Term As String
        For Each Term In StoredTerms
            Count += 1
            Find.FindWhat.Items.Add(Term)
            Find.ReplaceWhat.Items.Add(Term)
        Next
    End Sub

    ''' <summary>
    ''' Same scheme as SaveFindWhat for the ReplaceWith list, which fills only the ReplaceWith box.
    ''' Errors are shown with the tag [14] rather than raised.
    ''' </summary>
    Public Sub SaveReplaceWith(ByVal ReplaceWithString As String)
        Try
            BreakNotify = True
            If LastReplaceWithString = ReplaceWithString Then
                LastReplaceWithString = ReplaceWithString
                Exit Sub
            End If
            Dim TermsList As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Emanage++", "ReplaceWith", Nothing)
            Dim StoredTerms() As String = Split(TermsList, "|", , vbTextCompare)
            Dim Count As Integer
            If ReplaceWithString <> "" Then
                If TermsList = "" Then
                    TermsList = ReplaceWithString
                Else
                    TermsList = ReplaceWithString & "|" & TermsList
                    Dim StoredTerm As String
                    For Each StoredTerm In StoredTerms
                        If Not TermsList.Contains(StoredTerm) Then
                            Count += 1
                            TermsList = TermsList & "|" & StoredTerm
                            If Count = 19 Then Exit For
                        End If
                    Next
                End If

                My.Computer.Registry.CurrentUser.CreateSubKey("Software\Emanage++")
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Emanage++", "ReplaceWith", TermsList)
            End If
            StoredTerms = Split(TermsList, "|", , vbTextCompare)
            Count = 0
            Find.ReplaceWith.Items.Clear()
            Dim Term As String
            For Each Term In StoredTerms
                Count += 1
                Find.ReplaceWith.Items.Add(Term)
            Next
        Catch ex As Exception
            MsgBox(ex.Message.ToString + " [14]")
        Finally
            BreakNotify = False
        End Try
    End Sub

    ''' <summary>
    ''' Selects the next match of FindWhat in the editor, wrapping to the other end when the wrap
    ''' box is checked, and returns whether a match was selected. An empty FindWhat returns False at
    ''' once. Options come from the Find dialog's check boxes.
    ''' </summary>
    Public Function SearchFind(ByVal FindWhat As String) As Boolean
        If FindWhat = "" Then
            Exit Function
        End If
        Dim SearchFlags As Long = 0
        If Find.FindMatchCase.Checked Then SearchFlags = SearchFlags Or SCFIND_MATCHCASE
        Dim CaseSearch As Boolean
        If CaseSearch Then SearchFlags = SearchFlags Or 1048576
        If Find.FindMatchWholeWord.Checked Then SearchFlags = SearchFlags Or SCFIND_WHOLEWORD
        ' Regular expressions are sent with the POSIX flag as well.
        If Find.FindUseRegularExpressions.Checked Then
            SearchFlags = SearchFlags Or SCFIND_REGEXP
            SearchFlags = SearchFlags Or SCFIND_POSIX
        End If
        SendMessage(Constant.sci, SCI_SETSEARCHFLAGS, SearchFlags, 0)

        Dim SearchStartPos As Long
        Dim SearchEndPos As Long
        If CaseSearch Then
            SearchStartPos = SendMessage(Constant.sci, SCI_GETSELECTIONSTART, 0, 0)
            SearchEndPos = SendMessage(Constant.sci, SCI_GETSELECTIONEND, 0, 0)
        Else
            ' Searching down starts at the selection end, so the current match is passed over.
            ' Searching up runs from the selection start back to 0, a reversed target range that
            ' Scintilla searches backwards.
            If Not Find.FindSearchUp.Checked Then
                SearchStartPos = SendMessage(Constant.sci, SCI_GETSELECTIONEND, 0, 0)
                SearchEndPos = SendMessage(Constant.sci, SCI_GETTEXTLENGTH, 0, 0)
            Else
                SearchStartPos = SendMessage(Constant.sci, SCI_GETSELECTIONSTART, 0, 0)
                SearchEndPos = 0
            End If
        End If
        SendMessage(Constant.sci, SCI_SETTARGETSTART, SearchStartPos, 0)
        SendMessage(Constant.sci, SCI_SETTARGETEND, SearchEndPos, 0)
        Dim RetVal As Long = SendMessageString(Constant.sci, SCI_SEARCHINTARGET, FindWhat.Length, FindWhat)

        If RetVal > -1 Then
            SearchStartPos = SendMessage(Constant.sci, SCI_GETTARGETSTART, 0, 0)
            SearchEndPos = SendMessage(Constant.sci, SCI_GETTARGETEND, 0, 0)
            SendMessage(Constant.sci, SCI_SETSEL, SearchStartPos, SearchEndPos)
        ElseIf Find.FindWrapAround.Checked Then
            If Find.FindSearchUp.Checked Then
                SearchStartPos = SendMessage(Constant.sci, SCI_GETTEXTLENGTH, 0, 0)
                SearchEndPos = 0
            Else
                SearchStartPos = 0
                SearchEndPos = SendMessage(Constant.sci, SCI_GETTEXTLENGTH, 0, 0)
            End If
            SendMessage(Constant.sci, SCI_SETTARGETSTART, SearchStartPos, 0)
            SendMessage(Constant.sci, SCI_SETTARGETEND, SearchEndPos, 0)
            RetVal = SendMessageString(Constant.sci, SCI_SEARCHINTARGET, FindWhat.Length, FindWhat)
            If RetVal > -1 Then
                SearchStartPos = SendMessage(Constant.sci, SCI_GETTARGETSTART, 0, 0)
                SearchEndPos = SendMessage(Constant.sci, SCI_GETTARGETEND, 0, 0)
                SendMessage(Constant.sci, SCI_SETSEL, SearchStartPos, SearchEndPos)
            End If
        End If
        ' On success the selected text goes to ReplaceStore and SearchFindAll runs in highlight
        ' mode over the visible lines.
        If RetVal > -1 Then
            SearchFind = True
            ReplaceStore = GetSelText()
            Call SearchFindAll(FindWhat, False)
        Else
            SearchFind = False
            ' Chr(13) puts the term on its own line in the message.
            MsgBox("The following specified text was not found:" + Chr(13) + FindWhat, MsgBoxStyle.Information, "Find")
            ReplaceStore = ""
            Me.Focus()
            SetFocus(Constant.sci)
        End If
        Find.DisableButtons(0)
    End Function

    ''' <summary>
    ''' Walks the matches of FindWhat by moving the editor's target range past each hit. With Count
    ''' True it scans the whole document, can add marker 2 on each matched line and reports the
    ''' total. With Count False it scans only the visible lines, forcing match case and whole word.
    ''' Each match found gets message 2504 with its start and length.
    ''' </summary>
    Public Function SearchFindAll(ByVal FindWhat As String, Optional ByVal Count As Boolean = True) As Boolean
        Try
            BreakNotify = True
            ' Highlight mode runs only for terms holding at least one letter, digit or underscore.
            ' Otherwise it sends SCI_INDICATORCLEARRANGE with 0 and the CharsNoLabel value and
            ' returns False. CharsNoLabel.Text must parse as an integer, or CInt throws into the
            ' Catch.
            If Not Count Then
                Dim re As New System.Text.RegularExpressions.Regex("([a-zA-Z0-9_]+)")
                Dim m As Match = re.Match(FindWhat)
                If Not m.Success Then
                    SendMessage(Constant.sci, SCI_INDICATORCLEARRANGE, 0, CInt(CharsNoLabel.Text))
                    BreakNotify = False
                    Return False
                End If
            End If
            Dim FirstLine As Integer = 0

            If FindWhat = "" Then
                BreakNotify = False
                Exit Function
            End If
            Dim SearchFlags As Long = 0
            ' Highlight mode forces case and whole-word matching whatever the check boxes say; the
            ' regular-expression flag still follows its box.
            If Find.FindMatchCase.Checked Or Not Count Then SearchFlags = SearchFlags Or SCFIND_MATCHCASE
            If Find.FindMatchWholeWord.Checked Or Not Count Then SearchFlags = SearchFlags Or SCFIND_WHOLEWORD
            If Find.FindUseRegularExpressions.Checked Then
                SearchFlags = SearchFlags Or SCFIND_REGEXP
                SearchFlags = SearchFlags Or SCFIND_POSIX
            End If

            SendMessage(Constant.sci, SCI_SETSEARCHFLAGS, SearchFlags, 0)

            Dim RetVal As Long
            Dim SearchStartPos As Long
            Dim SearchEndPos As Long

            Dim LineNo As Integer

            ' Each scan normally ends through the Exit For below, once a search fails.
            For i = 1 To 999999999
                ' OccurrencesNo doubles as a first-pass flag: at 0 no match is found yet, and
                ' afterwards the target still holds the previous match. E.g. hits at 10 and 30 for
                ' a 4-letter term: pass 1 finds 10, pass 2 sends 2504 with 10 and 4 and finds 30,
                ' pass 3 sends 30 and 4 and then fails.
                If Not OccurrencesNo = 0 Then
                    SearchStartPos = SendMessage(Constant.sci, SCI_GETTARGETSTART, 0, 0)
                    SearchEndPos = SendMessage(Constant.sci, SCI_GETTARGETEND, 0, 0)
                    SendMessage(Constant.sci, 2504, SearchStartPos, SearchEndPos - SearchStartPos)

                    LineNo = SendMessage(Constant.sci, SCI_LINEFROMPOSITION, SearchStartPos, 0)
                    ' Lines are marked only in count mode with the mark-line box checked.
                    If Find.CheckBoxMarkLine.Checked And Count Then
                        SendMessage(Constant.sci, SCI_MARKERADD, LineNo, 2)
                    End If
                End If

                If OccurrencesNo = 0 Then
                    If Not Count Then
                        FirstLine = SendMessage(Constant.sci, SCI_GETFIRSTVISIBLELINE, 0, 0)
                        SearchFromPos = SendMessage(Constant.sci, SCI_POSITIONFROMLINE, FirstLine, 0)
                        SearchToPos = SendMessage(Constant.sci, SCI_POSITIONFROMLINE, (FirstLine + LinesOnScreen) + 1, 0)
                        ' An end computed below the start is replaced by 999999999 so the search
                        ' runs on to the end.
                        If SearchToPos < SearchFromPos Then SearchToPos = 999999999
                        SendMessage(Constant.sci, SCI_SETTARGETSTART, SearchFromPos, 0)
                        SendMessage(Constant.sci, SCI_SETTARGETEND, SearchToPos, 0)
                    Else
                        ' Count mode searches from position 0 through to the end.
                        SearchToPos = 999999999
                        SendMessage(Constant.sci, SCI_SETTARGETSTART, 0, 0)
                        SendMessage(Constant.sci, SCI_SETTARGETEND, SearchToPos, 0)
                    End If
                Else
                    ' FirstLine holds a document position here. The end of the last match becomes
                    ' the next search start, e.g. a hit over 10..14 resumes at 14; an empty match
                    ' resumes one character on.
                    FirstLine = SendMessage(Constant.sci, SCI_GETTARGETEND, 0, 0)
                    If SearchEndPos = SearchStartPos Then FirstLine = FirstLine + 1
                    SendMessage(Constant.sci, SCI_SETTARGETSTART, FirstLine, 0)
                    SendMessage(Constant.sci, SCI_SETTARGETEND, SearchToPos, 0)
                End If
                RetVal = SendMessageString(Constant.sci, SCI_SEARCHINTARGET, FindWhat.Length, FindWhat)
                ' An empty match found again where the last one was, at the document's end, ends
                ' the search.
                If Not RetVal = -1 And Not (OccurrencesNo <> 0 And RetVal = SearchStartPos) Then
                    OccurrencesNo = OccurrencesNo + 1
                Else
                    ' With no match at all, indicators are cleared over the same range as in the
                    ' non-word case above.
                    If OccurrencesNo = 0 Then
                        SendMessage(Constant.sci, SCI_INDICATORCLEARRANGE, 0, CInt(CharsNoLabel.Text))
                    End If
                    If Count Then
                        ' Count mode reports the total, zero included, and returns focus to the
                        ' editor.
                        MessageBox.Show(OccurrencesNo.ToString + " Match(es) Occurrence(s)", "Match", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Focus()
                        SetFocus(Constant.sci)
                    End If
                    Exit For
                End If
            Next

            ' Reset so the next scan starts in first-pass mode; the Catch path skips this reset.
            OccurrencesNo = 0
            Find.DisableButtons(0)
        Catch ex As Exception
            ' Errors are shown with the tag [15] instead of being raised, and Finally clears
            ' BreakNotify on every path.
            MsgBox(ex.Message.ToString + " [15]")
        Finally
            BreakNotify = False
        End Try
    End Function

End Class
End Namespace
