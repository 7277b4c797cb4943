' Stand-in for the user32 and kernel32 calls that Form1 declares (LoadLibrary, CreateWindowEx,
' SendMessage, SetFocus, SetWindowPos, GetSystemMetrics): those are Windows DLLs, not there under
' Mono. It does their work on WinForms controls, found by their handles.
Imports System.Reflection
Imports System.Runtime.InteropServices

Public Module Win32
    Private ScintillaClassRegistered As Boolean
    Private ReadOnly WndProcMethod As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)

    ''' <summary>
    ''' Loading SciLexer.dll registers the "Scintilla" window class, as the real DLL does.
    ''' </summary>
    Public Function LoadLibrary(ByVal FileName As String) As IntPtr
        If String.Compare(IO.Path.GetFileName(FileName), "SciLexer.dll", True) <> 0 Then Return IntPtr.Zero
        ScintillaClassRegistered = True
        Return New IntPtr(1)
    End Function

    ''' <summary>
    ''' Creates a child window of the "Scintilla" class in the parent at the given bounds.
    ''' </summary>
    Public Function CreateWindowEx(ByVal ClassName As String, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal Parent As IntPtr) As IntPtr
        Dim Owner As Control = Control.FromHandle(Parent)
        If Not ScintillaClassRegistered Or ClassName <> "Scintilla" Or Owner Is Nothing Then Return IntPtr.Zero
        Dim Editor As New SciLexer.Scintilla()
        Editor.SetBounds(x, y, width, height)
        Owner.Controls.Add(Editor)
        Editor.BringToFront()
        Return Editor.Handle
    End Function

    ''' <summary>
    ''' Delivers the message to the window procedure of the control that owns the handle and
    ''' returns its result; 0 where no control has that handle.
    ''' </summary>
    Public Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer
        Dim Target As Control = Control.FromHandle(hWnd)
        If Target Is Nothing Then Return 0
        Dim Args() As Object = {Message.Create(hWnd, Msg, wParam, lParam)}
        WndProcMethod.Invoke(Target, Args)
        ' The result is cut to its low 32 bits, as the Integer that the declaration returns.
        Return BitConverter.ToInt32(BitConverter.GetBytes(CType(Args(0), Message).Result.ToInt64()), 0)
    End Function

    ''' <summary>
    ''' Hands the string over as a NUL-terminated Encoding.Default buffer in lParam.
    ''' </summary>
    Public Function SendMessageString(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal Text As String) As Integer
        Dim Bytes() As Byte = System.Text.Encoding.Default.GetBytes(If(Text, "") & ChrW(0))
        Dim Buffer As IntPtr = Marshal.AllocHGlobal(Bytes.Length)
        Try
            Marshal.Copy(Bytes, 0, Buffer, Bytes.Length)
            Return SendMessage(hWnd, Msg, New IntPtr(wParam), Buffer)
        Finally
            Marshal.FreeHGlobal(Buffer)
        End Try
    End Function

    Public Function SetFocus(ByVal hWnd As IntPtr) As IntPtr
        Dim Target As Control = Control.FromHandle(hWnd)
        If Target IsNot Nothing Then Target.Focus()
        Return IntPtr.Zero
    End Function

    ''' <summary>
    ''' Moves and sizes the window; SWP_NOSIZE (1) and SWP_NOMOVE (2) keep size or place.
    ''' </summary>
    Public Function SetWindowPos(ByVal hWnd As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal Flags As Integer) As Integer
        Dim Target As Control = Control.FromHandle(hWnd)
        If Target Is Nothing Then Return 0
        Dim Specified As BoundsSpecified = BoundsSpecified.None
        If (Flags And 1) = 0 Then Specified = Specified Or BoundsSpecified.Size
        If (Flags And 2) = 0 Then Specified = Specified Or BoundsSpecified.Location
        Target.SetBounds(x, y, cx, cy, Specified)
        Return 1
    End Function

    ''' <summary>
    ''' 0 and 1 give the primary screen's width and height.
    ''' </summary>
    Public Function GetSystemMetrics(ByVal Index As Integer) As Integer
        Select Case Index
            Case 0 : Return Screen.PrimaryScreen.Bounds.Width
            Case 1 : Return Screen.PrimaryScreen.Bounds.Height
        End Select
        Return 0
    End Function
End Module
