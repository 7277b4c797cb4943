Namespace Emanage
''' <summary>
''' The FTP Site Manager: SiteName lists the sites that Form1.SaveFtpSites keeps, the fields show
''' the picked site's six values (name, host, user, password, local folder, web folder), Save
''' stores them joined by "^" and Delete removes the site by name.
''' </summary>
Public Class Ftp
    Inherits System.Windows.Forms.Form

    Friend WithEvents SiteName As New System.Windows.Forms.ListBox
    Friend ReadOnly Fields() As TextBox = {New TextBox, New TextBox, New TextBox, New TextBox With {.UseSystemPasswordChar = True}, New TextBox, New TextBox}
    Friend WithEvents SaveSite As New Button With {.Text = "Save"}
    Friend WithEvents DeleteSite As New Button With {.Text = "Delete"}

    Public Sub New()
        Me.Text = "Site Manager"
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New System.Drawing.Size(460, 230)
        Me.SiteName.SetBounds(8, 8, 150, 214)
        Me.Controls.Add(Me.SiteName)
        Dim Captions() As String = {"Site name", "Host", "User", "Password", "Local folder", "Web folder"}
        For i As Integer = 0 To 5
            Me.Controls.Add(New Label With {.Text = Captions(i), .Bounds = New Rectangle(168, 11 + i * 30, 80, 20)})
            Me.Fields(i).SetBounds(250, 8 + i * 30, 200, 22)
            Me.Controls.Add(Me.Fields(i))
        Next
        Me.SaveSite.SetBounds(250, 194, 95, 26)
        Me.DeleteSite.SetBounds(355, 194, 95, 26)
        Me.Controls.AddRange(New Control() {Me.SaveSite, Me.DeleteSite})
    End Sub

    Private Sub SaveSite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveSite.Click
        ' SaveFtpSites adds every stored name to SiteName again, so the list is emptied first.
        SiteName.Items.Clear()
        Form1.SaveFtpSites(String.Join("^", Fields.Select(Function(Field) Trim(Field.Text))))
    End Sub

    Private Sub DeleteSite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteSite.Click
        If SiteName.SelectedItem Is Nothing Then Return
        Dim Name As String = CStr(SiteName.SelectedItem)
        SiteName.Items.Clear()
        Form1.SaveFtpSites(Nothing, Name)
    End Sub

    ''' <summary>
    ''' Closing by the user only hides the form, as with Find, so the sites stay listed when it is
    ''' shown again.
    ''' </summary>
    Private Sub Ftp_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Hide()
        e.Cancel = (e.CloseReason = CloseReason.UserClosing)
    End Sub

    Private Sub SiteName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SiteName.SelectedIndexChanged
        Dim Sites As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Emanage++", "FTP", Nothing)
        For Each Site As String In Split(Sites, "|")
            Dim Values() As String = Split(Site, "^")
            If Values(0) = CStr(SiteName.SelectedItem) Then
                For i As Integer = 0 To Math.Min(5, Values.Length - 1)
                    Fields(i).Text = Values(i)
                Next
            End If
        Next
    End Sub
End Class
End Namespace
