Imports System.IO
Imports Emanage

''' <summary>
''' A shown Form1 and a folder of files for one test; both go when the test ends.
''' </summary>
Public MustInherit Class EditorTest
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Protected ReadOnly Editor As New Form1()

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        Editor.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Editor.Dispose()
        Directory.Delete(Folder, True)
    End Sub

    Protected Function MakeFile(ByVal Name As String, ByVal Text As String) As String
        Dim FileName As String = Path.Combine(Folder, Name)
        File.WriteAllText(FileName, Text)
        Return FileName
    End Function

    ''' <summary>Types Text at the caret of the document on screen.</summary>
    Protected Sub TypeText(ByVal Text As String)
        Form1.SendMessageString(Constant.sci, Constant.SCI_REPLACESEL, 0, Text)
    End Sub

    ''' <summary>Sends the editor on screen a message, as Form1 does.</summary>
    Protected Function Sci(ByVal Msg As Integer, Optional ByVal wParam As Integer = 0, Optional ByVal lParam As Integer = 0) As Integer
        Return Form1.SendMessage(Constant.sci, Msg, wParam, lParam)
    End Function
End Class
