' Issue 10: the scheduler (tasks, the scheduled run, the log view, the tray) against the shared FTP server.
Public Class SchedulerTests
    Implements IDisposable

    ''' <summary>
    ''' Set by Open. It stays Nothing in tests that show NewTask on its own, which Dispose checks.
    ''' </summary>
    Private main As TestFtp.Main
    ''' <summary>
    ''' Actions keyed by form Name. One OnDialog handler serves them all, so each OnForm call adds
    ''' to the map, and a form seen again later runs the same action.
    ''' </summary>
    Private ReadOnly handlers As New Dictionary(Of String, Action(Of Form))
    ''' <summary>
    ''' Forms opened with Show are kept here so Dispose disposes them even when a test fails midway.
    ''' </summary>
    Private ReadOnly shown As New List(Of Form)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In shown
            f.Dispose()
        Next
        If main Is Nothing Then Return
        If CBool(Ctl(main, "FlagConnect")) Then CallOn(main, "Disconnect")
        main.Dispose()
    End Sub

    ''' <summary>Runs act on the named modal form once its own loop runs, so the dialogs it opens are
    ''' answered too; other modal forms are closed.</summary>
    Private Sub OnForm(ByVal name As String, ByVal act As Action(Of Form))
        handlers(name) = act
        ' BeginInvoke defers the action until the dialog's own modal loop runs. Message boxes the
        ' action raises then come up inside that loop and are answered too.
        OnDialog = Sub(f As Form) f.BeginInvoke(New MethodInvoker(Sub() If handlers.ContainsKey(f.Name) Then handlers(f.Name)(f) Else f.Close()))
    End Sub

    ''' <summary>Empties the tables and saves the site "conn" for the shared server.</summary>
    Private Shared Sub ResetWithSite()
        Reset()
        Sql("insert into SiteMgr (slno, SiteName, host, username, ftpPassword, port, status) values (1, 'conn', '127.0.0.1', @p0, @p1, 21, 'Y')", FtpUser, FtpPass)
    End Sub

    ''' <summary>Saves an active task (weekday Friday, month day 5, every 3 days; no shutdown).</summary>
    Private Shared Sub Task(ByVal id As Integer, ByVal name As String, ByVal mode As String, ByVal day As String, ByVal time As String, Optional ByVal site As String = "conn", Optional ByVal local As String = "/tmp", Optional ByVal remote As String = "/", Optional ByVal type As String = "U")
        ' Values follow the table's column order: id, name, site, local, remote and mode; then
        ' Friday, 5 and 3; then day as SelectedDate, time and type; then status 'Y', an empty
        ' value and shut 'N'.
        Sql("insert into Schedular values (@p0, @p1, @p2, @p3, @p4, @p5, 'Friday', '5', '3', @p6, @p7, @p8, 'Y', '', 'N')", id, name, site, local, remote, mode, day, time, type)
    End Sub

    ''' <summary>The task's time as the program writes it: hours unpadded, minutes padded.</summary>
    Private Shared Function HourMin(ByVal t As Date) As String
        ' 9:05 gives "9:05" and 14:00 gives "14:00"; the hour is never padded with a zero.
        Return t.Hour & ":" & t.Minute.ToString("00")
    End Function

    Private Shared Function Column(ByVal name As String, ByVal col As String) As String
        ' Only rows with Status 'Y' are read, so these checks ignore rows that are no longer
        ' active.
        Return CStr(Sql("select " & col & " from Schedular where TaskName=@p0 and Status='Y'", name))
    End Function

    ''' <summary>Opens Main with its schedule timer stopped, so that only the test starts tasks.</summary>
    Private Sub Open()
        main = OpenMain()
        ' With tmrSchedule stopped, a due task cannot start on its own; tests start it through
        ' Tick instead.
        CType(Ctl(main, "tmrSchedule"), Timer).Enabled = False
    End Sub

    Private Function Show(Of T As Form)(ByVal f As T) As T
        shown.Add(f)
        f.Show()
        ' DoEvents lets Load and the first paint run before the test reads the form's controls.
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Tasks(ByVal owner As Object) As String()
        Return CType(Ctl(owner, "lstTask"), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Public Sub SchedularListsTasksAndAddsEditsDeletesViewsTheLogAndChangesTheView()
        ResetWithSite()
        Task(1, "t1", "Daily", "", "9:05")
        ' One Scheduled and one Normal log row; the log viewer below is expected to list only the
        ' Scheduled a.txt.
        Sql("insert into log (slno, name, type, Status) values (1, 'a.txt', 'Scheduled', 'COMPLETE'), (2, 'b.txt', 'Normal', 'COMPLETE')")
        Open()
        CType(Ctl(main, "expCB"), ExplorerControls.ExpCombo).SelectFolder(AppDomain.CurrentDomain.BaseDirectory)
        Dim local As ListView = Ctl(main, "expLV")
        PumpUntil(Function() local.Items.Count > 0)
        ' With an item selected in the local explorer, ScheduleMenuItem opens the Schedular
        ' dialog, which is checked only by its recorded name.
        local.Items(0).Selected = True
        CType(Ctl(main, "CmnuList"), ContextMenuStrip).Show(local, 5, 5)
        Click(main, "ScheduleMenuItem")
        Assert.Equal({"Schedular"}, Dialogs)

        ' Shown modelessly so the test can click into it; the dialogs it opens are still modal and
        ' go through OnForm.
        Dim s As TestFtp.Schedular = Show(New TestFtp.Schedular)
        Dim item As ListViewItem = CType(Ctl(s, "lstTask"), ListView).Items(0)
        ' Sub-items 0 to 4 are name, site, local folder, remote folder and mode; 9 and 10 are time
        ' and type.
        Assert.Equal({"t1", "conn", "/tmp", "/", "Daily", "9:05", "U"}, {0, 1, 2, 3, 4, 9, 10}.Select(Function(i) item.SubItems(i).Text))
        OnForm("NewTask", Sub(f)
                              Ctl(f, "txtTaskName").Text = "t2"
                              Ctl(f, "txtLDir").Text = "/tmp"
                              Ctl(f, "txtRDir").Text = "/"
                              Click(f, "btnSave")
                          End Sub)
        Click(s, "btnNewTask")
        Assert.Equal({"t1", "t2"}, Tasks(s))

        ' Yes answers the edit and delete confirmations that follow.
        Answer = DialogResult.Yes
        Dim loaded As String = ""
        OnForm("frmTaskEdit", Sub(f)
                                  CType(Ctl(f, "Timer1"), Timer).Interval = 1 ' the next minute comes before the user saves
                                  ' Lets Timer1 fire before the fields are read and changed.
                                  Pump(200)
                                  ' Captures what the edit form loaded for t1: name, site, time as
                                  ' H:mm and whether Daily is checked.
                                  loaded = Ctl(f, "txtTaskName").Text & " " & Ctl(f, "cmbSiteName").Text & " " & CType(Ctl(f, "dtpTime"), DateTimePicker).Value.ToString("H:mm") & " " & Ctl(f, "radDaily").Checked
                                  Ctl(f, "txtTaskName").Text = "t1b"
                                  ' A chosen date of today at 0:00 has already passed, so the
                                  ' first save is expected to be refused with the date message.
                                  Ctl(f, "radSelDate").Checked = True
                                  Ctl(f, "dtpSelDate").Value = Date.Today
                                  Ctl(f, "dtpTime").Value = Date.Today
                                  Click(f, "btnSave")
                                  ' Switching to Monthly lets the second save go through.
                                  Ctl(f, "radMonthly").Checked = True
                                  Click(f, "btnSave")
                              End Sub)
        CType(Ctl(s, "lstTask"), ListView).Items(0).Selected = True
        Click(s, "btnEdittask")
        Assert.Equal("t1 conn 9:05 True", loaded)
        Assert.Equal({"t1b", "t2"}, Tasks(s))
        Dim today As Date = Date.Today
        ' Monthly at an already passed 0:00 starts today only on the 1st, otherwise on the 1st of
        ' next month. On the 15th of March, for example, the expected date is 1 April. The id is
        ' still 1.
        Assert.Equal("1 Month " & CStr(If(today.Day > 1, New Date(today.Year, today.Month, 1).AddMonths(1), today)) & " 0:00", Column("t1b", "id || ' ' || Mode || ' ' || SelectedDate || ' ' || Time"))

        CType(Ctl(s, "lstTask"), ListView).Items(1).Selected = True
        Click(s, "btnDelTask")
        Assert.Equal({"t1b"}, Tasks(s))
        ' The deleted t2 no longer has an active row.
        Assert.Equal(0L, Sql("select count(*) from Schedular where TaskName='t2' and Status='Y'"))

        Dim logged As String() = Nothing
        OnForm("frmViewScheduledTak", Sub(f)
                                          ' Skips the grid's empty new-row placeholder and reads
                                          ' the first cell of each log row.
                                          logged = CType(Ctl(f, "dtgLog"), DataGridView).Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
                                          f.Close()
                                      End Sub)
        Click(s, "btnViewLog")
        Assert.Equal({"a.txt"}, logged)
        ' The full order of recorded messages and dialog names across the whole test, from the
        ' Schedular dialog to the log viewer.
        Assert.Equal({"Schedular", "NewTask", "Successfully Inserted", " Are Sure Want to Edit This Task t1", "frmTaskEdit", "Plese Select Valid Date and Time", "Successfully Inserted",
                      " Are Sure Want to Delete This Task t2", "Successfully Deleted", "frmViewScheduledTak"}, Dialogs)

        Dim list As ListView = Ctl(s, "lstTask")
        For Each v In {"mnuIcons", "mnuList", "mnuDetails", "mnuThumbnails", "mnuTiles"}
            CType(Ctl(s, "viewMenu"), ContextMenuStrip).Show(list, 5, 5)
            Click(s, v)
            ' mnuList, mnuDetails and mnuTiles map to their own views. mnuIcons and mnuThumbnails
            ' are both expected to give LargeIcon.
            Assert.Equal(If(v = "mnuList", View.List, If(v = "mnuDetails", View.Details, If(v = "mnuTiles", View.Tile, View.LargeIcon))), list.View)
        Next
    End Sub

    <Fact>
    Public Sub MainTaskMenuAddsEditsDeletesTheChosenTaskAndViewsTheLog()
        ResetWithSite()
        Open()
        Dim list As ListView = Ctl(main, "lstTask")
        Dim menu As ContextMenuStrip = Ctl(main, "cmsSchedular")
        menu.Show(list, 5, 5)
        ' With no task yet, and so none selected, edit and delete are expected to warn instead of
        ' opening a form.
        Click(main, "EditTaskToolStripMenuItem")
        Click(main, "DeleteTaskToolStripMenuItem")
        OnForm("NewTask", Sub(f)
                              Ctl(f, "txtTaskName").Text = "m1"
                              Ctl(f, "txtLDir").Text = "/tmp"
                              Ctl(f, "txtRDir").Text = "/"
                              Click(f, "btnSave")
                          End Sub)
        Click(main, "AddNewToolStripMenuItem")
        Assert.Equal({"m1"}, Tasks(main))
        ' The shared dataset in GloBals must gain the new row too, not only the list.
        Assert.Equal(1, TestFtp.GloBals.dsSchedule.Tables(0).Rows.Count)

        Answer = DialogResult.Yes
        Dim loaded As String = ""
        OnForm("frmTaskEdit", Sub(f)
                                  ' Only the loaded name is checked; closing without saving leaves
                                  ' m1 as it was.
                                  loaded = Ctl(f, "txtTaskName").Text
                                  f.Close()
                              End Sub)
        list.Items(0).Selected = True
        Click(main, "EditTaskToolStripMenuItem")
        Assert.Equal("m1", loaded)
        list.Items(0).Selected = True
        Click(main, "DeleteTaskToolStripMenuItem")
        Assert.Empty(Tasks(main))
        Assert.Equal(0, TestFtp.GloBals.dsSchedule.Tables(0).Rows.Count)
        Click(main, "ViewLogToolStripMenuItem")
        Assert.Equal({"Please Select A Task To Edit", "Please Select A Task To Delete", "NewTask", "Successfully Inserted", " Are Sure Want to Edit This Task m1", "frmTaskEdit",
                      " Are Sure Want to Delete This Task m1", "Successfully Deleted", "frmViewScheduledTak"}, Dialogs)
    End Sub

    ''' <summary>Each mode works out the first run date its own way (time 0:00 has passed today).</summary>
    Public Shared Iterator Function Modes() As IEnumerable(Of Object())
        ' Each row gives the radio button, the picker to set ("" for none), its index, the stored
        ' mode and the expected first date. For Weekly the index (DayOfWeek + 1) Mod 7 gives
        ' tomorrow's weekday, wrapping a Saturday (6) round to 0, and tomorrow is expected. SelDay
        ' index 2 expects today + 3. SelDate expects the today + 10 that the test sets in
        ' dtpSelDate.
        Dim today As Date = Date.Today
        Yield {"radDaily", "", 0, "Daily", today}
        Yield {"radWeekly", "cmbWeekly", (today.DayOfWeek + 1) Mod 7, "Week", today.AddDays(1)}
        Yield {"radMonthly", "cmbMonthly", 0, "Month", If(today.Day > 1, New Date(today.Year, today.Month, 1).AddMonths(1), today)}
        Yield {"radSelDay", "cmbDay", 2, "SelDay", today.AddDays(3)}
        Yield {"radSelDate", "", 0, "SelDate", today.AddDays(10)}
    End Function

    <Theory, MemberData(NameOf(Modes))>
    Public Sub NewTaskSavesEachModeWithItsFirstDateAndTime(ByVal radio As String, ByVal picker As String, ByVal index As Integer, ByVal mode As String, ByVal first As Date)
        ResetWithSite()
        ' NewTask is shown here without Open, so the database connection and an empty schedule
        ' DataSet are set up by hand.
        TestFtp.GloBals.ConnectDB()
        TestFtp.GloBals.dsSchedule = New DataSet
        Dim f As TestFtp.NewTask = Show(New TestFtp.NewTask)
        Ctl(f, "txtTaskName").Text = "n1"
        Ctl(f, "txtLDir").Text = "/tmp"
        Ctl(f, "txtRDir").Text = "/"
        Ctl(f, radio).Checked = True
        If picker <> "" Then Ctl(f, picker).SelectedIndex = index
        Ctl(f, "dtpSelDate").Value = Date.Today.AddDays(10)
        CallOn(Ctl(f, "dtpTime"), "OnEnter", EventArgs.Empty) ' the user goes to the time picker and picks 0:00
        Ctl(f, "dtpTime").Value = Date.Today
        CType(Ctl(f, "Timer1"), Timer).Interval = 1 ' the next minute comes before the user saves
        ' Lets Timer1 fire before saving.
        Pump(200)
        Click(f, "btnSave")
        Assert.Equal({"Successfully Inserted"}, Dialogs)
        ' The columns are joined with the SQL || operator, so a Daily row reads "Daily <today>
        ' 0:00 U N".
        Assert.Equal(mode & " " & CStr(first) & " 0:00 U N", Column("n1", "Mode || ' ' || SelectedDate || ' ' || Time || ' ' || type || ' ' || shut"))
    End Sub

    <Fact>
    Public Sub NewTaskRefusesMissingEntriesAMissingDownloadFolderAPastDateAndANameInUse()
        ResetWithSite()
        ' The seeded t1 makes the last save hit the name-in-use check.
        Task(1, "t1", "Daily", "", "9:05")
        TestFtp.GloBals.ConnectDB()
        Dim f As TestFtp.NewTask = Show(New TestFtp.NewTask)
        Ctl(f, "radDownload").Checked = True
        Ctl(f, "txtLDir").Text = "/no/such/folder"
        ' The download folder is checked first: the task name is still empty, yet this save is
        ' expected to report only the folder.
        Click(f, "btnSave")
        Ctl(f, "radUpload").Checked = True
        Click(f, "btnSave")
        Ctl(f, "txtTaskName").Text = "t1"
        Ctl(f, "cmbSiteName").SelectedIndex = -1
        ' With the name t1 entered and no site chosen, the site check comes next. The name is not
        ' yet reported as taken.
        Click(f, "btnSave")
        Ctl(f, "cmbSiteName").SelectedIndex = 0
        Ctl(f, "txtLDir").Text = ""
        Click(f, "btnSave")
        Ctl(f, "txtLDir").Text = "/tmp"
        Ctl(f, "txtRDir").Text = "/"
        Ctl(f, "radSelDate").Checked = True
        Ctl(f, "dtpSelDate").Value = Date.Today.AddDays(-1)
        Ctl(f, "dtpTime").Value = Date.Today
        ' Yesterday's date is refused before the name is checked.
        Click(f, "btnSave")
        Ctl(f, "radDaily").Checked = True
        ' Only once every other field passes is t1 found to be in use.
        Click(f, "btnSave")
        Assert.Equal({"Please Specify a Local Valid Directory for Download", "Plase Enter A Task Name", "Please Select Site Name", "Please Select Source and Destination",
                      "Plese Select Valid Date and Time", "Sorry !This Task Name Already Exists"}, Dialogs)
        ' None of the six refused saves wrote a row; only the seeded t1 remains.
        Assert.Equal(1L, Sql("select count(*) from Schedular"))
    End Sub

    <Fact>
    Public Sub NewTaskBrowsesForTheLocalAndTheRemoteFolder()
        Dim dir As String = Path.Combine(FtpRoot, "sched_browse")
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        ' sched_browse holds one sub folder, so the remote browser has a known folder to enter and
        ' a known listing.
        Directory.CreateDirectory(Path.Combine(dir, "sub"))
        ResetWithSite()
        TestFtp.GloBals.ConnectDB()
        Dim f As TestFtp.NewTask = Show(New TestFtp.NewTask)
        OnForm("FrmExplorer", Sub(x)
                                  ' The local explorer's list is expected to show tmp at its top
                                  ' level; choosing it fills txtLDir with "\tmp".
                                  Dim item As ListViewItem = CType(Ctl(x, "expLV"), ListView).Items.Cast(Of ListViewItem).First(Function(i) i.Text = "tmp")
                                  item.Selected = True
                                  item.Focused = True
                                  Click(x, "Button1")
                              End Sub)
        Click(f, "btnBrowse")
        Assert.Equal("\tmp", Ctl(f, "txtLDir").Text)
        Dim names As String() = Nothing
        OnForm("frmFtpExplorer", Sub(x)
                                     Dim remote As ListView = Ctl(x, "lvRemote")
                                     PumpUntil(Function() remote.Items.Cast(Of ListViewItem).Any(Function(i) i.Text = "sched_browse"))
                                     Dim item As ListViewItem = remote.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "sched_browse")
                                     item.Selected = True
                                     item.Focused = True
                                     CallOn(remote, "OnDoubleClick", EventArgs.Empty)
                                     ' Tag ends with the folder name once it is entered. The
                                     ' remote box below then reads "//sched_browse", that is, "/"
                                     ' followed by "/sched_browse".
                                     PumpUntil(Function() CStr(remote.Tag).EndsWith("sched_browse"))
                                     names = remote.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(4).Text).ToArray()
                                     Click(x, "Button1")
                                 End Sub)
        Click(f, "Button1")
        Assert.Equal({"sub Folder"}, names)
        Assert.Equal("//sched_browse", Ctl(f, "txtRDir").Text)
        Assert.Equal({"FrmExplorer", "frmFtpExplorer"}, Dialogs)
    End Sub

    ''' <summary>Calls the schedule timer's tick as it comes at the task's minute (which is now).</summary>
    Private Sub Tick()
        ' Called directly, because Open stopped tmrSchedule.
        CallOn(main, "tmrSchedule_Tick", main, EventArgs.Empty)
    End Sub

    ''' <summary>Waits for a new minute when this one is nearly over, so that a task set for now
    ''' stays due while the test runs.</summary>
    Private Shared Function Minute() As Date
        ' Past second 45 this sleeps into the next minute: at second 50 it sleeps (61 - 50) * 1000
        ' = 11000 ms and returns one second into the new minute.
        If Now.Second > 45 Then Threading.Thread.Sleep((61 - Now.Second) * 1000)
        Return Now
    End Function

    <Theory, InlineData("U"), InlineData("D")>
    Public Sub DueTaskConnectsTransfersMovesItsDateAndSaysItIsFinished(ByVal type As String)
        Dim remote As String = Path.Combine(FtpRoot, "sched_run" & type)
        Dim local As String = Path.Combine(Path.GetTempPath(), "sched_run" & type)
        For Each d In {remote, local}
            If Directory.Exists(d) Then Directory.Delete(d, True)
            Directory.CreateDirectory(d)
        Next
        ' The file starts on the side the task copies from: local for an upload U, the server for
        ' a download D.
        File.WriteAllText(Path.Combine(If(type = "U", local, remote), "f.txt"), "scheduled")
        ResetWithSite()
        If type = "U" Then
            ' An upload task names a local file and a remote folder; the download below names a
            ' local folder and a remote file.
            Task(1, "run", "Daily", CStr(Date.Today), HourMin(Minute()), local:=local & "\f.txt", remote:="/sched_runU", type:="U")
        Else
            Task(1, "run", "Daily", CStr(Date.Today), HourMin(Minute()), local:=local, remote:="/sched_runD/f.txt", type:="D")
        End If
        Open()
        Tick()
        Dim target As String = Path.Combine(If(type = "U", remote, local), "f.txt")
        ' Waits up to 30000 ms for the finish message that ends the run.
        PumpUntil(Function() Dialogs.Contains("myMessagebox"), 30000)
        Assert.Equal("scheduled", File.ReadAllText(target))
        Assert.True(CBool(Ctl(main, "FlagConnect")))
        ' Having run, the Daily task's SelectedDate has moved on one day.
        Assert.Equal(CStr(Date.Today.AddDays(1)), Column("run", "SelectedDate"))
        ' The log keeps the task's own paths, whatever folders the panes show.
        Assert.Equal("f.txt Scheduled " & local & "\f.txt /sched_run" & type & "/f.txt", CStr(Sql("select name || ' ' || type || ' ' || localPath || ' ' || remotePath from log")))
    End Sub

    <Fact>
    Public Sub DueTasksMoveOnByTheirModes()
        ResetWithSite()
        Dim time As String = HourMin(Minute())
        For Each m In {"Daily", "Week", "Month", "SelDay", "SelDate"}
            ' id is count + 1, giving 1 to 5. The site "elsewhere" is not saved, and the test
            ' expects these tasks to only move their dates, with no dialog.
            Task(Sql("select count(*) + 1 from Schedular"), m, m, CStr(Date.Today), time, site:="elsewhere")
        Next
        Open()
        If Now.Second = 0 Then Threading.Thread.Sleep(1000)
        Dim at As Date = Now
        Tick()
        ' The next tick comes at the start of the next minute, so the ticks cannot drift past one.
        Assert.InRange(CType(Ctl(main, "tmrSchedule"), Timer).Interval, (59 - at.Second) * 1000, (60 - at.Second) * 1000)
        Dim today As Date = Date.Today
        ' Week adds 7 days, Month one month and SelDay 3 days, matching the '3' that Task saves. A
        ' SelDate task keeps today's date.
        Assert.Equal({today.AddDays(1), today.AddDays(7), today.AddMonths(1), today.AddDays(3), today}.Select(Function(d) CStr(d)),
                     {"Daily", "Week", "Month", "SelDay", "SelDate"}.Select(Function(m) Column(m, "SelectedDate")))
        Assert.Empty(Dialogs)
    End Sub

    <Fact>
    Public Sub ClosingHidesMainWhileATaskIsDueLaterTodayTheTrayShowsItAgainAndOtherwiseItEnds()
        ResetWithSite()
        Task(1, "past", "Daily", CStr(Date.Today), "0:00")
        ' past is already over today, while later comes in two minutes, so one task is still due
        ' later today.
        Task(2, "later", "Daily", CStr(Date.Today), HourMin(Now.AddMinutes(2)))
        Open()
        ' Because a task is still due today, Close is expected to hide the form rather than
        ' dispose it.
        main.Close()
        Assert.False(main.Visible OrElse main.IsDisposed)
        ' The tray icon's double-click handler is called with a left-button double click.
        CallOn(main, "NotifyIcon1_MouseDoubleClick", Nothing, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
        Assert.True(main.Visible)
        ' Once later is deactivated, nothing is due later today, and Close disposes the form.
        Sql("update Schedular set Status='N' where id=2")
        main.Close()
        Assert.True(main.IsDisposed)
    End Sub
End Class
