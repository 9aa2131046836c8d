' Transfers driven from Main against the shared FTP server: each test connects as a user does,
' opens its own folder there and its own local folder, and watches the progress grid and the log.
Public Class TransferTests
    Implements IDisposable

    ''' <summary>
    ''' Set by Open through OpenMain; every helper that looks up a control reads through this field,
    ''' so each test calls Open before anything else.
    ''' </summary>
    Private main As TestFtp.Main
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own temp folder: the first 8
    ''' of the 32 hex digits of an "N" GUID, e.g. xfer_1a2b3c4d.
    ''' </summary>
    Private ReadOnly local As String = Path.Combine(Path.GetTempPath(), "xfer_" & Guid.NewGuid.ToString("N").Substring(0, 8))
    ''' <summary>
    ''' Server folder name for the test, "xfer_" plus the folder passed to Open; Dispose deletes it
    ''' under FtpRoot.
    ''' </summary>
    Private rdir As String

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Transfers still running are killed before the form is disposed and the folders are
        ' deleted; ?. covers a form whose queue was never made.
        main.queue?.KillAll()
        main.Dispose()
        ' Both the local temp folder and the test's server folder are deleted recursively, each
        ' only if it exists.
        For Each d As String In {local, Path.Combine(FtpRoot, rdir)}
            If Directory.Exists(d) Then Directory.Delete(d, True)
        Next
    End Sub

    ' Connects through Panel4's quick-connect fields, opens the folder made for the test on the
    ' server by double-clicking it, and shows the local folder in the local pane.
    Private Sub Open(ByVal folder As String, ByVal ParamArray remoteFiles() As String)
        ' Reset empties the tables and starts the dialog watcher, so it comes before OpenMain: the
        ' form then reads empty tables, and any dialog shown on opening is recorded.
        Reset()
        rdir = "xfer_" & folder
        Dim root As String = Path.Combine(FtpRoot, rdir)
        ' The folder name is fixed per test, so whatever an earlier run left there is removed
        ' first.
        If Directory.Exists(root) Then Directory.Delete(root, True)
        For Each f As String In remoteFiles
            ' Nested names such as "rt/sub/x.bin" need their parent folders; for "y.bin" the
            ' parent is root itself. Every remote file holds Bin(200000), which the download tests
            ' compare against.
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(root, f)))
            File.WriteAllBytes(Path.Combine(root, f), Bin(200000))
        Next
        ' Made even with no remote files, so that the folder shows in the server listing and can
        ' be opened.
        Directory.CreateDirectory(root)
        Directory.CreateDirectory(local)
        main = OpenMain()
        CType(Ctl(main, "txtHost"), TextBox).Text = "127.0.0.1"
        CType(Ctl(main, "txtUserName"), TextBox).Text = FtpUser
        CType(Ctl(main, "txtPassword"), TextBox).Text = FtpPass
        CType(Ctl(main, "txtPort"), TextBox).Text = "21"
        Click(main, "btnQuickConnect1")
        ' The quick connect lists the server root; the wait ends once the test's folder appears in
        ' it.
        PumpUntil(Function() Listed(RemoteList, rdir))
        Pick(RemoteList, rdir)
        CallOn(main, "lvRemote_DoubleClick", Nothing, EventArgs.Empty)
        ' The remote list's Tag holds its current path, e.g. "/xfer_up" once the double-click has
        ' opened the folder.
        PumpUntil(Function() CStr(RemoteList.Tag) = "/" & rdir)
        CType(Ctl(main, "expCB"), ExplorerControls.ExpCombo).SelectFolder(local)
        Pump(100)
        Dialogs.Clear() ' a trial notice shown on opening, if the licence state holds one
    End Sub

    ' Bytes holding CR, LF, CR LF and LF CR among others.
    Private Shared Function Bin(ByVal n As Integer) As Byte()
        ' The bytes repeat with period 5 as 13,10,10,x,13, with x = i Mod 256. For i=0..9 that
        ' gives 13,10,10,3,13,13,10,10,8,13. Any rewriting of line endings therefore changes the
        ' bytes and fails the equality checks.
        Return Enumerable.Range(0, n).Select(Function(i) CByte(New Integer() {13, 10, 10, i Mod 256, 13}(i Mod 5))).ToArray
    End Function

    ''' <summary>
    ''' The default of 300000 bytes is larger than the 200000 written to the server. The bytes are
    ''' returned so that the test can compare them with what arrives.
    ''' </summary>
    Private Function MakeLocal(ByVal name As String, Optional ByVal n As Integer = 300000) As Byte()
        Dim b As Byte() = Bin(n)
        ' Names such as "tree/sub/c.bin" need their folders made first.
        Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(local, name)))
        File.WriteAllBytes(Path.Combine(local, name), b)
        ' The local pane is refreshed so that Pick can find the new file.
        LocalList.RefreshList()
        Return b
    End Function

    Private ReadOnly Property RemoteList As ListView
        Get
            ' Looked up by name on each use, so it always reads from the current main.
            Return CType(Ctl(main, "lvRemote"), ListView)
        End Get
    End Property
    Private ReadOnly Property LocalList As ExplorerControls.ExpList
        Get
            Return CType(Ctl(main, "expLV"), ExplorerControls.ExpList)
        End Get
    End Property
    Private ReadOnly Property Grid As DataGridView
        Get
            Return CType(Ctl(main, "dtgProgress"), DataGridView)
        End Get
    End Property

    Private Shared Function Listed(ByVal lv As ListView, ByVal name As String) As Boolean
        ' The match is exact and case-sensitive on the item text.
        Return lv.Items.Cast(Of ListViewItem).Any(Function(i) i.Text = name)
    End Function

    ' Name, direction and status of a grid row.
    Private Function Row(ByVal i As Integer) As String
        ' Cells 0, 2 and 12 are joined by spaces, e.g. "a.bin Up Uploading". If any of the three
        ' values is Nothing, ToString throws instead of returning.
        Return String.Join(" ", {0, 2, 12}.Select(Function(c) Grid.Rows(i).Cells(c).Value.ToString))
    End Function
    Private Function LogOf(ByVal name As String) As String
        ' SQLite's || joins the two columns, e.g. "Up COMPLETE". ExecuteScalar takes the first
        ' row, so if a name has several log rows only one of them is read.
        Return CStr(Sql("select direction||' '||Status from log where name=@p0", name))
    End Function

    ' Opens the grid's context menu on row i and clicks one of its items.
    Private Sub OnRow(ByVal i As Integer, ByVal item As String)
        ' The selection is cleared so that the menu item acts on row i alone.
        Grid.ClearSelection()
        Grid.Rows(i).Selected = True
        ' The menu opens at a fixed point inside the grid and is pumped before the click, so that
        ' its items are ready.
        CType(Ctl(main, "cmuList"), ContextMenuStrip).Show(Grid, New Drawing.Point(20, 40))
        Pump(100)
        Click(main, item)
    End Sub

    ' Runs until row i has moved some bytes, so its transfer is known to be running.
    Private Sub Running(ByVal i As Integer)
        ' Column 15 is read as the count of bytes moved. The row count is checked first because
        ' the row may not be in the grid yet.
        PumpUntil(Function() Grid.Rows.Count > i AndAlso CLng(Grid.Rows(i).Cells(15).Value) > 0)
    End Sub

    ' Mono's DoDragDrop runs a drag loop that waits for a mouse button, which Xvfb never gives, and
    ' runs no timers: a call posted to that loop takes the dragged object and ends it. The target
    ' then gets DragEnter and DragDrop with that object, as a drop delivers it.
    Private Sub DragTo(ByVal source As String, ByVal target As String)
        Dim lv As ListView = CType(Ctl(main, source), ListView)
        Dim dragged As Object = Nothing
        ' The call is posted before the ItemDrag handler runs, so it executes inside the drag
        ' loop. There it reads the drag data from Mono's private Dnd object and clears tracking,
        ' which ends the loop.
        main.BeginInvoke(New MethodInvoker(
            Sub()
                Dim dnd As Object = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Dnd", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
                dragged = Ctl(Ctl(dnd, "drag_data"), "Data")
                dnd.GetType.GetField("tracking", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(dnd, False)
            End Sub))
        ' The item passed is the one Pick focused. By the time this returns, the posted call has
        ' already filled in dragged.
        CallOn(main, source & "_ItemDrag", lv, New ItemDragEventArgs(MouseButtons.Left, lv.FocusedItem))
        ' A new DataObject wraps the captured data. Move is the allowed effect and Effect starts
        ' as None, so DragEnter itself must set Move for the assert to pass.
        Dim e As New DragEventArgs(New DataObject(dragged), 0, 0, 0, DragDropEffects.Move, DragDropEffects.None)
        CallOn(main, target & "_DragEnter", Ctl(main, target), e)
        Assert.Equal(DragDropEffects.Move, e.Effect)
        ' The same args object is passed again, so DragDrop sees the Effect that DragEnter set.
        CallOn(main, target & "_DragDrop", Ctl(main, target), e)
    End Sub

    <Fact>
    Public Sub UploadRowAdvancesThenLeavesAndTheFileArrivesIntact()
        Open("up")
        Dim sent As Byte() = MakeLocal("a.bin")
        ' Server replies reach the log box (rtbLog) from the transfer's thread as well.
        Dim offThread As New List(Of Boolean)
        ' Records whether each change to the log box came from a thread other than the form's; the
        ' test ends by asserting that none did.
        AddHandler CType(Ctl(main, "rtbLog"), Control).TextChanged, Sub(s, e) offThread.Add(CType(s, Control).InvokeRequired)
        Pick(LocalList, "a.bin")
        Click(main, "mnuUpload")
        Assert.Equal("a.bin Up Uploading", Row(0))
        Dim seen As New List(Of String)
        PumpUntil(Function()
                      ' Each pump samples cells 4 and 10 as "percent|rate text", until the row
                      ' leaves the grid.
                      If Grid.Rows.Count > 0 Then seen.Add(Grid.Rows(0).Cells(4).Value.ToString & "|" & Grid.Rows(0).Cells(10).Value.ToString)
                      Return Grid.Rows.Count = 0
                  End Function, 60000)
        ' Val reads only the leading number, e.g. "37|..." gives 37. So at least one sample must
        ' show a partial percentage together with a " kb/s, " rate.
        Assert.Contains(seen, Function(s) Val(s) > 0 AndAlso Val(s) < 100 AndAlso s.Contains(" kb/s, "))
        PumpUntil(Function() Listed(RemoteList, "a.bin"))
        Assert.Equal(sent, File.ReadAllBytes(Path.Combine(FtpRoot, rdir, "a.bin")))
        Assert.Equal("Up COMPLETE", LogOf("a.bin"))
        ' Reset emptied the log, so exactly one row must be at 100 with its start, finish and
        ' elapsed times all filled.
        Assert.Equal(1L, Sql("select count(*) from log where Progress='100' and startTime<>'' and FinishedTime<>'' and ElapsedTime<>''"))
        ' 221 is the FTP reply to QUIT, so the wait ends once the session's closing reply has
        ' reached the log box.
        PumpUntil(Function() CType(Ctl(main, "rtbLog"), Control).Text.Contains("221 "))
        Assert.DoesNotContain(True, offThread)
    End Sub

    <Fact>
    Public Sub UploadFolderByButtonBuildsTheRemoteTree()
        Open("upfolder")
        Dim sent As Byte() = MakeLocal("tree/sub/c.bin", 5000)
        MakeLocal("tree/b.bin", 5000)
        Pick(LocalList, "tree")
        Click(main, "btnUpload")
        Assert.Equal("tree Up Uploading", Row(0))
        ' Both conditions are needed: the row leaving the grid and the remote listing being
        ' refreshed to show the new folder.
        PumpUntil(Function() Grid.Rows.Count = 0 AndAlso Listed(RemoteList, "tree"), 60000)
        Assert.Equal(sent, File.ReadAllBytes(Path.Combine(FtpRoot, rdir, "tree", "sub", "c.bin")))
        Assert.True(File.Exists(Path.Combine(FtpRoot, rdir, "tree", "b.bin")))
        Assert.Equal("Up COMPLETE", LogOf("tree"))
    End Sub

    <Fact>
    Public Sub FolderDraggedOntoTheRemoteListUploadsAsAnUploadRow()
        Open("drag")
        MakeLocal("dt/d.bin", 5000)
        Pick(LocalList, "dt")
        DragTo("expLV", "lvRemote")
        Assert.Equal("dt Up Uploading", Row(0))
        PumpUntil(Function() Grid.Rows.Count = 0 AndAlso Listed(RemoteList, "dt"), 60000)
        Assert.True(File.Exists(Path.Combine(FtpRoot, rdir, "dt", "d.bin")))
        Assert.Equal("Up COMPLETE", LogOf("dt"))
    End Sub

    <Fact>
    Public Sub DownloadByMenuArrivesIntactAndTheLocalPaneShowsIt()
        Open("down", "r.bin")
        Pick(RemoteList, "r.bin")
        Click(main, "MnuDownload")
        Assert.Equal("r.bin Down Downloading", Row(0))
        PumpUntil(Function() Grid.Rows.Count = 0 AndAlso Listed(LocalList, "r.bin"), 60000)
        ' The expected bytes are exactly what Open wrote for each remote file.
        Assert.Equal(Bin(200000), File.ReadAllBytes(Path.Combine(local, "r.bin")))
        Assert.Equal("Down COMPLETE", LogOf("r.bin"))
    End Sub

    <Fact>
    Public Sub DownloadFolderByButtonAndFileByDrag()
        Open("downfolder", "rt/sub/x.bin", "y.bin")
        ' The folder's size is written into its row from a worker thread.
        Dim offThread As New List(Of Boolean)
        ' Whether each cell change arrived off the UI thread is recorded and checked once the
        ' folder download ends.
        AddHandler Grid.CellValueChanged, Sub(s, e) offThread.Add(Grid.InvokeRequired)
        Pick(RemoteList, "rt")
        Click(main, "btnDownload")
        Assert.Equal("rt Down Downloading", Row(0))
        PumpUntil(Function() Grid.Rows.Count = 0, 60000)
        Assert.DoesNotContain(True, offThread)
        Assert.Equal(Bin(200000), File.ReadAllBytes(Path.Combine(local, "rt", "sub", "x.bin")))
        Pick(RemoteList, "y.bin")
        ' The reverse drag, from the remote list onto the local pane, downloads the picked file.
        DragTo("lvRemote", "expLV")
        Assert.Equal("y.bin Down Downloading", Row(0))
        PumpUntil(Function() Grid.Rows.Count = 0 AndAlso Listed(LocalList, "y.bin"), 60000)
        ' The folder downloaded earlier must still be listed after the refresh that shows y.bin.
        Assert.True(Listed(LocalList, "rt"))
        Assert.Equal(Bin(200000), File.ReadAllBytes(Path.Combine(local, "y.bin")))
    End Sub

    <Fact>
    Public Sub UploadOverAnExistingNameAsksFirst()
        Open("ask", "o.bin")
        ' The local file is only 100 bytes against the server's 200000, so the final length shows
        ' whether the overwrite happened.
        MakeLocal("o.bin", 100)
        Pick(LocalList, "o.bin")
        ' A No answer must add no row, while the question is still recorded in Dialogs.
        Answer = DialogResult.No
        Click(main, "mnuUpload")
        Assert.Equal({"Do you want to overwrite ?"}, Dialogs)
        Assert.Equal(0, Grid.Rows.Count)
        Answer = DialogResult.Yes
        Click(main, "mnuUpload")
        Assert.Equal("o.bin Up Uploading", Row(0))
        PumpUntil(Function() Grid.Rows.Count = 0)
        Assert.Equal(100L, New FileInfo(Path.Combine(FtpRoot, rdir, "o.bin")).Length)
    End Sub

    <Fact>
    Public Sub AFileAlreadyInTheGridIsRefusedAndNothingSelectedIsToldSo()
        Open("refuse")
        MakeLocal("q.bin", 100)
        Pick(LocalList, "q.bin")
        ' The file is queued first, so the Upload that follows finds it already in the grid.
        Click(main, "mnuAddToQueue")
        Click(main, "mnuUpload")
        ' With nothing selected the menu item and button are disabled, so only the handler is left.
        LocalList.SelectedIndices.Clear()
        Assert.False(CType(Ctl(main, "mnuUpload"), ToolStripItem).Enabled)
        ' The handler is invoked directly, with nothing selected, to reach its own message.
        CallOn(main, "uploadToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"This File is Already in Process!", "File not selected for upload ! "}, Dialogs)
        Assert.Equal("q.bin Up In Queue", Row(0))
        Assert.Equal(1, Grid.Rows.Count)
    End Sub

    <Fact>
    Public Sub QueuedRowsWaitUntilProcessed()
        Open("queue", "r.bin", "sub/s.bin")
        MakeLocal("l.bin", 1000)
        Pick(LocalList, "l.bin")
        Click(main, "mnuAddToQueue")
        Pick(RemoteList, "r.bin")
        Click(main, "AddToQueueRem")
        ' A fixed wait, since nothing signals when both queued rows are in place.
        Pump(1500)
        Assert.Equal({"l.bin Up In Queue", "r.bin Down In Queue"}, {Row(0), Row(1)})
        ' Browsing elsewhere before processing leaves each row's own paths in use.
        Pick(RemoteList, "sub")
        CallOn(main, "lvRemote_DoubleClick", Nothing, EventArgs.Empty)
        PumpUntil(Function() CStr(RemoteList.Tag) = "/" & rdir & "/sub")
        ' Process on row 0 starts both queued rows, the upload and the download.
        OnRow(0, "mnuProcess")
        Assert.Equal({"l.bin Up Uploading", "r.bin Down Downloading"}, {Row(0), Row(1)})
        PumpUntil(Function() Grid.Rows.Count = 0, 60000)
        Assert.True(File.Exists(Path.Combine(FtpRoot, rdir, "l.bin")))
        Assert.Equal(Bin(200000), File.ReadAllBytes(Path.Combine(local, "r.bin")))
        Assert.Equal({"Up COMPLETE", "Down COMPLETE"}, {LogOf("l.bin"), LogOf("r.bin")})
    End Sub

    <Fact>
    Public Sub PauseHoldsARunningTransferAndResumeFinishesIt()
        Open("pause")
        Dim sent As Byte() = MakeLocal("p.bin")
        Pick(LocalList, "p.bin")
        Click(main, "mnuUpload")
        Running(0)
        OnRow(0, "mnuPause")
        Assert.Equal("p.bin Up Pause", Row(0))
        Assert.Equal("Up Pause", LogOf("p.bin"))
        ' The byte count is held at the pause and must not change over the next 1.5 s.
        Dim held As Object = Grid.Rows(0).Cells(15).Value
        Pump(1500)
        Assert.Equal(held, Grid.Rows(0).Cells(15).Value)
        OnRow(0, "mnuResume")
        Assert.Equal("p.bin Up Uploading", Row(0))
        PumpUntil(Function() Grid.Rows.Count = 0, 60000)
        Assert.Equal(sent, File.ReadAllBytes(Path.Combine(FtpRoot, rdir, "p.bin")))
        Assert.Equal("Up COMPLETE", LogOf("p.bin"))
    End Sub

    <Fact>
    Public Sub QueuePausePausesARunningTransferAndDropsAFinishedOne()
        Open("qpause")
        MakeLocal("f.bin")
        Dim sent As Byte() = MakeLocal("p.bin")
        Pick(LocalList, "f.bin")
        Click(main, "mnuUpload")
        Running(0)
        ' The first upload stays in transferringItems after finishing; the wait is for its thread
        ' to reach Stopped.
        Dim finished As myFtp.FTPItem = CType(main.queue.transferringItems(0), myFtp.FTPItem)
        PumpUntil(Function() finished.ThreadState = Threading.ThreadState.Stopped, 60000)
        Pick(LocalList, "p.bin")
        Click(main, "mnuUpload")
        Running(0)
        Dim item As myFtp.FTPItem = CType(main.queue.transferringItems(0), myFtp.FTPItem)
        ' A finished item and a running one are both put in PausedItem. Pause then runs on a
        ' background thread, so a hang fails the 5 s join instead of blocking the test's thread.
        main.queue.PausedItem.AddRange({finished, item})
        Dim pausing As New Threading.Thread(AddressOf main.queue.Pause) With {.IsBackground = True}
        pausing.Start()
        Assert.True(pausing.Join(5000), "Pause did not return")
        Assert.Equal("pause", item.currentstatus)
        ' Resume is called on the item itself, and the upload must still arrive intact.
        item.Resume()
        PumpUntil(Function() Grid.Rows.Count = 0, 60000)
        Assert.Equal(sent, File.ReadAllBytes(Path.Combine(FtpRoot, rdir, "p.bin")))
    End Sub

    <Fact>
    Public Sub StopByMenuAndByButtonEndsTheTransfer()
        Open("stop")
        For Each n As String In {"s1.bin", "s2.bin"}
            MakeLocal(n)
            Pick(LocalList, n)
            Click(main, "mnuUpload")
        Next
        ' Both rows have moved bytes before either is stopped.
        Running(0) : Running(1)
        OnRow(0, "mnuStop")
        ' Stopping s1.bin removes its row, so s2.bin moves up to row 0.
        Assert.Equal("s2.bin Up Uploading", Row(0))
        Grid.Rows(0).Selected = True
        Click(main, "btnStop")
        Assert.Equal(0, Grid.Rows.Count)
        Assert.Equal({"Up Stopped", "Up Stopped"}, {LogOf("s1.bin"), LogOf("s2.bin")})
        ' After 3 s the grid and the queue's lists must still be empty, so no stopped transfer has
        ' come back.
        Pump(3000)
        Assert.Equal(0, Grid.Rows.Count)
        Assert.Empty(main.queue.transferringItems)
        Assert.Empty(main.queue.queuedItems)
    End Sub

    <Fact>
    Public Sub RemoveSelectedThenRemoveAllWithAQueuedRowAmongRunningOnes()
        Open("remove")
        For Each n As String In {"m1.bin", "m2.bin", "q.bin", "m3.bin"}
            MakeLocal(n)
            Pick(LocalList, n)
            Click(main, If(n = "q.bin", "mnuAddToQueue", "mnuUpload"))
        Next
        ' Row 2 holds the queued q.bin, which never starts, so only rows 0, 1 and 3 are awaited.
        Running(0) : Running(1) : Running(3)
        ' Row 1 is m2.bin; once it is removed, q.bin moves up to row 1.
        OnRow(1, "mnuRemoveSel")
        Assert.Equal({"m1.bin Up Uploading", "q.bin Up In Queue", "m3.bin Up Uploading"}, {Row(0), Row(1), Row(2)})
        OnRow(0, "mnuRemoveAll")
        Assert.Equal(0, Grid.Rows.Count)
        ' Remove all drops a queued row as it is and logs the others removed; the queue's KillAll
        ' then logs the running ones aborted.
        Assert.Equal({"Up ABORT", "Up Remove Selected", "Up In Queue", "Up ABORT"}, {"m1.bin", "m2.bin", "q.bin", "m3.bin"}.Select(AddressOf LogOf))
        Pump(3000)
        Assert.Equal(0, Grid.Rows.Count)
        Assert.Empty(main.queue.transferringItems)
    End Sub

    <Fact>
    Public Sub ATransferThatKeepsFailingEndsAsAnErrorRowAfterFiveTries()
        Open("fail", "gone.bin")
        Pick(RemoteList, "gone.bin")
        ' The file is deleted after it was listed, so it can still be picked but its download
        ' fails.
        File.Delete(Path.Combine(FtpRoot, rdir, "gone.bin"))
        Click(main, "MnuDownload")
        PumpUntil(Function() Row(0) = "gone.bin Down Error", 60000)
        ' The item stays in transferringItems with 5 retries, and 2.5 s later the count has not
        ' grown and nothing has been queued.
        Assert.Equal(5, CType(main.queue.transferringItems(0), myFtp.FTPItem).Retries)
        Pump(2500)
        Assert.Equal(5, CType(main.queue.transferringItems(0), myFtp.FTPItem).Retries)
        Assert.Empty(main.queue.queuedItems)
    End Sub
End Class
