' Stand-in for the ExpTreeLib library (not to be had here): a folder tree that starts at the
' desktop or at the file system's root, can open itself down to a folder and tells which folder
' is selected.
Imports System.IO

Namespace ExpTreeLib
    Public Class ExpTree
        Inherits UserControl

        Public Enum StartDir
            Desktop
            MyComputer
        End Enum

        Private WithEvents Tree As New TreeView()
        Private StartUp As StartDir = StartDir.Desktop

        Public Sub New()
            Tree.Dock = DockStyle.Fill
            Tree.HideSelection = False
            Controls.Add(Tree)
            Fill()
        End Sub

        Public Property ShowRootLines As Boolean
            Get
                Return Tree.ShowRootLines
            End Get
            Set(ByVal value As Boolean)
                Tree.ShowRootLines = value
            End Set
        End Property

        Public Property StartUpDirectory As StartDir
            Get
                Return StartUp
            End Get
            Set(ByVal value As StartDir)
                StartUp = value
                Fill()
            End Set
        End Property

        ''' <summary>
        ''' The folder the tree starts at: the desktop folder (home where there is none), or the
        ''' file system's root.
        ''' </summary>
        Private Function RootPath() As String
            If StartUp = StartDir.MyComputer Then Return Path.GetPathRoot(Environment.SystemDirectory & Path.DirectorySeparatorChar)
            Dim Desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            If Directory.Exists(Desktop) Then Return Desktop
            Return Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
        End Function

        Private Sub Fill()
            Tree.Nodes.Clear()
            Dim Root As TreeNode = Tree.Nodes.Add(RootPath())
            Root.Tag = RootPath()
            AddFolders(Root)
            Root.Expand()
        End Sub

        Private Sub AddFolders(ByVal Node As TreeNode)
            Node.Nodes.Clear()
            Try
                Dim Folders() As String = Directory.GetDirectories(CStr(Node.Tag))
                Array.Sort(Folders, StringComparer.OrdinalIgnoreCase)
                For Each Folder As String In Folders
                    Dim Child As TreeNode = Node.Nodes.Add(Path.GetFileName(Folder))
                    Child.Tag = Folder
                    Child.Nodes.Add("")
                Next
            Catch ex As Exception
                ' A folder that cannot be read shows no subfolders.
            End Try
        End Sub

        Private Sub Tree_BeforeExpand(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs) Handles Tree.BeforeExpand
            If e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).Tag Is Nothing Then AddFolders(e.Node)
        End Sub

        ''' <summary>Raised with the folder's path when a folder is selected.</summary>
        Public Event ExpTreeNodeSelected(ByVal SelPath As String)

        Private Sub Tree_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles Tree.AfterSelect
            If e.Node.Tag IsNot Nothing Then RaiseEvent ExpTreeNodeSelected(CStr(e.Node.Tag))
        End Sub

        ''' <summary>
        ''' Opens the tree down to the folder and selects it; False where it is not below the root.
        ''' </summary>
        Public Function ExpandANode(ByVal FolderPath As String) As Boolean
            Dim Target As String = Path.GetFullPath(FolderPath).TrimEnd(Path.DirectorySeparatorChar)
            Dim Node As TreeNode = Tree.Nodes(0)
            Do
                Dim Current As String = CStr(Node.Tag).TrimEnd(Path.DirectorySeparatorChar)
                If String.Compare(Current, Target, True) = 0 Then
                    Tree.SelectedNode = Node
                    Node.EnsureVisible()
                    Return True
                End If
                Node.Expand()
                Dim NextNode As TreeNode = Nothing
                For Each Child As TreeNode In Node.Nodes
                    Dim ChildPath As String = CStr(Child.Tag) & Path.DirectorySeparatorChar
                    If Child.Tag IsNot Nothing AndAlso (Target & Path.DirectorySeparatorChar).StartsWith(ChildPath, StringComparison.OrdinalIgnoreCase) Then NextNode = Child
                Next
                If NextNode Is Nothing Then Return False
                Node = NextNode
            Loop
        End Function
    End Class
End Namespace
