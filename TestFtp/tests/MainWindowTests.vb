''' <summary>
''' Seeds one active site and one active task, opens Main, and checks three things: the site combo,
''' the site list and the task list show them; choosing the application folder in the local explorer
''' lists its App_data entry; and no dialog was recorded. Dispose disposes the form held in
''' GloBals.MainForm after each test.
''' </summary>
Public Class MainWindowTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        TestFtp.GloBals.MainForm.Dispose()
    End Sub

    <Fact>
    Public Sub MainOpensAndFillsItsListsFromTheDatabase()
        Reset()
        Sql("insert into SiteMgr (slno, SiteName, host, username, ftpPassword, port, status) values (1, 'home', '127.0.0.1', @p0, @p1, 21, 'Y')", FtpUser, FtpPass)
        Sql("insert into Schedular (id, TaskName, SiteName, LocalSource, RemoteSource, Mode, Status) values (1, 'nightly', 'home', '/tmp', '/', 'Daily', 'Y')")
        Dim main As TestFtp.Main = OpenMain()
        Assert.Contains("home", CType(Ctl(main, "CmbSiteName"), ComboBox).Items.Cast(Of Object).Select(Function(o) o.ToString))
        Assert.Equal("home", CType(Ctl(main, "lstSiteManager"), ListView).Items(0).Text)
        Assert.Equal("nightly", CType(Ctl(main, "lstTask"), ListView).Items(0).Text)
        CType(Ctl(main, "expCB"), ExplorerControls.ExpCombo).SelectFolder(AppDomain.CurrentDomain.BaseDirectory)
        Pump(200)
        Assert.Contains(CType(Ctl(main, "expLV"), ListView).Items.Cast(Of ListViewItem), Function(i) i.Text = "App_data")
        Assert.Empty(Dialogs)
    End Sub
End Class
