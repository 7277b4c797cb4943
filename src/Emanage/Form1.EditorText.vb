' Reads text out of the editor control addressed by Constant.sci through SendMessage calls, and
' holds a few window-placement and pinning helpers for the form. The buffer readers ask the
' control for a size, allocate unmanaged memory, send a second message to fill it, copy the bytes
' into a managed array and decode them with Encoding.Default. GetText and GetSelText raise the
' shared BreakNotify flag for the length of that exchange. The word and tag readers instead walk
' backwards from the position before the caret, one character per message, until they reach a
' delimiter. Option Compare Text makes every string = comparison here case-insensitive, including
' the file-name match in GetFileEncoding.
Option Compare Text
Imports System.IO
Imports System.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.ComponentModel
Imports System.Xml.Linq
Imports System.Runtime.InteropServices
Namespace Emanage
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by every Form1 instance; set True only while GetText or GetSelText is talking to the
    ''' control.
    ''' </summary>
    Public Shared BreakNotify As Boolean = False
    ''' <summary>
    ''' A zero handle as the insert-after argument of SetWindowPos puts the form at the top of the Z
    ''' order.
    ''' </summary>
    Private Shared HWND_TOP As IntPtr = IntPtr.Zero

#Region "Differents Functions"

#Region "Get Functions"

    ''' <summary>
    ''' Get the whole text of the active document
    ''' </summary>
    ''' <returns>A string containing the text of the active document</returns>
    ''' <remarks></remarks>
    Function GetText() As String
        Try
            ' The Finally block clears this again, so an exception cannot leave it raised.
            BreakNotify = True
            ' One is added to the reported count. A count of 10 gives size 11: 11 bytes are
            ' allocated and 10 are copied into b.
            Dim size As Integer = SendMessage(Constant.sci, 2006, 0, 0) + 1
            If size <= 0 Then Return String.Empty

            ' Holds size - 1 bytes; a reported count of 0 makes this array empty and the method
            ' returns an empty string.
            Dim b(0 To size - 2) As Byte

            Dim Copied As Boolean


            Dim bptr As IntPtr = Marshal.AllocHGlobal(size)

            ' A non-zero reply converts to True; a zero reply frees the buffer and returns
            ' Nothing.
            Copied = SendMessage(Constant.sci, 2182, size, bptr)

            If Copied Then

                Marshal.Copy(bptr, b, 0, size - 1)
                Marshal.FreeHGlobal(bptr)
                bptr = IntPtr.Zero

                ' VB Trim strips only leading and trailing spaces, not tabs or line breaks.
                Return Trim(System.Text.Encoding.Default.GetString(b, 0, b.Length))

            Else
                Marshal.FreeHGlobal(bptr)
                Return Nothing
            End If

        Catch ex As Exception
            ' On any exception a message box is shown and the function returns Nothing.
            MsgBox(ex.Message.ToString & " [7]")
        Finally
            BreakNotify = False
        End Try
    End Function

    ''' <summary>
    ''' Get the line number pointed by the caret
    ''' </summary>
    ''' <returns>Line number</returns>
    ''' <remarks></remarks>
    Public Function GetCurrentLine() As String
        Try
            ' Returns the decoded bytes of a line, not a number. A reply of 8 gives size 7, and 6
            ' bytes are requested, copied and decoded; the last array slot stays unused. A reply
            ' of 2 or less returns an empty string.
            Dim size As Integer = SendMessage(Constant.sci, 2027, 0, 0) - 1
            If size <= 1 Then Return String.Empty

            Dim b(0 To size - 1) As Byte
            Dim bptr As IntPtr = Marshal.AllocHGlobal(size - 1)
            SendMessage(Constant.sci, 2027, size - 1, bptr)
            Marshal.Copy(bptr, b, 0, size - 1)
            Marshal.FreeHGlobal(bptr)
            Return System.Text.Encoding.Default.GetString(b, 0, size - 1)
        Catch ex As Exception
            MsgBox(ex.Message + " [89]")
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Each SaveFileStamp item is a "|"-separated record whose first field is a file name and whose
    ''' third field is returned. For "a.txt|12|utf-8" and FileName "A.TXT" the result is "utf-8".
    ''' The first match wins, and no match returns Nothing.
    ''' </summary>
    Function GetFileEncoding(ByVal FileName As String)

        Dim FileInfo As String()
        Dim FileItemValue As String
        Dim i As Integer

        For i = 0 To SaveFileStamp.Items.Count - 1
            FileItemValue = SaveFileStamp.Items(i)
            FileInfo = Split(FileItemValue, "|")
            If FileInfo(0) = FileName Then
                Return FileInfo(2)
            End If
        Next i
    End Function

    ''' <summary>
    ''' Got to line specified by line number
    ''' </summary>
    ''' <param name="LineNo"></param>
    ''' <remarks></remarks>
    Sub GotoLine(ByVal LineNo As Integer)
        ' LineNo is 1-based and the message takes a 0-based line, so 10 moves to line index 9.
        SendMessage(Constant.sci, SCI_GOTOLINE, LineNo - 1, 0)
    End Sub

    ''' <summary>
    ''' Get the selectionText
    ''' </summary>
    ''' <returns>a string containing selection text</returns>
    ''' <remarks></remarks>
    Public Function GetSelText() As String
        Try
            BreakNotify = True
            ' The reported size counts the NUL: 6 gives a 6-byte buffer and 5 returned bytes.
            Dim size As Integer = SendMessage(Constant.sci, SCI_GETSELTEXT, 0, 0)
            If size <= 0 Then
                BreakNotify = False
                Return String.Empty
            End If

            ' The trailing NUL is left out of the managed array.
            Dim b(0 To size - 2) As Byte
            Dim bptr As IntPtr = Marshal.AllocHGlobal(size)
            SendMessage(Constant.sci, SCI_GETSELTEXT, size, bptr)
            Marshal.Copy(bptr, b, 0, size - 1)
            Marshal.FreeHGlobal(bptr)
            bptr = IntPtr.Zero
            Return System.Text.Encoding.Default.GetString(b, 0, size - 1)
        Catch ex As Exception
            MsgBox(ex.Message.ToString + " [40]")
        Finally
            BreakNotify = False
        End Try
    End Function

    ''' <summary>
    ''' Get the word currently before the caret
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCurrentWord()
        ' Walks backwards from the character before the caret. Each reply is treated as a
        ' character code, and non-positive codes are skipped without ending the walk. Characters
        ' are prepended, so for "foo(bar" with the caret after "r" the result is "bar".
        Dim startPos As Integer = SendMessage(Constant.sci, SCI_GETCURRENTPOS, 0, 0) - 1
        Dim word As String = ""
        Dim charCode As Integer
        For i As Integer = startPos To 0 Step -1
            charCode = SendMessage(Constant.sci, 2007, i, 0)
            If charCode > 0 Then
                Dim oneChar As String = Chr(charCode)
                ' Stops at a double quote, tab, LF or CR.
                If charCode = 34 Or charCode = 9 Or charCode = 10 Or charCode = 13 Then Exit For
                If oneChar = " " Or oneChar = "$" Or oneChar = ";" Or oneChar = ":" Or oneChar = "#" Or oneChar = "<" Or oneChar = ">" Or oneChar = "{" Or oneChar = "}" Or oneChar = "(" Or oneChar = ")" Or oneChar = "/" Or oneChar = "\" Or oneChar = "'" Then Exit For
                word = oneChar & word
            End If
        Next
        Return word
    End Function

    ''' <summary>
    ''' Get the word which is final one and before "<"
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCurrentHTMLCode()
        ' Same walk as GetCurrentWord, but spaces are kept and only "<", tab, LF or CR end it. For
        ' "<div class" the result is "div class".
        Dim startPos As Integer = SendMessage(Constant.sci, SCI_GETCURRENTPOS, 0, 0) - 1
        Dim word As String = ""
        Dim charCode As Integer
        For i As Integer = startPos To 0 Step -1
            charCode = SendMessage(Constant.sci, 2007, i, 0)
            If charCode > 0 Then
                Dim oneChar As String = Chr(charCode)
                If charCode = 9 Or charCode = 10 Or charCode = 13 Then Exit For
                If oneChar = "<" Then Exit For
                word = oneChar & word
            End If
        Next
        Return word
    End Function

    Public Function GetOneCharacter()
        Dim startPos As Integer = SendMessage(Constant.sci, SCI_GETCURRENTPOS, 0, 0) - 1
        Dim charCode As Integer
        charCode = SendMessage(Constant.sci, 2007, startPos, 0)
        If charCode > 0 Then
            Return Chr(charCode)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Checks at most 250 positions and returns Nothing beyond that. Each space clears the word, so
    ''' for "&lt;div class=a" the result is the text after "&lt;" up to the first space, "div".
    ''' </summary>
    Public Function GetCurrentTag()
        Dim number As Int32 = 0

        Dim startPos As Integer = SendMessage(Constant.sci, SCI_GETCURRENTPOS, 0, 0) - 1
        Dim word As String = ""
        Dim charCode As Integer
        For i As Integer = startPos To 0 Step -1
            number = number + 1
            If number > 250 Then
                Return Nothing
            End If
            charCode = SendMessage(Constant.sci, 2007, i, 0)
            ' A negative reply becomes Chr(1), which Trim does not remove.
            If charCode < 0 Then
                charCode = 1
            End If
            Dim oneChar As String = Chr(charCode)
            If charCode = 9 Or charCode = 10 Or charCode = 13 Then Exit For
            If oneChar = "<" Or oneChar = ">" Then Exit For
            If oneChar = " " Then
                word = ""
            End If
            word = Trim(oneChar & word)
            ' Reaching the document start with no "<", ">" or line break returns Nothing.
            If i = 0 Then Return Nothing
        Next
        Return word
    End Function

    ''' <summary>
    ''' Counts positions from 1 at the character before the caret, with a limit of 250. A "(" at
    ''' count 1 or 2, or a space at count 2, clears the word and the walk goes on. ";", "{", a later
    ''' "(" or any other space ends it. For "a;foo(" the result is "foo".
    ''' </summary>
    Public Function GetCurrentTips()
        Dim number As Int32 = 0
        Dim startPos As Integer = SendMessage(Constant.sci, SCI_GETCURRENTPOS, 0, 0) - 1
        Dim word As String = ""
        Dim charCode As Integer
        For i As Integer = startPos To 0 Step -1
            number = number + 1
            If number > 250 Then
                Return Nothing
            End If
            charCode = SendMessage(Constant.sci, 2007, i, 0)
            If charCode < 0 Then
                ' A negative reply ends the walk and returns what has been gathered so far.
                Exit For
            End If
            Dim oneChar As String = Chr(charCode)
            If charCode = 9 Or charCode = 10 Or charCode = 13 Then Exit For
            If oneChar = ";" Or oneChar = "{" Then
                Return word.Replace("(", "")
            ElseIf oneChar = "(" And Not number = 1 And Not number = 2 Then
                Return word.Replace("(", "")
            ElseIf oneChar = " " And Not number = 2 Then
                Return word.Replace("(", "")
            End If
            If oneChar = "(" Then
                word = ""
            End If
            If oneChar = " " And number = 2 Then
                word = ""
            End If
            word = Trim(oneChar & word)
            If i = 0 Then Return Nothing
        Next
        Return word.Replace("(", "")
    End Function

    ''' <summary>
    ''' Gathers back to a quote, bracket, brace, space, ";" or "'", then drops every "=". For "&lt;a
    ''' href=" the result is "href".
    ''' </summary>
    Public Function GetCurrentAttribute()
        Dim startPos As Integer = SendMessage(Constant.sci, SCI_GETCURRENTPOS, 0, 0) - 1
        Dim word As String = ""
        Dim charCode As Integer
        For i As Integer = startPos To 0 Step -1
            charCode = SendMessage(Constant.sci, 2007, i, 0)
            If charCode > 0 Then
                Dim oneChar As String = Chr(charCode)
                If charCode = 34 Or charCode = 9 Or charCode = 10 Or charCode = 13 Then Exit For
                If oneChar = "<" Or oneChar = ">" Or oneChar = "{" Or oneChar = "}" Or oneChar = " " Or oneChar = ";" Or oneChar = "'" Then Exit For
                word = Trim(oneChar & word)
                ' Only positive codes reach this check, so a non-positive code at position 0 lets
                ' the gathered word be returned.
                If i = 0 Then Return Nothing
            End If
        Next
        word = word.Replace("=", "")
        Return word
    End Function


