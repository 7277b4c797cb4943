' Stand-in for the FlatTabControl library (not to be had here): a TabControl that paints its own
' tab captions on myBackColor, as its owner-drawn DrawMode asks, and raises Click when a tab is
' clicked.
Namespace FlatTabControl
    Public Class FlatTabControl
        Inherits TabControl

        Public Property myBackColor As Color = SystemColors.Control

        Public Shadows ReadOnly Property TabPages As TabPageList
            Get
                Return New TabPageList(Me)
            End Get
        End Property

        ''' <summary>
        ''' The pages; For Each walks a copy of them, as on Windows, so that a page can be removed
        ''' inside the loop.
        ''' </summary>
        Public Class TabPageList
            Inherits TabPageCollection

            Public Sub New(ByVal Owner As TabControl)
                MyBase.New(Owner)
            End Sub

            Public Shadows Function GetEnumerator() As IEnumerator
                Dim Pages(Count - 1) As TabPage
                For i As Integer = 0 To Count - 1
                    Pages(i) = Me(i)
                Next
                Return Pages.GetEnumerator()
            End Function
        End Class

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            Dim Page As TabPage = TabPages(e.Index)
            Dim Bounds As Rectangle = GetTabRect(e.Index)
            Dim Back As Color = If(e.Index = SelectedIndex, Color.White, myBackColor)
            Using Brush As New SolidBrush(Back)
                e.Graphics.FillRectangle(Brush, Bounds)
            End Using
            Dim Left As Integer = Bounds.X + 4
            If ImageList IsNot Nothing AndAlso Page.ImageIndex >= 0 AndAlso Page.ImageIndex < ImageList.Images.Count Then
                ImageList.Draw(e.Graphics, Left, Bounds.Y + (Bounds.Height - ImageList.ImageSize.Height) \ 2, Page.ImageIndex)
                Left += ImageList.ImageSize.Width + 2
            End If
            TextRenderer.DrawText(e.Graphics, Page.Text, Font, New Rectangle(Left, Bounds.Y, Bounds.Right - Left, Bounds.Height), Color.Black, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
            MyBase.OnDrawItem(e)
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Button <> MouseButtons.Left Then Return
            For i As Integer = 0 To TabCount - 1
                If GetTabRect(i).Contains(e.Location) Then
                    OnClick(EventArgs.Empty)
                    Return
                End If
            Next
        End Sub
    End Class
End Namespace
