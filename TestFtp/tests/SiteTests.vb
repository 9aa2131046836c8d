' Issue 9: saved sites — Site Manager, quick add, the site tab, New FTP Site and Connect to URL.
Public Class SiteTests
    Implements IDisposable

    ''' <summary>
    ''' Opened in the constructor after the tables are reset and sites a and b saved. xUnit creates
    ''' a new instance for each test, so each test gets its own Main.
    ''' </summary>
    Private ReadOnly main As TestFtp.Main

    Public Sub New()
        Reset()
        Site("a", "/sites_a")
        Site("b", "/sites_b")
        main = OpenMain()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A session still open when the test ends is closed before disposing.
        If CBool(Ctl(main, "FlagConnect")) Then CallOn(main, "Disconnect")
        main.Dispose()
    End Sub

    ''' <summary>Saves a site on the shared server whose remote folder holds one file named after it.</summary>
    Private Shared Sub Site(ByVal name As String, ByVal remDir As String)
        Directory.CreateDirectory(FtpRoot & remDir)
        ' Site a gets /sites_a/a.txt on the server's disk, and site b gets /sites_b/b.txt.
        File.WriteAllText(FtpRoot & remDir & "/" & name & ".txt", "x")
        ' slno is max(slno) + 1, or 1 when the table is empty. The remaining values fill the
        ' columns in table order, with LoginMethod 'NO', ProtocolType 'FTP', port 21 and status
        ' 'Y'.
        Sql("insert into SiteMgr values ((select ifnull(max(slno), 0) + 1 from SiteMgr), @p0, '127.0.0.1', @p1, @p2, '', 'NO', 'FTP', 21, 120, 5, @p3, '', '', 'Y')", name, FtpUser, FtpPass, remDir)
    End Sub

    ''' <summary>Opens a modal dialog through Main (a menu item, or a handler given with "_Click"), runs
    ''' drive on it once its own loop runs (so its message boxes are answered), then closes it.
    ''' Other modal forms it opens go to inner.</summary>
    Private Sub Modal(ByVal opener As String, ByVal drive As Action(Of Form), Optional ByVal inner As Action(Of Form) = Nothing)
        Dim outer As Form = Nothing, fault As Exception = Nothing
        ' The first form to reach OnDialog becomes outer and runs drive. Any later form runs
        ' inner.
        OnDialog = Sub(f As Form)
                       Dim act As Action(Of Form) = If(outer Is Nothing, drive, inner)
                       If outer Is Nothing Then outer = f
                       ' BeginInvoke runs the action inside that form's modal loop, so the message
                       ' boxes it raises are answered by the usual handling.
                       f.BeginInvoke(New Action(Sub()
                                                    Try
                                                        act(f)
                                                    Catch ex As Exception
                                                        ' Only the first exception is kept.
                                                        fault = If(fault, ex)
                                                    End Try
                                                    ' outer is closed after drive. A failure also closes
                                                    ' the form it came from, so the modal call returns
                                                    ' instead of hanging. Otherwise inner forms are left
                                                    ' for inner's own OK click to close.
                                                    If f Is outer OrElse fault IsNot Nothing Then f.Close()
                                                End Sub))
                   End Sub
        ' Names ending in _Click are Main's handlers, called directly with main as sender. Other
        ' names are controls or menu items clicked by name.
        If opener.EndsWith("_Click") Then CallOn(main, opener, main, EventArgs.Empty) Else Click(main, opener)
        ' A failure inside the dialog is rethrown here, once the opener has returned.
        If fault IsNot Nothing Then Throw New Exception("in the dialog", fault)
        Assert.False(outer.Visible)
    End Sub

    Private Shared Sub Fill(ByVal form As Object, ByVal ParamArray fields() As String)
        ' fields alternate control name and text, so it needs an even count; Step 2 walks the
        ' pairs.
        For i As Integer = 0 To fields.Length - 1 Step 2
            Ctl(form, fields(i)).Text = fields(i + 1)
        Next
    End Sub

    Private Shared Sub Choose(ByVal manager As Object, ByVal name As String)
        Dim tree As TreeView = Ctl(manager, "trvSite")
        ' Only top-level nodes are searched, and First throws when none has the name.
        tree.SelectedNode = tree.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = name)
    End Sub

    Private Function Listed() As String
        Dim combo As ComboBox = Ctl(main, "CmbSiteName")
        Dim list As ListView = Ctl(main, "lstSiteManager")
        Return String.Join(",", combo.Items.Cast(Of Object)) & "|" &
            String.Join(",", list.Items.Cast(Of ListViewItem).Select(Function(i) String.Join(" ", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))))
    End Function

    ''' <summary>The named site's columns, joined by spaces.</summary>
    Private Shared Function Row(ByVal name As String, ByVal columns As String) As String
        ' "username,port" becomes username||' '||port, which yields for example "someone 2121".
        Return CStr(Sql("select " & columns.Replace(",", "||' '||") & " from SiteMgr where SiteName=@p0", name))
    End Function

    ''' <summary>Waits until Main is connected and lists the remote folder.</summary>
    Private Sub Connected(ByVal remDir As String)
        ' Tag equal to remDir shows the saved remote folder is listed, not just that the session
        ' is up.
        PumpUntil(Function() CStr(Ctl(main, "lvRemote").Tag) = remDir)
        Assert.True(CBool(Ctl(main, "FlagConnect")))
        Assert.Equal(FtpUser & " Connected@127.0.0.1:21", Ctl(main, "StLbl1").Text)
    End Sub

    <Fact>
    Public Sub SiteManagerNewSavesASiteAndMainListsIt()
        Modal("ViewDetailsToolStripMenuItem", Sub(f)
                                                  ' btnNwHost starts a new entry; once saved, the tree
                                                  ' must show c while the dialog is still open.
                                                  Click(f, "btnNwHost")
                                                  Fill(f, "txtSite", "c", "txtIP", "127.0.0.1", "txtUserName", FtpUser, "txtPassword", FtpPass, "txtRDir", "/r", "txtLDir", "/tmp")
                                                  Click(f, "btnSave")
                                                  Assert.Equal({"a", "b", "c"}, CType(Ctl(f, "trvSite"), TreeView).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                                              End Sub)
        Assert.Equal({"SiteManager", "Successfully Inserted"}, Dialogs)
        ' The form set no port or login method, so the row shows 21 and NO alongside the typed
        ' fields.
        Assert.Equal(String.Join(" ", "127.0.0.1", FtpUser, FtpPass, "NO 21 /r /tmp Y"), Row("c", "host,username,ftpPassword,LoginMethod,port,remdir,localdir,status"))
        Assert.Equal("a,b,c|a 127.0.0.1 " & FtpUser & ",b 127.0.0.1 " & FtpUser & ",c 127.0.0.1 " & FtpUser, Listed())
    End Sub

    <Fact>
    Public Sub SiteManagerSaveRefusesEmptyFieldsAndANameInUseAndFillsTheAnonymousUser()
        Dim manager As New TestFtp.SiteManager
        manager.Show()
        ' Each set leaves one required field empty in turn. The last reuses a, which already
        ' exists.
        For Each fields As String() In {({"", "h", "u", "p"}), ({"c", "", "u", "p"}), ({"c", "h", "", "p"}), ({"c", "h", "u", ""}), ({"a", "h", "u", "p"})}
            Click(manager, "btnNwHost")
            Fill(manager, "txtSite", fields(0), "txtIP", fields(1), "txtUserName", fields(2), "txtPassword", fields(3))
            Click(manager, "btnSave")
        Next
        Assert.Equal({"Please Enter Site Name", "Please Enter Host", "Please Enter User Name", "Please Enter Password", "Sorry !This Site Name Already Exists"}, Dialogs)
        ' None of the five refused saves wrote a row; only a and b remain.
        Assert.Equal(2L, Sql("select count(*) from SiteMgr"))
        ' With Anonymous chosen and user and password empty, the save is expected to store user
        ' Anonymous and LoginMethod AN.
        Fill(manager, "txtSite", "anon", "txtUserName", "", "txtPassword", "")
        Ctl(manager, "radAnonumous").Checked = True
        Click(manager, "btnSave")
        Assert.Equal("Anonymous AN", Row("anon", "username,LoginMethod"))
        manager.Close()
    End Sub

    <Fact>
    Public Sub ChoosingASiteInTheTreeShowsItsDetails()
        ' b gets AN and a local folder in the database only, so the form can show them only by
        ' reading the row.
        Sql("update SiteMgr set LoginMethod='AN', localdir='/tmp' where SiteName='b'")
        Modal("ViewDetailsToolStripMenuItem", Sub(f)
                                                  Choose(f, "b")
                                                  Assert.Equal({"b", "127.0.0.1", FtpUser, FtpPass, "/sites_b", "/tmp"}, {"txtSite", "txtIP", "txtUserName", "txtPassword", "txtRDir", "txtLDir"}.Select(Function(n) CStr(Ctl(f, n).Text)))
                                                  Assert.True(Ctl(f, "radAnonumous").Checked)
                                              End Sub)
    End Sub

    <Fact>
    Public Sub EditAndSaveChangeTheSiteAndMainsListsFollow()
        Modal("EditToolStripMenuItem", Sub(f)
                                           Choose(f, "b")
                                           Click(f, "btnEdit")
                                           ' The port is left untouched; the new name, host and
                                           ' user must reach Main's combo and site list after the
                                           ' save.
                                           Fill(f, "txtSite", "b2", "txtIP", "localhost", "txtUserName", "someone")
                                           Click(f, "btnSave")
                                       End Sub)
        Assert.Equal({"SiteManager", "Successfully Updated"}, Dialogs)
        Assert.Equal("a,b2|a 127.0.0.1 " & FtpUser & ",b2 localhost someone", Listed())
    End Sub

    <Fact>
    Public Sub EditingASiteKeepsItsPort()
        ' 2121 is set only in the database. The form showing it, and the row keeping it after an
        ' edit that changes only the user, both depend on the saved port.
        Sql("update SiteMgr set port=2121 where SiteName='b'")
        Modal("EditToolStripMenuItem", Sub(f)
                                           Choose(f, "b")
                                           Assert.Equal("2121", Ctl(f, "txtPort").Text)
                                           Click(f, "btnEdit")
                                           Fill(f, "txtUserName", "someone")
                                           Click(f, "btnSave")
                                       End Sub)
        Assert.Equal("someone 2121", Row("b", "username,port"))
        ' Index 1 is b; choosing it in Main fills txtPort from the saved row.
        Ctl(main, "CmbSiteName").SelectedIndex = 1
        Assert.Equal("2121", Ctl(main, "txtPort").Text)
    End Sub

    <Fact>
    Public Sub RemoteFolderBrowserConnectsToTheSitesPort()
        ' a relay on a free port to the shared server stands for a server on a port other than 21
        Dim relay As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ' Port 0 lets the system pick a free port, read back below from LocalEndpoint.
        relay.Start()
        ' Accepts one client and copies bytes both ways between it and the server on port 21. The
        ' copies are started, not awaited, so the continuation ends at once with RanToCompletion.
        Dim relayed As Threading.Tasks.Task = relay.AcceptTcpClientAsync().ContinueWith(Sub(accepted)
                                                                                            Dim server As New Net.Sockets.TcpClient("127.0.0.1", 21)
                                                                                            accepted.Result.GetStream.CopyToAsync(server.GetStream)
                                                                                            server.GetStream.CopyToAsync(accepted.Result.GetStream)
                                                                                        End Sub)
        Sql("update SiteMgr set port=@p0 where SiteName='b'", CType(relay.LocalEndpoint, Net.IPEndPoint).Port)
        ' The explorer gets only the site name, so it can reach the server only through b's saved
        ' port, which is the relay.
        Using explorer As New TestFtp.frmFtpExplorer("b")
            explorer.Show()
            ' Tag "/" means the server root has been listed.
            PumpUntil(Function() CStr(Ctl(explorer, "lvRemote").Tag) = "/")
            Assert.Contains("sites_b", CType(Ctl(explorer, "lvRemote"), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        End Using
        relay.Stop()
        ' Completion shows the relay accepted a connection, so the explorer used the saved port.
        Assert.Equal(Threading.Tasks.TaskStatus.RanToCompletion, relayed.Status)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSiteFromTheLists()
        Modal("ViewDetailsToolStripMenuItem", Sub(f)
                                                  Choose(f, "a")
                                                  ' The tree drops a at once; the database keeps the
                                                  ' row with status N, as checked below.
                                                  Click(f, "btnDelete")
                                                  Assert.Equal({"b"}, CType(Ctl(f, "trvSite"), TreeView).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                                              End Sub)
        Assert.Equal({"SiteManager", "Successfully Deleted"}, Dialogs)
        Assert.Equal("N", Row("a", "status"))
        Assert.Equal("b|b 127.0.0.1 " & FtpUser, Listed())
    End Sub

    <Fact>
    Public Sub BrowsePicksTheLocalFolder()
        Dim picked As String = Nothing
        Modal("ViewDetailsToolStripMenuItem", Sub(f)
                                                  Click(f, "BtnBrowse")
                                                  picked = Ctl(f, "txtLDir").Text
                                              End Sub,
              Sub(picker)
                  ' the folder browser: choose "Personal" (the home folder) under Desktop, then OK
                  Dim tree As TreeView = picker.Controls.OfType(Of TreeView).First
                  ' Picks the first child of the first top-level node in the folder browser.
                  tree.SelectedNode = tree.Nodes(0).Nodes(0)
                  picker.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
              End Sub)
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), picked)
    End Sub

    <Fact>
    Public Sub SiteManagerConnectClosesAndMainConnectsToTheSite()
        Modal("ViewDetailsToolStripMenuItem", Sub(f)
                                                  Choose(f, "b")
                                                  Click(f, "btnConnection")
                                              End Sub)
        Connected("/sites_b")
        Assert.Contains("b.txt", CType(Ctl(main, "lvRemote"), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
    End Sub

    <Fact>
    Public Sub QuickAddSavesTheQuickConnectFieldsAsASite()
        ' Fill sets CmbSiteName's text, so the new name need not be one of its items.
        Fill(main, "CmbSiteName", "quick", "txtHost", "127.0.0.1", "txtUserName", FtpUser, "txtPassword", FtpPass, "txtPort", "21")
        Click(main, "btnQuickAddToSite")
        Assert.Equal({"Successfully Inserted"}, Dialogs)
        ' The row takes host and port from the quick-connect fields and the login method NO.
        Assert.Equal("127.0.0.1 21 NO", Row("quick", "host,port,LoginMethod"))
        Assert.Contains("quick", Listed())
    End Sub

    <Fact>
    Public Sub QuickAddRefusesAnEmptyOrExistingName()
        ' An empty name and the existing a are each refused.
        For Each name As String In {"", "a"}
            Fill(main, "CmbSiteName", name, "txtHost", "127.0.0.1")
            Click(main, "btnQuickAddToSite")
        Next
        Assert.Equal({"Please Enter Valid Site Name", "Sorry !This Site Name Already Exists"}, Dialogs)
        ' Neither refused quick add wrote a row.
        Assert.Equal(2L, Sql("select count(*) from SiteMgr"))
    End Sub

    <Fact>
    Public Sub SiteTabConnectConnectsToTheChosenSite()
        Ctl(main, "tabLocalView").SelectedTab = Ctl(main, "tbpSiteManager")
        Pump(200) ' the shown tab paints before Connect's worker writes rtbLog from its thread
        ' Items(1) is b, the second saved site.
        CType(Ctl(main, "lstSiteManager"), ListView).Items(1).Selected = True
        Click(main, "ConnectToolStripMenuItem1")
        Connected("/sites_b")
        Assert.Equal("b", TestFtp.GloBals.ConnectedSiteName)
    End Sub

    <Fact>
    Public Sub NewFtpSiteAddsASiteWithTheFolderPickedInTheExplorer()
        Modal("btnNewFtpSite_Click", Sub(f)
                                         ' Protocol, port and retry are left empty; the saved row
                                         ' shows FTP, 21 and 2 for them.
                                         Fill(f, "txtSite", "new", "txtIP", "127.0.0.1", "txtUserName", FtpUser, "txtPassword", FtpPass, "txtProtoCol", "", "txtPort", "", "txtRetry", "")
                                         Click(f, "btnBrowse")
                                         ' Saving with Button1 adds the site without connecting,
                                         ' as the last assertion shows.
                                         Click(f, "Button1")
                                     End Sub,
              Sub(explorer)
                  ' FrmExplorer: open "/" in the folder tree, choose tmp, then OK
                  Dim tree As TreeView = Ctl(explorer, "ExpTree1")
                  ' Expanding the top node fills its children, so tmp can be found among them.
                  tree.Nodes(0).Expand()
                  tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "tmp")
                  Click(explorer, "Button1")
              End Sub)
        Assert.Equal({"frmSite", "FrmExplorer", "Successfully Inserted"}, Dialogs)
        ' localdir is /tmp, the folder picked in the explorer.
        Assert.Equal("127.0.0.1 NO FTP 21 2 /tmp Y", Row("new", "host,LoginMethod,ProtocolType,port,retry,localdir,status"))
        Assert.False(CBool(Ctl(main, "FlagConnect")))
    End Sub

    <Fact>
    Public Sub NewFtpSiteConnectAddsTheSiteAndMainConnects()
        Modal("btnConnectionMgr_Click", Sub(f)
                                            Fill(f, "txtSite", "new", "txtIP", "127.0.0.1", "txtUserName", FtpUser, "txtPassword", FtpPass, "txtRDir", "/sites_a")
                                            ' btnConnection saves the new site and has Main
                                            ' connect to its /sites_a folder.
                                            Click(f, "btnConnection")
                                        End Sub)
        Connected("/sites_a")
        Assert.Contains("new", Listed())
    End Sub

    <Fact>
    Public Sub ConnectToUrlKeepsTheUrlAndConnectsAnonymouslyToItsHost()
        Ctl(main, "txtPassword").Text = ""
        Modal("btnConnUrl_Click", Sub(f)
                                      Fill(f, "cmbURL", "ftp://127.0.0.1/")
                                      Click(f, "btnOK")
                                  End Sub)
        Assert.Equal({"127.0.0.1", "anonymous", "URL"}, {"txtHost", "txtUserName", "CmbSiteName"}.Select(Function(n) CStr(Ctl(main, n).Text)))
        ' The second dialog is the server's 530 refusal of the anonymous login.
        PumpUntil(Function() Dialogs.Count = 2)
        Dim offered As Object() = Nothing
        Modal("btnConnUrl_Click", Sub(f)
                                      ' offered is what the URL combo lists when opened the second
                                      ' time.
                                      offered = CType(Ctl(f, "cmbURL"), ComboBox).Items.Cast(Of Object).ToArray
                                      ' An upper-case scheme is expected to be accepted the same
                                      ' way.
                                      Fill(f, "cmbURL", "FTP://127.0.0.1/")
                                      Click(f, "btnOK")
                                  End Sub)
        PumpUntil(Function() Dialogs.Count = 4)
        ' the server takes no anonymous login: each URL connect is refused as anonymous
        Assert.Equal({"frmConnectToURL", "530", "frmConnectToURL", "530"}, Dialogs.Select(Function(d) d.Split(" "c)(0)))
        ' Only the first URL is offered on reopening.
        Assert.Equal({"ftp://127.0.0.1/"}, offered)
        ' Two URL connects leave one saved URL row.
        Assert.Equal(1L, Sql("select count(*) from tbl_url"))
    End Sub
End Class