#End Region

#Region "Public Utilities/Properties"


    ''' <summary>
    ''' The setter stores nothing, so any value assigned is discarded.
    ''' </summary>
    Private WriteOnly Property ISubclass_MsgResponse() As String
        Set(ByVal value As String)

        End Set
    End Property

    ''' <summary>
    ''' Screen resolution X
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ScreenX() As Integer
        Get
            ' Read on each access, so a change of resolution shows on the next call.
            Return GetSystemMetrics(SM_CXSCREEN)
        End Get
    End Property

    ''' <summary>
    ''' Screen resolutuion Y
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ScreenY() As Integer
        Get
            Return GetSystemMetrics(SM_CYSCREEN)
        End Get
    End Property


    ''' <summary>
    ''' Window full screen mode with window client
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FullScreen()
        ' Border and TopMost are set before SetWindowPos so that the final size covers the whole
        ' screen from its origin.
        Me.WindowState = FormWindowState.Maximized
        Me.FormBorderStyle = FormBorderStyle.None
        Me.TopMost = True
        SetWindowPos(Me.Handle, HWND_TOP, 0, 0, ScreenX, ScreenY, SWP_SHOWWINDOW)
    End Sub

    ''' <summary>
    ''' Window toggle full screen mode with window on the top
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ToggleFullScreen()
        ' Sets the same state on every call and restores nothing. The window starts 50 pixels
        ' above the screen and is 50 pixels taller, so on a 1080-pixel screen it spans -50 to 1080
        ' and its top strip is hidden.
        Me.WindowState = FormWindowState.Maximized
        Me.FormBorderStyle = FormBorderStyle.None
        Me.TopMost = True
        SetWindowPos(Me.Handle, HWND_TOP, 0, -50, ScreenX, ScreenY + 50, SWP_SHOWWINDOW)
    End Sub

    ''' <summary>
    ''' Private function to return adress for one object
    ''' </summary>
    ''' <param name="e"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function VarPtr(ByVal e As Object) As Long
        ' This method is like VarPtr, and it returns a numeric
        ' value that is the physical memory address of the Object e
        ' In VB6 this was much easier with VarPtr()
        ' The object stays pinned, so the address holds, until the next SendMessage has been
        ' handled; SendMessage then frees the handle.
        Dim GC As System.Runtime.InteropServices.GCHandle = _
            System.Runtime.InteropServices.GCHandle.Alloc(e, _
            System.Runtime.InteropServices.GCHandleType.Pinned)
        ' A pinned GCHandle keeps the garbage collector from moving e, so this address stays valid
        ' while the handle lives. Alloc with Pinned throws ArgumentException for objects with
        ' non-blittable contents.
        Dim PinnedObjAdr As Long = GC.AddrOfPinnedObject.ToInt64
        ' Keeping the handle in PinnedObjects holds the pin after this method returns; it lasts
        ' until that handle is freed.
        PinnedObjects.Add(GC)
        Return PinnedObjAdr
    End Function


#End Region

#End Region

End Class
End Namespace
