' Declares the form's menu, toolbar, status bar and list controls as event-bound fields, and gives
' the form Shared wrappers for window-management calls that forward to the Win32 module.
' SendMessage works together with the PinnedObjects list. Handles collected there before a call
' stay pinned while the message is delivered, and they are freed once the call returns or throws.
' SendMessageAllString instead calls user32 directly and lets the runtime marshal both strings.
' The trailing fields and constants hold per-form state and the index and flag values used with
' GetSystemMetrics and SetWindowPos.
Imports System.Runtime.InteropServices

Namespace Emanage
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class bind to each item. Assigning a new
    ''' object to one of these fields moves its handlers to the new object and detaches them from
    ''' the old one.
    ''' </summary>
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineNuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowSymbolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WhiteSpacesAndTabsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowIndentGuideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DuplicateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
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
    Friend WithEvents FileToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReloadToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EXITToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox

    Friend WithEvents ContextMenuStripTab As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CloseToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveACopyAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ANSIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UTF8ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UTF8WithoutBOMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UCSBIGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UCSLittleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllButActiveDocumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllBUTThisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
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
    Friend WithEvents MacroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartRecordingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopRecordingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlaybackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ContinueRecordingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabelLanguage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LineLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ColLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents EncodingLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip2 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripButtonNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SitmireVikrToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NextFileTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutEmanageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStripFavorites As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToFavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmanageIsOnFacebookToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EmanageCMSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DonorsAndSponsorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Www1plan4ucomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WwwmaadionlinecomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WwwnileestatecomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' A plain pass-through: the handle comes back exactly as Win32.LoadLibrary returns it, with no
    ''' check here.
    ''' </summary>
    Public Shared Function LoadLibrary(ByVal lpLibFileName As String) As IntPtr
        Return Win32.LoadLibrary(lpLibFileName)
    End Function
    Public Shared Function CreateWindowEx(ByVal dwExStyle As UInt32, ByVal lpClassName As String, ByVal lpWindowName As String, ByVal dwStyle As UInt32, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal hWndParent As IntPtr, ByVal hMenu As Integer, ByVal hInstance As IntPtr, ByVal lpParam As String) As IntPtr
        ' Only lpClassName, the position, the size and hWndParent are forwarded. dwExStyle,
        ' lpWindowName, dwStyle, hMenu, hInstance and lpParam are accepted but not passed on, so
        ' values given for them do not affect the window that is created.
        Return Win32.CreateWindowEx(lpClassName, x, y, width, height, hWndParent)
    End Function
    ''' <summary>
    ''' SetFocus only works for a window attached to the calling thread's message queue, so call
    ''' it from the UI thread. It returns the previously focused handle, or IntPtr.Zero.
    ''' </summary>
    Public Shared Function SetFocus(ByVal hwnd As IntPtr) As IntPtr
        Return Win32.SetFocus(hwnd)
    End Function

    Public Shared Function SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As Integer) As Integer
        ' hWndInsertAfter is not forwarded, so the Z-order argument a caller supplies has no
        ' effect here. The position, size and uFlags (such as SWP_SHOWWINDOW) are passed through
        ' unchanged.
        Return Win32.SetWindowPos(hWnd, X, Y, cx, cy, uFlags)
    End Function
    Private Shared Function GetSystemMetrics(ByVal Which As Integer) As Integer
        ' Private, so only this class queries metrics. Which is an SM_ index, such as SM_CXSCREEN
        ' (0) for the primary display's width in pixels or SM_CYSCREEN (1) for its height.
        Return Win32.GetSystemMetrics(Which)
    End Function
    ''' <summary>
    ''' Message, wParam and lParam are plain numbers here; wParam and lParam are Long so that
    ''' 64-bit addresses fit. SendMessage is synchronous: it returns only after the target window
    ''' procedure has handled the message. The return value means whatever that message defines.
    ''' </summary>
    Public Shared Function SendMessage(ByVal hWnd As Integer, ByVal Msg As UInt32, ByVal wParam As Long, ByVal lParam As Long) As Integer
        ' What VarPtr pinned for this message's parameters stays pinned until the message is handled.
        Dim Pinned() As GCHandle = PinnedObjects.ToArray()
        ' The list is emptied before the call, so anything VarPtr pins while the message is being
        ' handled lands in a fresh list and is freed by the next SendMessage rather than this one.
        ' This includes pins made by a nested SendMessage from the window procedure. Example: two
        ' VarPtr calls before this SendMessage put two handles in Pinned and leave zero in the
        ' list.
        PinnedObjects.Clear()
        Try
            ' hWnd widens from Integer to IntPtr without loss. In a 32-bit process, a Long wParam
            ' or lParam outside the 32-bit range makes New IntPtr throw OverflowException before
            ' the message is sent; the Finally block still frees the snapshot.
            Return Win32.SendMessage(New IntPtr(hWnd), Msg, New IntPtr(wParam), New IntPtr(lParam))
        Finally
            ' Runs whether the call returns or throws, so each handle in the snapshot is freed
            ' once. The receiving window must not keep these addresses after the message returns,
            ' because the unpinned objects may then be moved by the garbage collector.
            For Each Pin As GCHandle In Pinned
                Pin.Free()
            Next
        End Try
    End Function
    ''' <summary>
    ''' The objects VarPtr pinned since the last SendMessage began.
    ''' </summary>
    Private Shared ReadOnly PinnedObjects As New List(Of GCHandle)
    ''' <summary>
    ''' The string is handed over as ANSI bytes (Encoding.Default) ending in a NUL. Characters with
    ''' no mapping in the ANSI code page are replaced. The native copy lives only for the duration
    ''' of the call, so the receiving window has to copy the text. Anything the window writes into that buffer never comes back into the
    ''' .NET String.
    ''' </summary>
    Public Shared Function SendMessageString(ByVal hWnd As IntPtr, ByVal message As Integer, ByVal data As Integer, ByVal s As String) As Integer
        Return Win32.SendMessageString(hWnd, message, data, s)
    End Function
    ''' <summary>
    ''' With no CharSet given, the runtime marshals both String arguments as NUL-terminated ANSI
    ''' copies that exist only for the duration of the call. Because user32 exports no plain
    ''' SendMessage entry point, the name binds to SendMessageA. Here data travels as a string
    ''' pointer in wParam rather than as a number, and the empty body is normal for a DllImport
    ''' declaration.
    ''' </summary>
    <DllImport("user32", EntryPoint:="SendMessage")> _
    Public Shared Function SendMessageAllString(ByVal hWnd As IntPtr, ByVal message As Integer, ByVal data As String, ByVal s As String) As Integer
    End Function
    ''' <summary>
    ''' Instance fields: unlike the Shared members above, each Form1 keeps its own copy of these
    ''' values.
    ''' </summary>
    Dim LastLine As Integer
    Dim AutoCompleteApiList As String
    Dim AutoCompleteCustomList As String
    Dim startPoint As Point
    Dim isInResizing As Boolean
    ''' <summary>
    ''' Index values for GetSystemMetrics: 0 asks for the primary display's width in pixels and 1
    ''' for its height.
    ''' </summary>
    Private Const SM_CXSCREEN As Integer = 0
    Private Const SM_CYSCREEN As Integer = 1
    ''' <summary>
    ''' SetWindowPos flag that makes the window visible as part of the move or resize.
    ''' </summary>
    Const SWP_SHOWWINDOW As Integer = &H40

End Class
End Namespace
