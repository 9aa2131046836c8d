Imports myFtp
Imports System.IO
Imports System.ComponentModel
Imports System.Data.SQLite
Imports ExplorerControls

Partial Public Class Main
    Inherits System.Windows.Forms.Form


#Region "Schedule"
    ''' <summary>
    ''' Runs one scheduled transfer: Di "U" uploads LocalPath into the RemotePath folder, Di "D"
    ''' downloads RemotePath into the LocalPath folder. The site is connected first if needed, a
    ''' grid row is added and the FTPItem is appended to queue.queuedItems; slno and shut are stored
    ''' on upload items only.
    ''' </summary>
    Private Sub ProcessSchedule(ByVal SiteName As String, ByVal LocalPath As String, ByVal RemotePath As String, ByVal Di As String, ByVal slno As Long, ByVal shut As String)
        Dim tx As String
        Dim i As Integer
        ' While a session is already open, a schedule for a different site is skipped instead of
        ' switching connections.
        If (FlagConnect) Then
            If (ConnectedSiteName <> SiteName) Then
                Exit Sub
            End If
        Else
            ' Selects the site by exact match on its text; if no item matches, CmbSiteName.Text
            ' keeps its old value and the check below ends the run.
            For x As Integer = 0 To CmbSiteName.Items.Count - 1
                If (CmbSiteName.Items(x).ToString() = SiteName) Then
                    CmbSiteName.Text = SiteName
                    Exit For
                End If
            Next
            If CmbSiteName.Text = SiteName Then
                ' Calls the selection handler directly so the host, user, password and port boxes
                ' are filled from the saved site before they are read.
                CmbSiteName_SelectedIndexChanged(Me, EventArgs.Empty)
                If (txtHost.Text = "") Then
                    MessageBox.Show("Plase Enter Host Address", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If (txtUserName.Text = "") Then
                    txtUserName.Text = "Anonymous"
                End If
                If (txtPort.Text = "") Then
                    ' An empty port falls back to 21, the standard FTP control port.
                    txtPort.Text = 21
                End If

                ' Detached while connecting so that filling the remote folder combo does not fire
                ' navigation; it is attached again below even if Connect throws, because the Catch
                ' swallows the error.
                RemoveHandler CmbRemoteCurrentDir.SelectedIndexChanged, AddressOf CmbRemoteCurrentDir_SelectedIndexChanged

                Me.Cursor = Cursors.WaitCursor
                Try
                    ' A remote list with items is taken to mean the session is already up, so
                    ' Connect is skipped.
                    If (lvRemote.Items.Count <= 0) Then
                        user = txtUserName.Text
                        password = txtPassword.Text
                        host = txtHost.Text
                        If (txtPort.Text = "") Then
                            txtPort.Text = 21
                        End If
                        ' Integer.Parse throws on a non-numeric port; the empty Catch absorbs it,
                        ' and the FlagConnect check below then stops the run with a message.
                        port = Integer.Parse(txtPort.Text)
                        Connect()
                    End If

                Catch
                End Try
                Me.Cursor = Cursors.Default

                AddHandler CmbRemoteCurrentDir.SelectedIndexChanged, AddressOf CmbRemoteCurrentDir_SelectedIndexChanged

            Else
                Exit Sub
            End If
        End If

        If FlagConnect = True Then
        Else
            MessageBox.Show("Not Conected")
            Exit Sub
        End If

        If Di = "U" Then

            Try
                Dim FTPI As New FTPItem(host, port)
                Dim name As String
                ' Anything that is not an existing file, including a path that does not exist, is
                ' queued as a folder; size, creation time and direction are only filled for files.
                If (System.IO.File.Exists(LocalPath) = True) Then
                    FTPI.dirFlag = False
                    FTPI.size = GetFileSize(LocalPath)
                    FTPI.date = System.IO.File.GetCreationTime(LocalPath)
                    FTPI.direction = FTPDirection.Up
                Else
                    FTPI.dirFlag = True
                End If
                ' Takes the text after the last backslash, e.g. "C:\data\report.txt" gives
                ' "report.txt"; with no backslash LastIndexOf returns -1 and the whole string is
                ' used.
                name = LocalPath.Substring(LocalPath.LastIndexOf("\") + 1, LocalPath.Length - LocalPath.LastIndexOf("\") - 1)
                FTPI.name = name
                FTPI.slno = slno
                FTPI.shutstatus = shut
                FTPI.localPath = LocalPath
                ' The remote target is the scheduled folder plus the name, e.g. "/pub" and
                ' "report.txt" give "/pub/report.txt".
                FTPI.remotePath = RemotePath & "/" & FTPI.name

                ' A row whose column 5 already holds this local path means the same file is being
                ' transferred, so nothing is queued.
                For i = 0 To dtgProgress.Rows.Count - 1
                    If (LocalPath = dtgProgress.Rows.Item(i).Cells(5).Value.ToString()) Then
                        MessageBox.Show("This File is Already in Process!", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                Next

                ' The name clash check looks at the names the server lists in the scheduled
                ' remote folder.
                For Each entry As FTPfileInfo In New FTPclient(host, user, password, port).ListDirectoryDetail(RemotePath)
                    If (entry.Filename = name) Then
                        tx = "Do you want to overwrite ?"
                        ' Yes adds the grid row and queues the item; No ends the run without
                        ' queueing anything.
                        If MessageBox.Show(Me, tx, "Scheduled Transfer,File already exits !", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            If (FTPI.dirFlag = True) Then
                                AddRowsToGrid(FTPI, FTPDirection.Up, "Scheduled", "Uploading")
                                Me.queue.queuedItems.Add(FTPI)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            Else
                                AddRowsToGrid(FTPI, FTPDirection.Up, "Scheduled", "Uploading")
                                Me.queue.queuedItems.Add(FTPI)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If

                        Else
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If
                Next
                ' No name clash, so the item is queued without asking.
                If (FTPI.dirFlag = True) Then
                    AddRowsToGrid(FTPI, FTPDirection.Up, "Scheduled", "Uploading")
                    Me.queue.queuedItems.Add(FTPI)
                Else
                    AddRowsToGrid(FTPI, FTPDirection.Up, "Scheduled", "Uploading")
                    Me.queue.queuedItems.Add(FTPI)
                End If
            Catch ex As Exception
                MessageBox.Show("Error Occured During Reading Information of File/FOlder", "SuncFTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        ElseIf (Di = "D") Then
            Try
                Dim name As String
                Dim SRemotePath As String
                SRemotePath = RemotePath.Substring(0, RemotePath.LastIndexOf("/") + 1)
                If SRemotePath = "" Then
                    SRemotePath = "/"
                End If
                ' Takes the text after the last slash, e.g. "/pub/a.zip" gives "a.zip", and the
                ' local target becomes LocalPath plus a backslash plus that name, e.g.
                ' "C:\in\a.zip".
                name = RemotePath.Substring(RemotePath.LastIndexOf("/") + 1, RemotePath.Length - RemotePath.LastIndexOf("/") - 1)
                Dim DLocalPath As String = LocalPath & "\" & name

                Dim item As ListViewItem
                item = lvRemote.FocusedItem

                For i = 0 To dtgProgress.Rows.Count - 1
                    ' Column 6 holds remote paths; on a match the user is asked, and No returns
                    ' without queueing.
                    If (RemotePath = dtgProgress.Rows.Item(i).Cells(6).Value.ToString()) Then
                        If MessageBox.Show("This File is Already in Process!do You want to Continue", "Prominent Pro FTP", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                        Exit For
                    End If
                Next
                Dim FTPI As New FTPItem(host, port)
                FTPI.name = name
                FTPI.localPath = DLocalPath
                FTPI.remotePath = RemotePath
                FTPI.direction = FTPDirection.Down
                ' A separate client with the stored credentials asks the server about RemotePath:
                ' an existing file gets its size fetched, anything else is queued as a folder.
                Dim ftpf As New FTPclient(host, user, password, port)
                If ftpf.FtpFileExists(RemotePath) Then
                    FTPI.dirFlag = False
                    FTPI.size = ftpf.GetFileSize(RemotePath)
                Else
                    FTPI.dirFlag = True
                End If


                ' Asks before overwriting when a local file or folder already exists at the target
                ' path.
                If IO.Directory.Exists(DLocalPath) Or IO.File.Exists(DLocalPath) Then
                    tx = "Do you want to overwrite ?"

                    If MessageBox.Show(Me, tx, "File already exits !", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        If (FTPI.dirFlag = True) Then
                            AddRowsToGrid(FTPI, FTPDirection.Down, "Scheduled", "Downloading")
                            Me.queue.queuedItems.Add(FTPI)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        Else
                            AddRowsToGrid(FTPI, FTPDirection.Down, "Scheduled", "Downloading")
                            Me.queue.queuedItems.Add(FTPI)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Else
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                Else
                    If (FTPI.dirFlag = True) Then
                        AddRowsToGrid(FTPI, FTPDirection.Down, "Scheduled", "Downloading")
                        Me.queue.queuedItems.Add(FTPI)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        AddRowsToGrid(FTPI, FTPDirection.Down, "Scheduled", "Downloading")
                        Me.queue.queuedItems.Add(FTPI)
                        Me.Cursor = Cursors.Default
                        Exit Sub

                    End If



                End If

            Catch ex As Exception
                MessageBox.Show("Error Occured During Reading Information of File/FOlder", "SuncFTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If


    End Sub
    ''' <summary>
    ''' Moves a schedule's next run date forward after it has run. Only a row with Status 'Y' and
    ''' this id is used; with no such row nothing is written. Columns are read by position: 5 is the
    ''' frequency and 8 the day count for "SelDay", so the table's column order must not change.
    ''' </summary>
    Private Sub UpdateSchedule(ByVal Slno As Integer)
        Dim command As New SQLiteCommand
        command.Connection = cn
        command.CommandType = CommandType.Text
        command.CommandText = "Select * From Schedular where Status='Y' and id=@id"
        command.Parameters.AddWithValue("@id", Slno)
        Dim LocadAdapter As New SQLiteDataAdapter
        LocadAdapter.SelectCommand = command
        Dim ds As New DataSet
        ' Fill opens the connection itself if it is closed and leaves it as it found it, so no
        ' explicit Open is needed here.
        LocadAdapter.Fill(ds)
        Dim strdate As String = ""
        If ds.Tables(0).Rows.Count > 0 Then
            Dim tmp As String
            tmp = ds.Tables(0).Rows(0).Item(5).ToString()
            If tmp = "Daily" Then
                ' strdate is a String, so the Date is turned into text in the current culture's
                ' format, and that text is what is stored.
                strdate = Date.Now.Date.AddDays(1)
            ElseIf tmp = "Week" Then
                Dim int As Integer
                int = Val(ds.Tables(0).Rows(0).Item(7).ToString())
                strdate = Date.Now.Date.AddDays(7).Date
            ElseIf tmp = "Month" Then
                ' AddMonths clamps to the last valid day, e.g. 31 January becomes 28 or 29
                ' February.
                strdate = Date.Now.Date.AddMonths(1).Date
            ElseIf tmp = "SelDay" Then
                Dim int As Integer
                ' Val returns 0 for text that is not a number, which makes the next date today; a
                ' value of 3 gives today plus three days.
                int = Val(ds.Tables(0).Rows(0).Item(8).ToString())
                strdate = Date.Now.Date.AddDays(int).Date
            ElseIf tmp = "SelDate" Then
                ' A fixed-date schedule gets today's date.
                strdate = Date.Now.Date
            Else
                ' Any other frequency leaves strdate with its initial value, and that value is
                ' still written below.
                tmp = ""
            End If
            Dim objcmd As New SQLiteCommand
            objcmd.Connection = cn
            objcmd.CommandType = CommandType.Text
            objcmd.CommandText = "update Schedular set SelectedDate=@date where id=@id"
            objcmd.Parameters.AddWithValue("@date", strdate)
            objcmd.Parameters.AddWithValue("@id", Slno)
            ' The connection is opened only if needed and closed afterwards, so cn ends up closed
            ' even if it was open before this call.
            If cn.State = ConnectionState.Closed Then
                cn.Open()
            End If
            objcmd.ExecuteNonQuery()
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End If
    End Sub

#End Region
#Region "menu Events"


#Region "Toobar"

    ''' <summary>
    ''' Creates a folder on whichever side has focus: the local list creates its own, while the
    ''' remote side needs a connection and a name from the user.
    ''' </summary>
    Private Sub NewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewFolder.Click
        If (expLV.Focused = True) Then
            expLV.CreateNewFolder()
        ElseIf (lvRemote.Focused) Then
            If FlagConnect = False Then
                Exit Sub
            End If
            ' Repaints the form before the modal input box appears, so the menu or button does not
            ' stay drawn over the window.
            Me.Refresh()
            Me.Cursor = Cursors.WaitCursor
            Dim newFolder As String
            newFolder = InputBox("Enter Folder Name", "Prominent Pro FTP", "")
            Me.Refresh()
            ' An empty answer, which is also what Cancel returns, creates nothing.
            If (newFolder = "") Then

            Else
                Try
                    ' lvRemote.Tag holds the remote folder on display, so the new folder is made
                    ' inside it and the list is reloaded from that same path.
                    ftp.Mkdir(lvRemote.Tag.ToString() & "/" + newFolder)
                    remotePath = lvRemote.Tag.ToString()
                    UpdateRemoteList()
                Catch ex As Exception
                    MessageBox.Show("Error Occured")
                End Try
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Opens the schedule editor modally; the scheduled download menu item opens the same dialog.
    ''' </summary>
    Private Sub ScheduleMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScheduleMenuItem.Click
        Dim schdular As New Schedular
        schdular.ShowDialog()
    End Sub

    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        uploadToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        MnuDownload_Click(sender, e)

    End Sub
    Private Sub mnuNewFOlderLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewFOlderLocal.Click
        Me.expLV.CreateNewFolder()
    End Sub

    ''' <summary>
    ''' Starts an in-place rename on the focused item of whichever list has focus; remote renames
    ''' need a connection and a selected item.
    ''' </summary>
    Private Sub btnRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRename.Click
        If (expLV.Focused = True) Then
            If Me.expLV.SelectedItems.Count > 0 Then
                Me.expLV.FocusedItem.BeginEdit()
            End If
        ElseIf (lvRemote.Focused) Then
            If (FlagConnect = True) Then
                If lvRemote.SelectedItems.Count > 0 Then
                    ' Label editing on the remote list is switched on only here, so items cannot
                    ' be renamed by clicking unless a rename was started this way.
                    Me.lvRemote.LabelEdit = True
                    Oldname = lvRemote.FocusedItem.Text
                    Me.lvRemote.FocusedItem.BeginEdit()
                End If
            End If
        End If

    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (Me.expLV.Focused = True) Then
            If Me.expLV.SelectedItems.Count > 0 Then
                ' Hands the path in sub-item 5 of the focused local item to the shell, which opens
                ' it with its associated program.
                System.Diagnostics.Process.Start(Me.expLV.FocusedItem.SubItems(5).Text)
            End If
        End If

    End Sub
    Private Sub SchduleDownLoadMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SchduleDownLoadMenuItem.Click
        Dim schdular As New Schedular
        schdular.ShowDialog()
    End Sub
    ''' <summary>
    ''' Reconnect runs the disconnect handler and then the connect handler; when there is no
    ''' connection the button does nothing, while the menu version below says so.
    ''' </summary>
    Private Sub btnReconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReconnect.Click
        If FlagConnect = True Then
            If MessageBox.Show("Are You Sure Want to Reconnect", "Prominent Pro FTP", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            btnQuickDisConnect_Click(sender, e)
            btnQuickConnect1_Click(sender, e)
        End If

    End Sub
    Private Sub ReconnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If FlagConnect = True Then
            If MessageBox.Show("Are You Sure Want to Reconnect", "Prominent Pro FTP", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            btnQuickDisConnect_Click(sender, e)
            btnQuickConnect1_Click(sender, e)
        Else
            MessageBox.Show("Not Connected")
        End If
    End Sub
    Private Sub ConnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnQuickConnect1_Click(sender, e)
    End Sub
    Private Sub DisconnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnQuickDisConnect_Click(sender, e)
    End Sub

    Private Sub AboutUsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim AU As New AboutUs
        AU.ShowDialog()
    End Sub

    Private Sub AboutSoftwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens the help file from the app_help folder under the application's startup folder
        ' through its shell association.
        System.Diagnostics.Process.Start(Application.StartupPath & "\app_help\Pro FTP.chm")

    End Sub
    ''' <summary>
    ''' Deletes on whichever list has focus, using the same handlers as the context menus; remote
    ''' deletes need a connection.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If (Me.expLV.Focused = True) Then
            If Me.expLV.SelectedItems.Count > 0 Then
                mnuDelete_Click(sender, e)
            End If
        ElseIf lvRemote.Focused Then
            If FlagConnect = True Then
                MnuRemDel_Click(sender, e)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Stops the selected transfers through the context menu handler, then disables the button.
    ''' </summary>
    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        If dtgProgress.SelectedRows.Count > 0 Then
            mnuStop_Click(sender, e)
            btnStop.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The local list is always reloaded; the remote list only while connected.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        expLV.RefreshList()
        If FlagConnect = True Then
            UpdateRemoteList()
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Adds the focused remote item to the progress grid as a manual download in the "In Queue"
    ''' state; only a grid row is added here, nothing goes into queue.queuedItems.
    ''' </summary>
    Private Sub AddToQueueRem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToQueueRem.Click
        Me.Cursor = Cursors.WaitCursor
        Dim ftpfile As FTPItem
        Dim locpath As String
        Dim tx As String
        If Me.lvRemote.SelectedItems.Count = 0 Then
            MessageBox.Show("File not selected for Download ! ")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim item As ListViewItem
        item = lvRemote.FocusedItem
        Dim remotedir As String
        Try
            ' The remote path is built inside the loop, so with an empty grid no duplicate check
            ' runs; a row whose column 6 matches ends the method unless the user chooses Yes.
            For i = 0 To dtgProgress.Rows.Count - 1
                remotedir = ""
                If item.SubItems(3).Text = "/" Then
                    remotedir = item.SubItems(3).Text & "/" & item.SubItems(0).Text
                Else
                    remotedir = item.SubItems(3).Text & "/" & item.SubItems(0).Text
                End If

                If (remotedir = dtgProgress.Rows.Item(i).Cells(6).Value.ToString()) Then
                    If MessageBox.Show("This File is Already in Process!do You want to Continue", "Prominent Pro FTP", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    Exit For
                End If

            Next
            ftpfile = New FTPItem(host, port)
            ftpfile.name = item.SubItems(0).Text
            ' Desktop is a virtual shell item, so its folder on disk comes from
            ' CShItem.DesktopDirectoryPath rather than from the item's Path.
            If Me.expCB.SelectedItem.CShItem.DisplayName.ToLower = "desktop" Then
                locpath = CShItem.DesktopDirectoryPath & "\" & item.SubItems(0).Text
            Else
                locpath = Me.expCB.SelectedItem.CShItem.Path & "\" & item.SubItems(0).Text
            End If
            If Me.expCB.SelectedItem.CShItem.DisplayName.ToLower = "desktop" Then
                ftpfile.localPath = CShItem.DesktopDirectoryPath & "\" & ftpfile.name
            Else
                ftpfile.localPath = Me.expCB.SelectedItem.CShItem.Path & "\" & ftpfile.name
            End If
            ' lvRemote.Tag is the remote folder on display, so the source is that folder plus the
            ' item's name.
            ftpfile.remotePath = lvRemote.Tag + "/" + ftpfile.name
            ftpfile.direction = FTPDirection.Down

            ' Sub-item 4 holds the type text, and "Folder" marks a directory.
            If (item.SubItems(4).Text = "Folder") Then
                ftpfile.dirFlag = True
            Else
                ftpfile.dirFlag = False
            End If
            ' Size and date come from the list's display text through implicit conversion; text
            ' that does not convert throws, the Catch shows it and no row is added.
            ftpfile.size = item.SubItems(1).Text
            ftpfile.date = item.SubItems(2).Text

            ' When the target already exists locally, the row is added only if the user agrees to
            ' overwrite.
            If IO.Directory.Exists(locpath) Or IO.File.Exists(locpath) Then


                tx = "Do you want to overwrite ?"

                If MessageBox.Show(Me, tx, "File already exits !", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    AddRowsToGrid(ftpfile, FTPDirection.Down, "Manual", "In Queue")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
            AddRowsToGrid(ftpfile, FTPDirection.Down, "Manual", "In Queue")
        Catch ex As Exception
            MessageBox.Show("Error Occured During Reading Information of File/FOlder", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Writes a log entry marked "Remove Selected" for each grid row, then stops every queued
    ''' transfer and empties the grid.
    ''' </summary>
    Private Sub mnuRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveAll.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim Bindex, Lindex As Integer
            Lindex = dtgProgress.Rows.Count - 1
            ' VB evaluates the To limit once when the loop starts, so after Lindex shrinks the If
            ' below is what stops the loop at the new last row.
            For Bindex = 0 To Lindex
                If (Bindex > Lindex) Then

                    Exit For
                End If
                If dtgProgress.Rows(Bindex).Cells(12).Value = "In Queue" Then

                    ' Removing a row shortens the grid, so both indexes are moved back by one to
                    ' keep within the remaining rows.
                    dtgProgress.Rows.RemoveAt(Bindex)
                    Bindex = Bindex - 1
                    Lindex = Lindex - 1
                    Continue For
                End If
                dtgProgress.Rows(Bindex).Cells(12).Value = "Remove Selected"
                ' Each row is logged with its cells 4, 9, 10 and 12, the current time and cell 13
                ' through Val, which gives 0 for text that is not a number.
                UpdateLog(dtgProgress.Rows(Bindex).Cells(4).Value.ToString(), Date.Now.ToString(), dtgProgress.Rows(Bindex).Cells(9).Value.ToString(), dtgProgress.Rows(Bindex).Cells(10).Value.ToString(), dtgProgress.Rows(Bindex).Cells(12).Value.ToString(), Val(dtgProgress.Rows(Bindex).Cells(13).Value))


            Next
        Catch ex As Exception


        End Try

        ' Runs even if logging threw part-way, because the Catch above swallows the error, so the
        ' queue is always stopped before the grid is cleared.
        Me.queue.KillAll()

        Me.dtgProgress.Rows.Clear()
        Me.dtgProgress.ClearSelection()

        Me.Cursor = Cursors.Default
    End Sub
#End Region

End Class
