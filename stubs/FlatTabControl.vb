' Stand-in for the FlatTabControl library (not to be had here): a TabControl that paints its own
' tab captions on myBackColor, as its owner-drawn DrawMode asks, and raises Click when a tab is
' clicked.
Namespace FlatTabControl
    Public Class FlatTabControl
        Inherits TabControl

        Public Property myBackColor As Color = SystemColors.Control

        ''' <summary>
        ''' Kept, not passed on: FillToRight fills rows only where the tabs stand in several rows
        ''' (Multiline). This strip has one row, where Windows leaves each tab its own width and lets
        ''' clicks on the strip right of the tabs through to the parent; Mono would stretch the tabs.
        ''' </summary>
        Public Shadows Property SizeMode As TabSizeMode

        ''' <summary>The selected page, as SelectedIndexChanged last told.</summary>
        Private Shown As TabPage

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

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            Shown = SelectedTab
            MyBase.OnSelectedIndexChanged(e)
        End Sub

        ''' <summary>
        ''' Removing the selected page changes the selection, as on Windows, also where the next page
        ''' takes its index; Mono raises SelectedIndexChanged only when the index changes.
        ''' </summary>
        Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            If e.Control Is Shown And SelectedIndex < TabCount Then OnSelectedIndexChanged(EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Mouse buttons on the strip beside the tabs go to the parent, as the Windows control lets them
        ''' through there.
        ''' </summary>
        Protected Overrides Sub WndProc(ByRef m As Message)
            Dim At As New Point(CInt(m.LParam.ToInt64() And &HFFFF), CInt((m.LParam.ToInt64() >> 16) And &HFFFF))
            If m.Msg >= &H201 And m.Msg <= &H209 And Parent IsNot Nothing And Not Enumerable.Range(0, TabCount).Any(Function(i) GetTabRect(i).Contains(At)) Then
                At = Parent.PointToClient(PointToScreen(At))
                Win32.SendMessage(Parent.Handle, m.Msg, m.WParam, New IntPtr((At.Y << 16) Or (At.X And &HFFFF)))
                Return
            End If
            MyBase.WndProc(m)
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
