' Drives Main against the shared FTP server, whose files sit on disk under FtpRoot. Each test
' writes a remote folder straight to that disk with Remote, then connects by seeding a saved site
' through OpenSite or by typing the quick-connect fields. It then acts through buttons, context
' menus and non-public members reached by name, and checks the remote list, status label, log and
' recorded dialogs. The field main holds the form a test opened, and Dispose ends a live session
' before disposing it. System.Reflection is imported for the BindingFlags that reach the private
' idle counter.
Imports System.Reflection

' Issue 7: connecting to the shared FTP server from Main and working on the remote side.
Public Class RemoteSiteTests
    Implements IDisposable

    ''' <summary>
    ''' Set by OpenSite or by the test itself; it stays Nothing when a test fails before Main opens,
    ''' which Dispose checks first.
    ''' </summary>
    Private main As TestFtp.Main

    Public Sub Dispose() Implements IDisposable.Dispose
        If main Is Nothing Then Return
        ' A session still open when the test ends is closed before disposing, so the next test
        ' starts without one.
        If CBool(Ctl(main, "FlagConnect")) Then CallOn(main, "Disconnect")
        main.Dispose()
    End Sub

    ''' <summary>Makes a fresh folder under the FTP root with the given entries (a trailing "/"
    ''' makes a folder, anything else a file) and returns its remote path.</summary>
    Private Shared Function Remote(ByVal name As String, ByVal ParamArray entries() As String) As String
        Dim dir As String = Path.Combine(FtpRoot, name)
        ' Deleting first leaves the folder empty even when an earlier run left entries in it.
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        Directory.CreateDirectory(dir)
        For Each entry As String In entries
            Dim p As String = Path.Combine(dir, entry)
            ' For "sub/b.txt" this creates dir\sub and then writes b.txt into it. For "sub/" it
            ' creates dir\sub only. For a plain "a.txt" the parent is dir itself.
            Directory.CreateDirectory(If(entry.EndsWith("/"), p, Path.GetDirectoryName(p)))
            If Not entry.EndsWith("/") Then File.WriteAllText(p, "x")
        Next
        ' The path is relative to the server root: "conn_browse" gives "/conn_browse". Callers put
        ' FtpRoot in front when they need the disk path.
        Return "/" & name
    End Function

    ''' <summary>Opens Main with a saved site for remDir, chooses it in CmbSiteName and connects.</summary>
    Private Sub OpenSite(ByVal remDir As String, Optional ByVal localDir As String = "")
        Reset()
        ' remDir and localDir are passed as @p2 and @p3; an omitted localDir is saved as an empty
        ' string.
        Sql("insert into SiteMgr (slno, SiteName, host, username, ftpPassword, port, remdir, localdir, status) values (1, 'conn', '127.0.0.1', @p0, @p1, 21, @p2, @p3, 'Y')", FtpUser, FtpPass, remDir, localDir)
        main = OpenMain()
        ' The table holds only this one site, so index 0 chooses it and fills the connection
        ' fields used by the click below.
        CType(Ctl(main, "CmbSiteName"), ComboBox).SelectedIndex = 0
        Click(main, "btnQuickConnect1")
        ' The wait ends only when the remote list's Tag equals remDir, meaning that folder is
        ' listed, not merely that the session is up.
        PumpUntil(Function() CStr(Remotes.Tag) = remDir)
    End Sub

    Private ReadOnly Property Remotes As ListView
        Get
            Return CType(Ctl(main, "lvRemote"), ListView)
        End Get
    End Property

    Private Function Names() As String()
        ' Sorted, so assertions compare names without depending on the order the server sends them
        ' in.
        Return Remotes.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(n) n).ToArray()
    End Function

    ''' <summary>Right-clicks lvRemote and chooses the named item of its menu.</summary>
    Private Sub RemoteMenu(ByVal item As String)
        ' The menu is shown over lvRemote first so that its item can then be clicked through the
        ' form by name.
        CType(Ctl(main, "cmuRemoteList"), ContextMenuStrip).Show(Remotes, 5, 5)
        Click(main, item)
    End Sub

    ''' <summary>Answers the next input boxes with the given folder name.</summary>
    Private Sub AnswerInput(ByVal text As String)
        ' The handler stays in place until OnDialog is set again. Every later input box gets text
        ' in its first text box and is closed by its accept button.
        OnDialog = Sub(f As Form)
                       f.Controls.OfType(Of TextBox).First.Text = text
                       f.AcceptButton.PerformClick()
                   End Sub
    End Sub

    <Fact>
    Public Sub QuickConnectRefusesNoHostTriesAnonymousOnPort21ThenLogsIn()
        ' An empty conn_quick folder makes the root listing after a successful login contain a
        ' known name.
        Remote("conn_quick")
        Reset()
        main = OpenMain()
        ' No host has been entered yet, so this click is expected to stop with a single message
        ' and no connection attempt.
        Click(main, "btnQuickConnect1")
        Assert.Equal({"Plase Enter Host Address"}, Dialogs)
        Ctl(main, "txtHost").Text = "127.0.0.1"
        ' Only host and a wrong password are given. The test expects Anonymous and port 21 to be
        ' filled in and tried, and the server to refuse with a 530 reply.
        Ctl(main, "txtPassword").Text = "bad"
        Click(main, "btnQuickConnect1")
        PumpUntil(Function() Dialogs.Count = 2)
        Assert.Equal("Anonymous", Ctl(main, "txtUserName").Text)
        Assert.Equal("21", Ctl(main, "txtPort").Text)
        Assert.StartsWith("530 ", Dialogs(1))
        Assert.False(CBool(Ctl(main, "FlagConnect")))

        Ctl(main, "txtUserName").Text = FtpUser
        Ctl(main, "txtPassword").Text = FtpPass
        ' btnConnect, not the quick-connect button, makes the second attempt with the real
        ' credentials.
        Click(main, "btnConnect")
        PumpUntil(Function() Names.Contains("conn_quick"))
        Dim folder As ListViewItem = Pick(Remotes, "conn_quick")
        ' Folders get image index 0, sub-item 3 holds the folder they sit in (here the root "/"),
        ' and sub-item 4 holds the type.
        Assert.Equal(0, folder.ImageIndex)
        Assert.Equal({"/", "Folder"}, {folder.SubItems(3).Text, folder.SubItems(4).Text})
        Assert.Equal("/", Ctl(main, "CmbRemoteCurrentDir").Text)
        ' 230 is the FTP reply for a completed login, so finding it in rtbLog shows the server
        ' accepted the credentials.
        Assert.Contains("230 ", Ctl(main, "rtbLog").Text)
        Assert.Equal(FtpUser & " Connected@127.0.0.1:21", Ctl(main, "StLbl1").Text)
        Assert.True(Ctl(main, "btnDisconnect").Enabled AndAlso Ctl(main, "btnReconnect").Enabled)
        ' The successful login added no dialog beyond the two from the first attempts.
        Assert.Equal(2, Dialogs.Count)
    End Sub

    <Fact>
    Public Sub UnknownHostShowsCouldNotResolve()
        Reset()
        main = OpenMain()
        ' The .invalid top-level name is reserved and never resolves, so the lookup fails without
        ' depending on the network.
        Ctl(main, "txtHost").Text = "nosuchhost.invalid"
        Click(main, "btnQuickConnect1")
        PumpUntil(Function() Dialogs.Count > 0)
        Assert.Equal({"Could not resolve hostname"}, Dialogs)
        Assert.False(CBool(Ctl(main, "FlagConnect")))
    End Sub

    <Fact>
    Public Sub SavedSiteFillsTheFieldsAndOpensItsRemoteAndLocalFolders()
        Dim local As String = Path.Combine(Path.GetTempPath(), "conn_local")
        Directory.CreateDirectory(local)
        File.WriteAllText(Path.Combine(local, "mine.txt"), "x")
        ' The local folder holds mine.txt, so the local pane can only list it if the site's saved
        ' localdir was applied.
        OpenSite(Remote("conn_site", "f.txt"), local)
        Assert.Equal({"127.0.0.1", FtpUser, FtpPass, "21"}, {"txtHost", "txtUserName", "txtPassword", "txtPort"}.Select(Function(n) CStr(Ctl(main, n).Text)))
        Dim item As ListViewItem = Pick(Remotes, "f.txt")
        ' A file gets an image index above 0, unlike a folder. Sub-item 1 is "1" because the file
        ' holds the single character "x".
        Assert.True(item.ImageIndex > 0)
        Assert.Equal({"1", "/conn_site", "File"}, {item.SubItems(1).Text, item.SubItems(3).Text, item.SubItems(4).Text})
        Assert.Equal("/conn_site", Ctl(main, "CmbRemoteCurrentDir").Text)
        Assert.Equal(local, CType(Ctl(main, "expCB"), ExplorerControls.ExpCombo).SelectedItem.CShItem.Path)
        PumpUntil(Function() CType(Ctl(main, "expLV"), ListView).Items.Cast(Of ListViewItem).Any(Function(i) i.Text = "mine.txt"))
    End Sub

    <Fact>
    Public Sub BrowseOpensFoldersGoesUpRefreshesAndChangesTheView()
        ' sub1 is "/conn_browse/sub", the Tag value the list should take after entering the sub
        ' folder.
        Dim sub1 As String = Remote("conn_browse", "a.txt", "sub/b.txt") & "/sub"
        OpenSite("/conn_browse")
        Pick(Remotes, "sub")
        ' OnDoubleClick is protected in ListView, so it is raised by name with the sub item
        ' selected.
        CallOn(Remotes, "OnDoubleClick", EventArgs.Empty)
        PumpUntil(Function() CStr(Remotes.Tag) = sub1)
        Assert.Equal({"b.txt"}, Names)
        Click(main, "btnRemoteUp")
        PumpUntil(Function() CStr(Remotes.Tag) = "/conn_browse")
        Assert.Equal({"a.txt", "sub"}, Names)
        Dim combo As ComboBox = Ctl(main, "CmbRemoteCurrentDir")
        ' The test expects the current-directory combo to keep visited folders, so choosing sub1
        ' there goes back into it.
        combo.SelectedIndex = combo.Items.IndexOf(sub1)
        PumpUntil(Function() CStr(Remotes.Tag) = sub1)

        ' c.txt is written on the server's disk behind the client, so only a refresh can bring it
        ' into the list.
        File.WriteAllText(FtpRoot & sub1 & "/c.txt", "x")
        RemoteMenu("mnuRemRefresh")
        ' Checked straight after the click with no wait, so the refresh must have filled the list
        ' by the time the click returns.
        Assert.Equal({"b.txt", "c.txt"}, Names)
        File.Delete(FtpRoot & sub1 & "/c.txt")
        Pick(Remotes, "b.txt")
        ' btnRefresh is expected to refresh the list even while a file is selected.
        Click(main, "btnRefresh")
        Assert.Equal({"b.txt"}, Names)

        Click(main, "btnView2")
        Assert.True(CType(Ctl(main, "ViewMenu1"), ContextMenuStrip).Visible)
        Click(main, "mnuList1")
        Assert.Equal(View.List, Remotes.View)
        Click(main, "mnuDetails1")
        Assert.Equal(View.Details, Remotes.View)
        ' Closes the view menu opened by btnView2 so it is not left open after the test.
        CType(Ctl(main, "ViewMenu1"), ContextMenuStrip).Close()
    End Sub

    <Fact>
    Public Sub NewFolderRenameAndDeleteFilesAndFoldersWithContents()
        ' dir is the server disk path. The d folder holds a nested e/f.txt and g.txt, so deleting
        ' d must remove its contents too.
        Dim dir As String = FtpRoot & Remote("conn_edit", "a.txt", "d/e/f.txt", "d/g.txt")
        OpenSite("/conn_edit")
        AnswerInput("n1")
        RemoteMenu("mnuCreateNew")
        Remotes.Focus()
        ' Lets the focus change reach the form before NewFolder is clicked with the list focused.
        Pump(100)
        AnswerInput("n2")
        Click(main, "NewFolder")
        Assert.Equal({"a.txt", "d", "n1", "n2"}, Names)

        Pick(Remotes, "n1")
        RemoteMenu("mnuRemRen")
        ' The menu rename and, below, btnRename each put the selected item into label editing,
        ' which TypeLabel completes with the new name.
        TypeLabel(Remotes, "n1r")
        Pick(Remotes, "a.txt")
        Click(main, "btnRename")
        TypeLabel(Remotes, "b.txt")
        Assert.Equal({"b.txt", "d", "n1r", "n2"}, Names)

        ' Deletes run on a worker thread; the cursor is still set on the form's own.
        Dim offThread As New List(Of Boolean)
        ' InvokeRequired is True only when read on a thread other than the form's, so any True
        ' entry fails the last assertion.
        AddHandler main.CursorChanged, Sub(s, e) offThread.Add(main.InvokeRequired)
        Pick(Remotes, "b.txt")
        RemoteMenu("MnuRemDel")
        PumpUntil(Function() Not Names.Contains("b.txt"))
        Pick(Remotes, "d")
        Remotes.Focus()
        Click(main, "btnDelete")
        PumpUntil(Function() Not Names.Contains("d"))
        Pick(Remotes, "n2")
        ' The third delete path is the Delete key, raised through the list's protected OnKeyDown.
        CallOn(Remotes, "OnKeyDown", New KeyEventArgs(Keys.Delete))
        PumpUntil(Function() Not Names.Contains("n2"))
        ' The server's disk is checked as well as the list: after three deletes only n1r may be
        ' left.
        Assert.Equal({"n1r"}, Directory.GetFileSystemEntries(dir).Select(Function(p) Path.GetFileName(p)))
        Assert.Equal({"n1r"}, Names)
        Assert.DoesNotContain(True, offThread)
    End Sub

    <Fact>
    Public Sub ReconnectOpensANewSessionAndDisconnectEndsIt()
        OpenSite(Remote("conn_link", "a.txt"))
        ' The old session object is kept to prove that reconnecting replaces it instead of reusing
        ' it.
        Dim first As Object = Ctl(main, "ftp")
        ' Yes answers the reconnect confirmation that the click raises.
        Answer = DialogResult.Yes
        Click(main, "btnReconnect")
        PumpUntil(Function() Remotes.Items.Count > 0)
        Assert.Equal({"Are You Sure Want to Reconnect"}, Dialogs)
        Assert.NotSame(first, Ctl(main, "ftp"))

        Click(main, "btnDisconnect")
        ' Checked with no wait, so Disconnect clears ftp, the list, the status label and the
        ' buttons and keep-alive timer before the click returns.
        Assert.False(CBool(Ctl(main, "FlagConnect")))
        Assert.Null(Ctl(main, "ftp"))
        Assert.Empty(Remotes.Items)
        Assert.Equal("Not Connected", Ctl(main, "StLbl1").Text)
        Assert.False(Ctl(main, "btnDisconnect").Enabled OrElse Ctl(main, "btnReconnect").Enabled OrElse Ctl(main, "tmrNoOp").Enabled)
    End Sub

    <Fact>
    Public Sub IdleCheckDisconnectsAfterMoreThan15Minutes()
        OpenSite(Remote("conn_idle", "a.txt"))
        ' idleMin is private, so reflection sets it. The test expects the first tick (from 14) to
        ' keep the session and the second to end it.
        main.GetType.GetField("idleMin", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(main, 14)
        CallOn(main, "ChkStatus_Tick", main, EventArgs.Empty)
        Assert.True(CBool(Ctl(main, "FlagConnect")))
        CallOn(main, "ChkStatus_Tick", main, EventArgs.Empty)
        Assert.False(CBool(Ctl(main, "FlagConnect")))
        Assert.Equal("Not Connected", Ctl(main, "StLbl1").Text)
    End Sub

    <Fact>
    Public Sub NoOpTimerKeepsTheSessionAlive()
        OpenSite(Remote("conn_noop", "a.txt"))
        ' A 200 ms interval makes the keep-alive fire within the wait. 200 is the FTP reply to an
        ' accepted NOOP.
        CType(Ctl(main, "tmrNoOp"), Timers.Timer).Interval = 200
        Dim log As RichTextBox = Ctl(main, "rtbLog")
        ' Waits at most 5000 ms for the reply to appear at the start of rtbLog.
        PumpUntil(Function() log.Text.StartsWith("200 "), 5000)
    End Sub
End Class
