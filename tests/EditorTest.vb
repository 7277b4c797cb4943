Imports System.IO
Imports System.Reflection
Imports Emanage

''' <summary>
''' The program's own Form1 (its default instance, which Find and the other dialogs call), shown,
''' and a folder of files for one test; both go when the test ends.
''' </summary>
Public MustInherit Class EditorTest
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Protected Editor As Form1
    ''' <summary>The texts of the message boxes that Answering closed.</summary>
    Protected ReadOnly Messages As New List(Of String)

    Private Shared ReadOnly FormsProperty As PropertyInfo = GetType(Form1).Assembly.GetType("My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic)

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        ' Each test starts as a new user would, with no settings or lists kept.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\Emanage++", False)
        Restart()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        DisposeDefaultForm("Form1")
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>The program's own instance of the form T (My.Forms.T), made when there is none.</summary>
    Protected Shared Function DefaultForm(Of T As Form)() As T
        Dim Forms As Object = FormsProperty.GetValue(Nothing)
        Return CType(Forms.GetType().GetProperty(GetType(T).Name).GetValue(Forms), T)
    End Function

    ''' <summary>Closes and disposes My.Forms.Name.</summary>
    Private Shared Sub DisposeDefaultForm(ByVal Name As String)
        Dim Forms As Object = FormsProperty.GetValue(Nothing)
        Forms.GetType().GetProperty(Name).SetValue(Forms, Nothing)
    End Sub

    ''' <summary>The program's Find and Replace dialog.</summary>
    Protected ReadOnly Property Finder As Find
        Get
            Return DefaultForm(Of Find)()
        End Get
    End Property

    ''' <summary>Closes the editor with its dialogs and starts it again, as a restart does.</summary>
    Protected Sub Restart()
        For Each Name As String In New String() {"Form1", "Find", "GotoLineForm", "Preferences", "Style", "Ftp", "Connection", "OpenWebPage"}
            DisposeDefaultForm(Name)
        Next
        Editor = DefaultForm(Of Form1)()
        Editor.Show()
    End Sub

    ''' <summary>
    ''' Runs Steps; each message box it shows is answered with Answer, its text kept in Messages, and
    ''' each file or folder dialog is cancelled, or, given SaveAs, a file dialog is given that name.
    ''' </summary>
    Protected Sub Answering(ByVal Steps As Action, Optional ByVal Answer As DialogResult = DialogResult.OK, Optional ByVal SaveAs As String = Nothing)
        Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim Named As New List(Of Form)
        Using Closer As New Timer With {.Interval = 50}
            AddHandler Closer.Tick, Sub()
                                        For Each Box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                            If Box.GetType().Name = "MessageBoxForm" Then
                                                Messages.Add(CStr(Box.GetType().GetField("msgbox_text", Hidden).GetValue(Box)))
                                                Box.DialogResult = Answer
                                            ElseIf Box.GetType().Name = "DialogForm" And SaveAs Is Nothing Then
                                                Box.DialogResult = DialogResult.Cancel
                                            ElseIf Box.GetType().Name = "DialogForm" And Box.Visible And Not Named.Contains(Box) Then
                                                ' The dialog's own button, clicked from its loop: its overwrite question comes on a later tick.
                                                Named.Add(Box)
                                                Dim Dialog As Object = Box.GetType().GetField("owner", Hidden).GetValue(Box)
                                                CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(Dialog), ComboBox).Text = SaveAs
                                                Box.BeginInvoke(New Action(AddressOf CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(Dialog), Button).PerformClick))
                                            End If
                                        Next
                                    End Sub
            Closer.Start()
            Steps()
        End Using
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

    ''' <summary>Lets the program handle its messages and timers until Done holds, five seconds at most.</summary>
    Protected Sub WaitUntil(ByVal Done As Func(Of Boolean))
        Dim Waited As Stopwatch = Stopwatch.StartNew()
        While Not Done() And Waited.ElapsedMilliseconds < 5000
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>The captions of the editor's tabs, left to right.</summary>
    Protected Function TabTexts() As String()
        Return Editor.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(Page) Page.Text).ToArray()
    End Function

    ''' <summary>Lets the editor paint: it tells Form1 of a moved caret or selection then.</summary>
    Protected Sub Paint()
        Application.DoEvents()
    End Sub

    ''' <summary>Types Text into the editor, a key down, its character and the key up for each.</summary>
    Protected Sub Type(ByVal Text As String)
        For Each c As Char In Text
            Dim Key As New IntPtr(If(c = vbCr, Keys.Enter, If(Char.IsLetterOrDigit(c), AscW(Char.ToUpperInvariant(c)), Keys.None)))
            Win32.SendMessage(Constant.sci, &H100, Key, IntPtr.Zero)
            Win32.SendMessage(Constant.sci, &H102, New IntPtr(AscW(c)), IntPtr.Zero)
            Win32.SendMessage(Constant.sci, &H101, Key, IntPtr.Zero)
        Next
    End Sub

    ''' <summary>
    ''' Presses KeyData in the editor: Form1's ProcessCmdKey sees it first, as in the message loop,
    ''' and unless it takes the key the editor gets it, with the character Typed if there is one.
    ''' </summary>
    Protected Sub Press(ByVal KeyData As Keys, Optional ByVal Typed As String = "")
        Dim Key As New IntPtr(KeyData And Keys.KeyCode)
        Dim Args() As Object = {Message.Create(Constant.sci, &H100, Key, IntPtr.Zero), KeyData}
        If CBool(GetType(Form1).GetMethod("ProcessCmdKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Editor, Args)) Then Return
        Win32.SendMessage(Constant.sci, &H100, Key, IntPtr.Zero)
        If Typed <> "" Then Win32.SendMessage(Constant.sci, &H102, New IntPtr(AscW(Typed)), IntPtr.Zero)
        Win32.SendMessage(Constant.sci, &H101, Key, IntPtr.Zero)
    End Sub

    ''' <summary>Sends the editor on screen a message, as Form1 does.</summary>
    Protected Function Sci(ByVal Msg As Integer, Optional ByVal wParam As Integer = 0, Optional ByVal lParam As Integer = 0) As Integer
        Return Form1.SendMessage(Constant.sci, Msg, wParam, lParam)
    End Function
End Class
