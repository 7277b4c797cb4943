Imports System.Runtime.InteropServices

Namespace Mirevik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields. Assigning a new object to a field
    ''' moves those handlers to it, and setting it to Nothing detaches them. The Windows Form
    ''' Designer rewrites these declarations when the form is edited, so hand changes here can be
    ''' lost.
    ''' </summary>
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineNuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowSymbolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WhiteSpacesAndTabsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowIndentGuideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DuplicateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ConvertCaseToToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UPPERCASEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LowercaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncreaseLineIndentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DecreaseLineIndentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReloadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' A numeric suffix only keeps the designer names unique. FileToolStripMenuItem1 and
    ''' FileToolStripMenuItem are separate objects, so a handler, Checked state or Enabled state set
    ''' on one does not affect the other. The same holds for every other pair that differs only by a
    ''' trailing 1.
    ''' </summary>
    Friend WithEvents FileToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReloadToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EXITToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    Friend WithEvents ContextMenuStripTab As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CloseToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The type comes from the FlatTabControl assembly. The project needs that reference both to
    ''' build and to open this form in the designer.
    ''' </summary>
    Friend WithEvents TabControl1 As FlatTabControl.FlatTabControl
    Friend WithEvents ListBoxFiles As System.Windows.Forms.ListBox
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveACopyAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CurrentFullFilePathToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CurrentFilenamePathToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CurrentDirectoryPathToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndentToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncreaseLineIndentToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DecreaseLineIndentToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConvertCaseToToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UPPERCASEToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LowercaseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineOperationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DuplicateCurrentLineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineSplitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinesJoinToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveUpCurrentLineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveDownCurrentLineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread through the message loop. Ticks therefore
    ''' never overlap, but a slow Tick handler freezes the editor while it runs.
    ''' </summary>
    Friend WithEvents TimerFileStamp As System.Windows.Forms.Timer
    Friend WithEvents SaveFileStamp As System.Windows.Forms.ListBox
    Friend WithEvents SearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GotoLineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RecentFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReplaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindNextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindPreviousToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReindentCodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PluginsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorPickerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EncodingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ANSIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UTF8ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UTF8WithoutDOMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UCSBIGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UCSLittleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllButActiveDocumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllBUTThisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuControlSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteFromDiskToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApiListBox As System.Windows.Forms.ListBox
    Friend WithEvents SetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreferencesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenWebPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FindNextPasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindPreviousAndPasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StyleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WordWrapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GotoMatchingBraceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Macro As System.Windows.Forms.ListBox
    Friend WithEvents MacroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartRecordingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopRecordingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlaybackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelMacro As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ContinueRecordingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabelLanguage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CharsNoLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LinesNoLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LineLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ColLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents EncodingLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip2 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripButtonNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSaveAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LanguageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PHPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HTMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NormalTextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents MacroClose As System.Windows.Forms.Label
    Friend WithEvents UploadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FTPToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SitmireVikrToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileUploadMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExplorerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BookmarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutBookmarkedLinesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyBookmarkedLinesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteBookmarkedLinesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearAllBookmarksToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToggleBookmarkToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextBookmarkToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviousBookmarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InverseBookmarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FullScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToggleFullScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AlwaysOnTopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FoldAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnfoldAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomInToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RestoreDefaultZoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NextFileTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutMirevikToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Comes from the ExpTreeLib assembly and has the same reference requirement as TabControl1.
    ''' </summary>
    Friend WithEvents ExpTree1 As ExpTreeLib.ExpTree
    Friend WithEvents FavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStripFavorites As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToFavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MirevikIsOnFacebookToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents MirevikCMSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DonorsAndSponsorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WwwmibeniacomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WwwsyvirexcomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WwwdalratracomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Returns IntPtr.Zero when the library cannot be found or loaded. SetLastError is not set on
    ''' this import, so Marshal.GetLastWin32Error does not give the reason. A loaded module stays
    ''' mapped until FreeLibrary has been called once for each successful load.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="LoadLibrary")> _
    Public Shared Function LoadLibrary(ByVal lpLibFileName As String) As IntPtr
    End Function
    ''' <summary>
    ''' The class named by lpClassName must already be registered in this process, otherwise the
    ''' call returns IntPtr.Zero. A class registered by a DLL exists only after that DLL is loaded,
    ''' so LoadLibrary has to run first. For a child window (WS_CHILD in dwStyle), hMenu carries the
    ''' child control ID rather than a menu handle. The string passed as lpParam is valid only
    ''' during the call.
    ''' </summary>
    <DllImport("user32", EntryPoint:="CreateWindowEx")> _
    Public Shared Function CreateWindowEx(ByVal dwExStyle As UInt32, ByVal lpClassName As String, ByVal lpWindowName As String, ByVal dwStyle As UInt32, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal hWndParent As IntPtr, ByVal hMenu As Integer, ByVal hInstance As IntPtr, ByVal lpParam As String) As IntPtr
    End Function
    ''' <summary>
    ''' A Declare inside a class is implicitly Shared and uses ANSI marshaling by default. SetFocus
    ''' only works for a window attached to the calling thread's message queue, so call it from the
    ''' UI thread. It returns the previously focused handle, or IntPtr.Zero.
    ''' </summary>
    Declare Function SetFocus Lib "user32" (ByVal hwnd As IntPtr) As IntPtr

    ''' <summary>
    ''' hWndInsertAfter is an Integer so the special positions can be passed directly, for example
    ''' -1 for HWND_TOPMOST and -2 for HWND_NOTOPMOST. Returns zero on failure.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SetWindowPos")> _
    Public Shared Function SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As Integer) As Integer
    End Function
    ''' <summary>
    ''' With SM_CXSCREEN and SM_CYSCREEN this gives the primary monitor's size in pixels, e.g. 1920
    ''' and 1080 on a 1920x1080 primary display. Other monitors are not included. For a process that
    ''' is not DPI aware, Windows reports scaled values.
    ''' </summary>
    Private Declare Function GetSystemMetrics Lib "user32.dll" (ByVal Which As Integer) As Integer
    Dim last As String
    Dim TabControl1No As Integer
    ''' <summary>
    ''' Message, wParam and lParam are plain numbers here. SendMessage is synchronous: it returns
    ''' only after the target window procedure has handled the message. The return value means
    ''' whatever that message defines.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage")> _
    Public Shared Function SendMessage(ByVal hWnd As Integer, ByVal Msg As UInt32, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function
    ''' <summary>
    ''' The string is marshaled as ANSI, because DllImport defaults to CharSet.Ansi and the entry
    ''' point then binds to SendMessageA. Characters with no mapping in the ANSI code page are
    ''' replaced. The native copy lives only for the duration of the call, so the receiving window
    ''' has to copy the text. Anything the window writes into that buffer never comes back into the
    ''' .NET String.
    ''' </summary>
    <DllImport("user32", EntryPoint:="SendMessage")> _
    Public Shared Function SendMessageString(ByVal hWnd As IntPtr, ByVal message As Integer, ByVal data As Integer, ByVal s As String) As Integer
    End Function
    ''' <summary>
    ''' Both wParam and lParam are passed as ANSI strings under the same rules as SendMessageString.
    ''' Neither buffer outlives the call, and neither returns text to the caller.
    ''' </summary>
    <DllImport("user32", EntryPoint:="SendMessage")> _
    Public Shared Function SendMessageAllString(ByVal hWnd As IntPtr, ByVal message As Integer, ByVal data As String, ByVal s As String) As Integer
    End Function
    Dim Pointer As Integer
    ''' <summary>
    ''' String fields start as Nothing. VB's = operator treats Nothing as equal to "", but calling a
    ''' member such as Length on Nothing throws.
    ''' </summary>
    Dim LastFindWhatString As String
    Dim LastReplaceWithString As String
    ''' <summary>
    ''' The As clause applies to every name in a Dim list, so all five are Integer and start at 0.
    ''' </summary>
    Dim OccurrencesNo, LinesOnScreen, SearchFromPos, SearchToPos, LastLine As Integer
    Dim SaveDone, CancelDone As Integer
    Dim CurrentLinePos, CurrentTopLinePos, CurrentColumnPos As Integer
    Dim AutoCompleteApiList As String
    Dim AutoCompleteCustomList As String
    Dim BreakAutocompletion As Boolean
    ''' <summary>
    ''' Shared, so there is one value for the whole process. Other classes can reach it as
    ''' Form1.ReplaceStore without a form instance, and it keeps its value across every Form1 that
    ''' is opened or closed.
    ''' </summary>
    Public Shared ReplaceStore As String
    Dim SelText, SelSmart As String
    Dim PHPCommands As String
    Dim MatchingBracePos As Integer
    Dim MacroStart As Boolean
    Dim KeyName As String
    Dim FileString As String
    Dim EditorFontName As String
    Dim FullScreenWidth, FullScreenHeight As Integer
    Dim startPoint As Point
    Dim isInResizing As Boolean
    Dim resizeborderThickness As Integer
    ''' <summary>
    ''' Index values for GetSystemMetrics: 0 asks for the width and 1 for the height of the primary
    ''' screen.
    ''' </summary>
    Private Const SM_CXSCREEN As Integer = 0
    Private Const SM_CYSCREEN As Integer = 1
    ''' <summary>
    ''' SetWindowPos flag &amp;H40 (64) shows the window after moving or sizing it. It can be
    ''' combined with other SWP flags using Or.
    ''' </summary>
    Const SWP_SHOWWINDOW As Integer = &H40

End Class
End Namespace
