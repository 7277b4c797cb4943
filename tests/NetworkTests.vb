Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports Emanage

''' <summary>
''' Open Web Page, the FTP Site Manager and Upload, the Explorer panel and Favorites. The web page
''' and the FTP server are served on 127.0.0.1 by the test (the FTP server is Debian's pyftpdlib).
''' </summary>
Public Class NetworkTests
    Inherits EditorTest

    ''' <summary>
    ''' Binding to port 0 makes the system pick an unused loopback port. The listener is then
    ''' stopped so that the port number can be handed to a server the test starts itself.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim Listener As New TcpListener(IPAddress.Loopback, 0)
        Listener.Start()
        Dim Port As Integer = CType(Listener.LocalEndpoint, IPEndPoint).Port
        Listener.Stop()
        Return Port
    End Function

    ''' <summary>Fills the Site Manager's six fields and saves the site.</summary>
    Private Sub SaveSite(ByVal ParamArray Values() As String)
        Editor.SiteManagerToolStripMenuItem.PerformClick()
        Dim Manager As Ftp = DefaultForm(Of Ftp)()
        For i As Integer = 0 To 5
            Manager.Fields(i).Text = Values(i)
        Next
        Manager.SaveSite.PerformClick()
    End Sub

    ''' <summary>
    ''' Returns the captions of a drop-down's items in display order, so menus can be compared as
    ''' string arrays.
    ''' </summary>
    Private Function Names(ByVal Items As ToolStripItemCollection) As String()
        Return Items.Cast(Of ToolStripItem)().Select(Function(Item) Item.Text).ToArray()
    End Function

    <Fact>
    Public Sub OpenWebPageFetchesThePageIntoANewTab()
        Dim Port As Integer = FreePort()
        Using Server As New HttpListener()
            Server.Prefixes.Add("http://127.0.0.1:" & Port & "/")
            Server.Start()
            ' The handler answers exactly one request with a fixed page, which is all that one
            ' Open URL click needs.
            Server.BeginGetContext(Sub(Result As IAsyncResult)
                                       Dim Context As HttpListenerContext = Server.EndGetContext(Result)
                                       Dim Body() As Byte = Encoding.UTF8.GetBytes("<html><body>served</body></html>")
                                       Context.Response.OutputStream.Write(Body, 0, Body.Length)
                                       Context.Response.Close()
                                   End Sub, Nothing)
            Editor.OpenWebPageToolStripMenuItem.PerformClick()
            Dim Dialog As OpenWebPage = DefaultForm(Of OpenWebPage)()
            Dialog.ComboBoxUrl.Text = "http://127.0.0.1:" & Port & "/page.html"
            Dialog.OpenUrl.PerformClick()
            Assert.Equal("127.0.0.1:" & Port & "-page.html", Editor.TabControl1.SelectedTab.Text)
            Assert.Equal("<html><body>served</body></html>", Editor.GetText())
            ' A fetched page has no file yet, so Save asks for a name; the answer given here
            ' writes it into the test folder.
            Answering(Sub() Editor.MenuFileSave.PerformClick(), SaveAs:=Path.Combine(Folder, "page.html"))
            Assert.Empty(Messages)
            Assert.Equal("<html><body>served</body></html>", File.ReadAllText(Path.Combine(Folder, "page.html")))
            ' A second free port has nothing listening on it, so the fetch fails and the error
            ' message is shown.
            Dialog.ComboBoxUrl.Text = "http://127.0.0.1:" & FreePort() & "/"
            Answering(Sub() Dialog.OpenUrl.PerformClick())
            Assert.Equal("Can not access web page", Messages.Single())
        End Using
    End Sub

    <Fact>
    Public Sub SiteManagerListsSitesInBothUploadMenusAndDeletesThem()
        SaveSite("first", "127.0.0.1:21", "u", "p", Folder, "/")
        SaveSite("second", "127.0.0.1:21", "u", "p", Folder, "/")
        ' The third site's user name equals the second site's name, yet each list below still
        ' shows every site name once.
        SaveSite("third", "127.0.0.1:21", "second", "p", Folder, "/")
        Restart()
        ' The stored value holds the sites alone, and a start leaves it so.
        Dim Stored As String = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Emanage++", "FTP", Nothing))
        ' Entries in the stored value are separated by |, and their fields by ^, with the name
        ' first. The newest site comes first.
        Assert.Equal({"third", "second", "first"}, Stored.Split("|"c).Select(Function(Entry) Entry.Split("^"c)(0)).ToArray())
        Editor.SiteManagerToolStripMenuItem.PerformClick()
        ' The manager opened from the Site Manager menu is closed again, so the Upload submenu's
        ' own Site Manager item must be able to show it again.
        DefaultForm(Of Ftp)().Close()
        Editor.UploadToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem)().Single(Function(Item) Item.Text = "Site Manager").PerformClick()
        Dim Manager As Ftp = DefaultForm(Of Ftp)()
        Assert.True(Manager.Visible)
        Assert.Equal({"third", "second", "first"}, Manager.SiteName.Items.Cast(Of String)().ToArray())
        Assert.Equal({"third", "second", "first"}, Names(Editor.FileUploadMenu.DropDownItems))
        ' The Upload submenu also holds other items such as Site Manager, so only membership is
        ' checked here and not the full list.
        Assert.Contains("first", Names(Editor.UploadToolStripMenuItem.DropDownItems))
        Manager.SiteName.SelectedItem = "first"
        ' Selecting a site loads its fields back; field 4 is the local folder that was saved.
        Assert.Equal(Folder, Manager.Fields(4).Text)
        Manager.DeleteSite.PerformClick()
        Assert.Equal({"third", "second"}, Manager.SiteName.Items.Cast(Of String)().ToArray())
        Assert.Equal({"third", "second"}, Names(Editor.FileUploadMenu.DropDownItems))
        Assert.DoesNotContain("first", Names(Editor.UploadToolStripMenuItem.DropDownItems))
        For Each Name As String In {"third", "second"}
            Manager.SiteName.SelectedItem = Name
            Manager.DeleteSite.PerformClick()
        Next
        Assert.Empty(Editor.FileUploadMenu.DropDownItems)
        ' After a restart the manager list is still empty, which shows that the deletions were
        ' saved and not only removed from the screen.
        Restart()
        Editor.SiteManagerToolStripMenuItem.PerformClick()
        Assert.Empty(DefaultForm(Of Ftp)().SiteName.Items)
    End Sub

    <Fact>
    Public Sub UploadPutsTheFileBelowTheSitesWebFolder()
        Dim Port As Integer = FreePort()
        Dim Root As String = Path.Combine(Folder, "server")
        Directory.CreateDirectory(Path.Combine(Root, "web", "css"))
        Dim Local As String = Path.Combine(Folder, "site")
        Directory.CreateDirectory(Path.Combine(Local, "css"))
        ' The pyftpdlib module serves Root on the chosen port with write permission (-w) for the
        ' user ed with password secret. Standard error is redirected so the server's log does not
        ' reach the test output.
        Using Server As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & Port & " -w -d " & Root & " -u ed -P secret") With {.UseShellExecute = False, .RedirectStandardError = True})
            Try
                ' Makes up to 50 connection attempts 100 ms apart, about five seconds in all,
                ' until the server accepts connections. A refused attempt raises SocketException
                ' and is retried.
                For Tries As Integer = 1 To 50
                    Try
                        Using Client As New TcpClient("127.0.0.1", Port)
                        End Using
                        Exit For
                    Catch ex As SocketException
                        Threading.Thread.Sleep(100)
                    End Try
                Next
                ' The local folder Local is mapped to the remote /web folder, so a file at
                ' Local/css/a.css goes to /web/css/a.css.
                SaveSite("local", "127.0.0.1:" & Port, "ed", "secret", Local, "/web")
                Dim Sheet As String = Path.Combine(Local, "css", "a.css")
                File.WriteAllText(Sheet, "p { color: red; }")
                Editor.FileOpen(Sheet)
                ' The menu lists the newest site first, so item 0 is the site just saved.
                Editor.FileUploadMenu.DropDownItems(0).PerformClick()
                Assert.Equal("p { color: red; }", File.ReadAllText(Path.Combine(Root, "web", "css", "a.css")))
                Editor.FileOpen(MakeFile("outside.txt", "x"))
                ' A file outside the site's local folder is refused, and the message names that
                ' folder.
                Answering(Sub() Editor.FileUploadMenu.DropDownItems(0).PerformClick())
                Assert.Contains(" Out of Path " & Local, Messages.Single())
                SaveSite("wrong", "127.0.0.1:" & Port, "ed", "nope", Folder, "/web")
                ' The site saved with the wrong password is now item 0. Its failed login shows the
                ' Connection form, titled with the site name.
                Editor.FileUploadMenu.DropDownItems(0).PerformClick()
                Dim Failed As Connection = DefaultForm(Of Connection)()
                Assert.True(Failed.Visible)
                Assert.Equal("wrong", Failed.Text)
            Finally
                ' Killing the server in Finally stops it even when an assertion fails, so it does
                ' not keep holding the port.
                Server.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ExplorerListsTheSelectedFoldersFilesAndOpensOne()
        Dim FileName As String = MakeFile("index.php", "<?php ?>")
        MakeFile("notes.txt", "")
        Editor.ExplorerToolStripMenuItem.PerformClick()
        Assert.True(Editor.PanelMacro.Visible And Editor.SplitContainer1.Visible)
        ' Expanding the test folder in the tree fills ListView1 with that folder's files, in name
        ' order.
        Assert.True(Editor.ExpTree1.ExpandANode(Folder))
        Assert.Equal({"index.php", "notes.txt"}, Editor.ListView1.Items.Cast(Of ListViewItem)().Select(Function(Item) Item.Text).ToArray())
        Editor.ListView1.Items(0).Selected = True
        ' OnDoubleClick is protected, so it is called through reflection to raise the double-click
        ' that opens the selected file.
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Editor.ListView1, {EventArgs.Empty})
        ' The tab's tooltip holds the full path of the opened file.
        Assert.Equal(FileName, Editor.TabControl1.SelectedTab.ToolTipText)
    End Sub

    <Fact>
    Public Sub FavoritesAreAddedOpenTheExplorerAndAreEmptied()
        Dim Sub1 As String = Path.Combine(Folder, "one")
        Directory.CreateDirectory(Sub1)
        File.WriteAllText(Path.Combine(Sub1, "a.php"), "")
        ' Add to Favorites takes the folder from FolderBrowserDialog1, so setting SelectedPath
        ' beforehand decides what is added.
        Editor.FolderBrowserDialog1.SelectedPath = Sub1
        Answering(Sub() Editor.AddToFavoritesToolStripMenuItem.PerformClick())
        Assert.Equal(Sub1, Editor.FavoritesToolStripMenuItem.DropDownItems(0).Text)
        Editor.FolderBrowserDialog1.SelectedPath = Folder
        Answering(Sub() Editor.FavoritesToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem)().Single(Function(Item) Item.Text = "Add to Favorites").PerformClick())
        ' Each new favorite goes to the top, so Folder now comes before Sub1. The menu's command
        ' items follow the favorites, so only the first two captions are compared.
        Assert.Equal({Folder, Sub1}, Names(Editor.FavoritesToolStripMenuItem.DropDownItems).Take(2).ToArray())
        ' Clicking a favorite shows the Explorer and lists that folder, here Sub1 with its one
        ' file.
        Editor.FavoritesToolStripMenuItem.DropDownItems(1).PerformClick()
        Assert.True(Editor.SplitContainer1.Visible)
        Assert.Equal("a.php", Editor.ListView1.Items.Cast(Of ListViewItem)().Single().Text)
        Editor.FavoritesToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem)().Single(Function(Item) Item.Text = "Empty Favorites List").PerformClick()
        ' Emptying the list removes every favorite and leaves only the Add to Favorites command.
        Assert.Equal({"Add to Favorites"}, Names(Editor.FavoritesToolStripMenuItem.DropDownItems))
    End Sub
End Class
