Imports System.Threading
Imports System.Data.SQLite
Imports System.Net.Sockets
Imports System.IO

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called when a transfer ends, possibly from a worker thread; off the UI thread it re-enters
    ''' itself through Invoke. A row must match name (column 0), local path (5) and remote path (6);
    ''' only the first match is handled. Its status is written, the row is logged through UpdateLog,
    ''' then removed.
    ''' </summary>
    Public Sub RemoveProgressBar(ByVal itemname As String, ByVal LFullPath As String, ByVal rFullPath As String, ByVal status As String, ByVal Direction As myFtp.FTPDirection, ByVal itemshut As String)
        Try
            If InvokeRequired = False Then
                Dim foundflag As Boolean = False

                For i = 0 To dtgProgress.Rows.Count - 1
                    If dtgProgress.Rows(i).Cells(0).Value = itemname And _
                        dtgProgress.Rows(i).Cells(5).Value = LFullPath And dtgProgress.Rows(i).Cells(6).Value = rFullPath Then
                        ' Forcing 100 means the log records a finished transfer as 100 even when
                        ' the last progress report rounded lower.
                        If status = "COMPLETE" Then
                            dtgProgress.Rows(i).Cells(4).Value = 100

                            ' Column 11 holds how the row was started; only "Scheduled" rows show
                            ' a message and may start a shutdown. Both run on new threads, so this
                            ' method returns without waiting for them.
                            If dtgProgress.Rows(i).Cells(11).Value = "Scheduled" Then
                                Dim threadmsg As Thread = New Thread(AddressOf DispMsg)
                                threadmsg.Start()


                                If itemshut = "Y" Then
                                    Dim threadshutdown As Thread = New Thread(AddressOf iniateshutdown)
                                    threadshutdown.Start()
                                End If
                            End If

                            ' Refreshes the side that received the file: the local list after a
                            ' download, the remote list after an upload.
                            idleMin = 0
                            If Direction = myFtp.FTPDirection.Down Then
                                expLV.RefreshList()
                            Else
                                UpdateRemoteList()
                            End If
                        End If
                        dtgProgress.Rows(i).Cells(12).Value = status
                        ' Column 9 holds elapsed time, 10 the speed and ETA text, and 13 the log
                        ' serial number. Val turns empty or non-numeric text into 0.
                        UpdateLog(dtgProgress.Rows(i).Cells(4).Value.ToString, Date.Now.ToString, dtgProgress.Rows(i).Cells(9).Value.ToString, dtgProgress.Rows(i).Cells(10).Value.ToString, dtgProgress.Rows(i).Cells(12).Value.ToString, Val(dtgProgress.Rows(i).Cells(13).Value))
                        ' The row is removed only after logging, because the log values are read
                        ' from its cells; Exit For stops the loop from reading indexes that
                        ' shifted after the removal.
                        dtgProgress.Rows.RemoveAt(i)
                        foundflag = True
                        Exit For
                    End If
                Next

            Else
                Dim d As New RemoveProgressBarDelegate(AddressOf RemoveProgressBar)
                ' Invoke is synchronous, so the transfer thread waits until the UI thread has
                ' updated and logged the row.
                Me.Invoke(d, New Object() {itemname, LFullPath, rFullPath, status, Direction, itemshut})
            End If
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Updates the existing log record whose slno matches, rather than inserting one. Values go in
    ''' as parameters. The shared connection cn is opened only if closed and is closed again in
    ''' Finally, so every call leaves it closed. Any database failure is ignored, and the caller
    ''' still removes the grid row.
    ''' </summary>
    Private Sub UpdateLog(ByVal Progress As String, ByVal FinishedTime As String, ByVal ElapsedTime As String, ByVal RemainingTime As String, ByVal status As String, ByVal slno As Integer)
        Try
            Using cmdlog As SQLiteCommand = New SQLiteCommand
                cmdlog.CommandType = CommandType.Text
                cmdlog.Connection = cn
                Dim result As String = ""
                cmdlog.CommandText = "update log set Progress=@Progress,FinishedTime=@FinishedTime,ElapsedTime=@ElapsedTime,ReaminingTime=@RemainingTime,Status=@Status where slno=@slno"
                cmdlog.Parameters.AddWithValue("@Progress", Progress)
                cmdlog.Parameters.AddWithValue("@FinishedTime", FinishedTime)
                cmdlog.Parameters.AddWithValue("@ElapsedTime", ElapsedTime)
                cmdlog.Parameters.AddWithValue("@RemainingTime", RemainingTime)
                cmdlog.Parameters.AddWithValue("@Status", status)
                cmdlog.Parameters.AddWithValue("@slno", slno)
                If cn.State = ConnectionState.Closed Then
                    cn.Open()
                End If

                cmdlog.ExecuteNonQuery()
            End Using

        Catch ex As Exception

        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Reloads the local explorer list for its current folder.
    ''' </summary>
    Public Sub UpdateLocalList()
        expLV.RefreshList()
    End Sub
    ''' <summary>
    ''' Marshals to the UI thread when needed, then rebuilds the remote list through
    ''' PopulateRemotes.
    ''' </summary>
    Public Sub UpdateRemoteList()
        If FlagConnect = True Then
            If InvokeRequired = False Then
                PopulateRemotes()
            Else
                Dim d As New UpdateRemoteListDelegate(AddressOf UpdateRemoteList)
                Me.Invoke(d)
            End If
        Else
            If InvokeRequired = False Then
                PopulateRemotes()
            Else
                Dim d As New UpdateRemoteListDelegate(AddressOf UpdateRemoteList)
                Me.Invoke(d)
            End If
        End If


    End Sub
    Public Sub RemoveQueuedItem(ByVal FullPath As String)
        Try
            If Me.InvokeRequired = False Then

            Else
                Dim d As New RemoveQueuedItemDelegate(AddressOf RemoveQueuedItem)
                Me.Invoke(d, New Object() {FullPath})

            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Marks the matching row's status "Error", using the same three-column match as
    ''' RemoveProgressBar. The row stays in the grid and nothing is logged here.
    ''' </summary>
    Public Sub AddFailure(ByVal Name As String, ByVal LFullPath As String, ByVal RFullPath As String)
        Try
            If InvokeRequired = False Then
                For i = 0 To dtgProgress.Rows.Count - 1
                    If dtgProgress.Rows(i).Cells(0).Value = Name And dtgProgress.Rows(i).Cells(5).Value = LFullPath And dtgProgress.Rows(i).Cells(6).Value = RFullPath Then
                        dtgProgress.Rows(i).Cells(12).Value = "Error"

                        Exit For
                    End If
                Next
            Else
                Dim d As New AddFailureDelegate(AddressOf AddFailure)
                Me.Invoke(d, New Object() {Name, LFullPath, RFullPath})
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Called repeatedly by a transfer, marshalled to the UI thread. Rows are matched on local and
    ''' remote path only, not name. It writes percent (column 4), elapsed time (9), bytes so far
    ''' (15) and, after the first second, speed and ETA (10).
    ''' </summary>
    Public Sub UpdateProgress(ByVal LFullPath As String, ByVal RFullpath As String, ByVal BytesTransferred As Long, ByVal FileSize As Long, ByVal ElapsedTime As TimeSpan, ByVal currentstatus As String)
        Try
            Dim i As Integer = 0
            If InvokeRequired = False Then
                ' Abort and pause reports leave the row's figures as they were.
                If currentstatus = "abort" Or currentstatus = "pause" Then
                    Exit Sub
                End If
                Dim foundflag As Boolean = False
                For i = 0 To dtgProgress.Rows.Count - 1
                    If dtgProgress.Rows(i).Cells(5).Value = LFullPath And dtgProgress.Rows(i).Cells(6).Value = RFullpath Then
                        Try
                            ' For downloads, column 3 keeps the larger of its current value and
                            ' the reported size. For example, 5000 in the grid against a reported
                            ' 4000 stays 5000.
                            If dtgProgress.Rows(i).Cells(2).Value.ToString = "Down" Then
                                If CLng(dtgProgress.Rows(i).Cells(3).Value) > FileSize Then
                                Else
                                    dtgProgress.Rows(i).Cells(3).Value = FileSize
                                End If
                            End If

                            ' Percent is bytes done over column 3. For example, 512000 of 1024000
                            ' gives 50. A zero size makes the conversion throw; the inner Catch
                            ' then skips the rest of this update.
                            Dim percent As Long = CInt((BytesTransferred / CSng(dtgProgress.Rows(i).Cells(3).Value)) * 100)
                            dtgProgress.Rows(i).Cells(4).Value = percent
                            dtgProgress.Rows(i).Cells(9).Value = ElapsedTime.ToString
                            dtgProgress.Rows(i).Cells(15).Value = BytesTransferred
                            foundflag = True

                            ' Speed is shown only from one second onward. Whole seconds come from
                            ' CLng rounding, and the KB/s value is rounded into a Long. Example:
                            ' 3145728 bytes in 3 s gives 1024; the remaining 1048576 bytes give an
                            ' ETA of 1 s, shown as "1024 kb/s, 00:00:01".
                            If ElapsedTime.TotalSeconds >= 1 Then
                                Dim BytesPerSecond As Long
                                BytesPerSecond = (BytesTransferred / CLng(ElapsedTime.TotalSeconds)) / 1024
                                If BytesPerSecond > 0 Then
                                    Dim ETASeconds As Long
                                    ' The ETA uses the reported FileSize, not the size held in
                                    ' column 3.
                                    ETASeconds = ((FileSize - BytesTransferred) / 1024) / BytesPerSecond
                                    Dim ETA As TimeSpan = TimeSpan.FromSeconds(CInt(ETASeconds))

                                    ' Only the hours, minutes and seconds fields are printed, so
                                    ' days in an ETA of a day or more are not shown.
                                    dtgProgress.Rows(i).Cells(10).Value = BytesPerSecond.ToString & " kb/s, " & ETA.Hours.ToString("D2") & ":" & ETA.Minutes.ToString("D2") & ":" & ETA.Seconds.ToString("D2")

                                End If


                            End If


                        Catch ex As Exception

                        End Try

                        Exit For
                    End If
                Next
            Else
                Dim d As New UpdateProgressDelegate(AddressOf UpdateProgress)

                Me.Invoke(d, New Object() {LFullPath, RFullpath, BytesTransferred, FileSize, ElapsedTime, currentstatus})
            End If
        Catch

        End Try
        ' Runs on every call, both on the thread that marshals and on the UI thread.
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Queues an upload of the focused local entry. It needs a connection, refuses a path already
    ''' in the grid and asks before replacing a remote entry of the same name. For directories only
    ''' dirFlag is set; size, date and direction stay unset.
    ''' </summary>
    Private Sub uploadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpload.Click
        Try
            If FlagConnect = False Then
                MessageBox.Show("Not Connected With FTP Server", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim FTPItem As myFtp.FTPItem
            Dim Path As String
            Dim file As String
            Dim messageStr As String
            Me.Cursor = Cursors.WaitCursor
            If Me.expLV.SelectedItems.Count <> 0 Then
                ' Selection count only gates the action; the entry actually used is the focused
                ' item, whose sub-item 5 holds the full path.
                Dim lvItem As ListViewItem = Me.expLV.FocusedItem
                Path = lvItem.SubItems(5).Text
                FTPItem = New myFtp.FTPItem(Me.host, Me.port)
                If System.IO.File.Exists(Path) Then
                    FTPItem.dirFlag = False
                    FTPItem.size = GetFileSize(Path)
                    FTPItem.date = System.IO.File.GetCreationTime(Path)
                    FTPItem.direction = myFtp.FTPDirection.Up
                Else
                    FTPItem.dirFlag = True
                End If
                ' Takes the text after the last backslash; for "C:\a\b.txt" this gives "b.txt".
                file = lvItem.SubItems(5).Text.Substring(lvItem.SubItems(5).Text.LastIndexOf("\") + 1, lvItem.SubItems(5).Text.Length - lvItem.SubItems(5).Text.LastIndexOf("\") - 1)
                FTPItem.name = file
                ' The Desktop entry in the combo uses the desktop directory path instead of the
                ' item's own Path.
                If expCB.SelectedItem.CShItem.DisplayName.ToLower = "desktop" Then
                    FTPItem.localPath = ExplorerControls.CShItem.DesktopDirectoryPath & "\" & FTPItem.name
                Else
                    FTPItem.localPath = expCB.SelectedItem.CShItem.Path & "\" & FTPItem.name
                End If

                ' The remote target is the folder stored in lvRemote.Tag plus the entry name.
                FTPItem.remotePath = lvRemote.Tag + "/" + FTPItem.name
                ' The duplicate check compares the full local path with column 5 of every grid
                ' row.
                For j = 0 To dtgProgress.Rows.Count - 1
                    If lvItem.SubItems(5).Text = dtgProgress.Rows(j).Cells(5).Value.ToString Then
                        MessageBox.Show("This File is Already in Process!", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                Next


                ' Only the first remote entry with the same name prompts: Yes queues the item, No
                ' cancels, and both leave the method.
                For i = 0 To lvRemote.Items.Count - 1

                    If lvRemote.Items.Item(i).Text = file Then
                        messageStr = "Do you want to overwrite ?"
                        If (MessageBox.Show(Me, messageStr, "File already exits !", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then

                            If FTPItem.dirFlag = True Then

                                AddRowsToGrid(FTPItem, myFtp.FTPDirection.Up, "Manual", "Uploading")
                                queue.queuedItems.Add(FTPItem)

                                Me.Cursor = Cursors.Default
                                Exit Sub
                            Else
                                AddRowsToGrid(FTPItem, myFtp.FTPDirection.Up, "Manual", "Uploading")
                                queue.queuedItems.Add(FTPItem)

                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If

                        Else
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If

                Next
                ' Reached only when no remote entry has the same name.
                If FTPItem.dirFlag = True Then
                    AddRowsToGrid(FTPItem, myFtp.FTPDirection.Up, "Manual", "Uploading")
                    queue.queuedItems.Add(FTPItem)
                Else
                    AddRowsToGrid(FTPItem, myFtp.FTPDirection.Up, "Manual", "Uploading")

                    queue.queuedItems.Add(FTPItem)
                End If
            Else
                MessageBox.Show("File not selected for upload ! ", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Any failure while reading the entry, for example the combo having no selection, ends
            ' in this one generic message.
            MessageBox.Show("Error Occured During Reading Information of File/FOlder", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Returns the length in bytes; FileInfo.Length throws if the file does not exist.
    ''' </summary>
    Private Function GetFileSize(ByVal MyFilePath As String) As Long
        Dim MyFile As New FileInfo(MyFilePath)
        Return MyFile.Length
    End Function

    ''' <summary>
    ''' Lists a local directory into a name-keyed SortedList and caches it in localDirs. A path
    ''' already cached is not replaced, so later calls do not refresh it. Any failure, including a
    ''' duplicate name key, is swallowed and nothing is cached.
    ''' </summary>
    Private Sub populateLocalDirs(ByVal path As String)
        Try
            Dim localsubdir As New SortedList
            Dim dir As DirectoryInfo = New DirectoryInfo(path)
            Dim files As FileSystemInfo() = dir.GetFileSystemInfos()
            Dim counter As Integer = 0
            For Each file As FileSystemInfo In files
                Dim item As New myFtp.FTPItem(Me.host, Me.port)
                ' The directory test checks the Directory bit of the attributes.
                If (System.IO.File.GetAttributes(file.FullName) And _
                      FileAttributes.Directory) = FileAttributes.Directory Then
                    item.dirFlag = True
                    counter = counter + 1
                Else
                    item.dirFlag = False
                    Dim fi As New FileInfo(file.FullName)
                    item.size = fi.Length
                End If
                item.name = file.Name
                item.localPath = file.FullName
                ' The date is stored as short date and short time text built from the creation
                ' time.
                item.date = file.CreationTime.ToShortDateString & " " & file.CreationTime.ToShortTimeString
                item.time = ""
                ' Entries with an empty name are skipped rather than added under an empty key.
                If item.name <> "" Then
                    localsubdir.Add(item.name, item)
                End If
            Next
            If Not localDirs.ContainsKey(path) Then
                localDirs.Add(path, localsubdir)
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' These two helpers read the path to create from the current thread's Name, so the starter
    ''' must set Thread.Name to that path before Start.
    ''' </summary>
    Private Sub CreateLocalDir()
        IO.Directory.CreateDirectory(Thread.CurrentThread.Name)
    End Sub
    Private Sub CreateRemoteDir()
        ftp.Mkdir(Thread.CurrentThread.Name)
    End Sub
    ''' <summary>
    ''' Mirrors a local directory tree on the server, directories only, parent before children.
    ''' Example: dirItem "docs", dirPath "/pub" and a local subfolder "img" create "/pub/docs", then
    ''' "/pub/docs/img".
    ''' </summary>
    Private Sub CreateRemDirectory(ByVal dirItem As String, ByVal dirPath As String, ByVal localpath As String)
        If dirPath = "/" Then
            ftp.Mkdir(dirItem)
        Else
            ftp.Mkdir(dirPath & "/" & dirItem)
        End If
        Dim dir As New System.IO.DirectoryInfo(localpath)

        Dim dirs As System.IO.DirectoryInfo() = dir.GetDirectories()

        For Each Subdir As System.IO.DirectoryInfo In dirs
            CreateRemDirectory(Subdir.Name, dirPath.TrimEnd("/"c) & "/" & dirItem, localpath & "\" & Subdir.Name)
        Next

    End Sub
    Private Sub btnView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView2.Click
        ' Opens the remote-list menu below the button.
        Me.ViewMenu1.Show(Me.btnView2, New Point(0, Me.btnView2.Top + Me.btnView2.Height))
    End Sub
    Private Sub btnView3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView3.Click
        ' Opens the local-list menu below the button.
        Me.viewMenu.Show(Me.btnView3, New Point(0, Me.btnView3.Top + Me.btnView3.Height))
    End Sub

    Private Sub btnView2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView2.MouseHover
        Me.btnView2.BackColor = Color.White
    End Sub
    Private Sub btnView2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView2.MouseLeave
        Me.btnView2.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Each keep-alive tick sends NoOp on a new thread so a slow server reply does not hold the
    ''' timer's thread.
    ''' </summary>
    Private Sub tmrNoOp_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrNoOp.Elapsed
        Dim threadNoOp As Thread = New Thread(AddressOf NOOP)
        threadNoOp.Start()
    End Sub
    ''' <summary>
    ''' Errors are swallowed, so a lost connection is not reported from here.
    ''' </summary>
    Private Sub NOOP()
        Try
            Console.WriteLine("NoOp timer event")
            If ftp IsNot Nothing Then
                ftp.NoOp()
            End If
        Catch

        End Try
    End Sub
    Private Sub SplitContainer1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ' Keeps the progress grid 25 pixels shorter than the lower panel whenever the splitter
        ' moves.
        dtgProgress.Height = SplitContainer1.Panel2.Height - 25
    End Sub
    ''' <summary>
    ''' Reloads the listing after a rename so the list shows the entries as they now are.
    ''' </summary>
    Private Sub expLV_AfterLabelEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles expLV.AfterLabelEdit
        expLV.BeginUpdate()
        expLV.RefreshList()
        expLV.EndUpdate()
    End Sub
    Private Sub expLV_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles expLV.GotFocus

        Me.NewFolder.Enabled = True
    End Sub


    ''' <summary>
    ''' Selecting local entries enables the item actions and disables refresh and new folder; upload
    ''' also needs a connection. The rename and delete buttons are shared with the remote list, so
    ''' whichever list changed selection last sets their state.
    ''' </summary>
    Private Sub expLV_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles expLV.ItemSelectionChanged


        If Me.expLV.SelectedItems.Count > 0 Then
            Me.mnuUpload.Enabled = True
            Me.mnuAddToQueue.Enabled = True
            Me.mnuDelete.Enabled = True
            Me.mnuRefresh.Enabled = False
            Me.mnuRename.Enabled = True
            Me.mnuNewFOlderLocal.Enabled = False
            ScheduleMenuItem.Enabled = True

            If FlagConnect = True Then

                Me.btnUpload.Enabled = True
            End If
            Me.btnRename.Enabled = True
            Me.btnDelete.Enabled = True
            Me.btnRefresh.Enabled = True


        Else
            Me.mnuUpload.Enabled = False
            Me.mnuAddToQueue.Enabled = False
            Me.mnuDelete.Enabled = False
            Me.mnuRefresh.Enabled = True
            Me.mnuRename.Enabled = False
            Me.mnuNewFOlderLocal.Enabled = True
            ScheduleMenuItem.Enabled = False

            Me.btnUpload.Enabled = False
            Me.btnRename.Enabled = False
            Me.btnDelete.Enabled = False
            Me.btnRefresh.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Leaving the local list disables upload and new folder but leaves the shared rename and
    ''' delete buttons as they were.
    ''' </summary>
    Private Sub expLV_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles expLV.LostFocus

        Me.mnuUpload.Enabled = False
        Me.mnuAddToQueue.Enabled = False
        Me.mnuDelete.Enabled = False
        Me.mnuRefresh.Enabled = True
        Me.mnuRename.Enabled = False

        Me.mnuNewFOlderLocal.Enabled = True
        ScheduleMenuItem.Enabled = False

        Me.btnUpload.Enabled = False
        Me.NewFolder.Enabled = False


    End Sub

    ''' <summary>
    ''' Applies the same rules as ItemSelectionChanged, except that the refresh button is left
    ''' unchanged.
    ''' </summary>
    Private Sub expLV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles expLV.SelectedIndexChanged

        If Me.expLV.SelectedItems.Count > 0 Then
            Me.mnuUpload.Enabled = True
            Me.mnuAddToQueue.Enabled = True
            Me.mnuDelete.Enabled = True
            Me.mnuRefresh.Enabled = False
            Me.mnuRename.Enabled = True
            Me.mnuNewFOlderLocal.Enabled = False
            ScheduleMenuItem.Enabled = True

            If FlagConnect = True Then

                Me.btnUpload.Enabled = True
            End If
            Me.btnRename.Enabled = True
            Me.btnDelete.Enabled = True


        Else
            Me.mnuUpload.Enabled = False
            Me.mnuAddToQueue.Enabled = False
            Me.mnuDelete.Enabled = False
            Me.mnuRefresh.Enabled = True
            Me.mnuRename.Enabled = False
            Me.mnuNewFOlderLocal.Enabled = True
            ScheduleMenuItem.Enabled = False

            Me.btnUpload.Enabled = False
            Me.btnRename.Enabled = False
            Me.btnDelete.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' With nothing selected remotely, refresh and create-folder are enabled only while connected;
    ''' otherwise they keep their previous state.
    ''' </summary>
    Private Sub lvRemote_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvRemote.SelectedIndexChanged
        If Me.lvRemote.SelectedItems.Count > 0 Then
            Me.btnRename.Enabled = True
            Me.MnuDownload.Enabled = True
            Me.MnuRemDel.Enabled = True
            Me.mnuRemRefresh.Enabled = False
            Me.mnuRemRen.Enabled = True
            Me.mnuCreateNew.Enabled = False
            Me.AddToQueueRem.Enabled = True

            Me.SchduleDownLoadMenuItem.Enabled = True

            Me.btnDownload.Enabled = True

            Me.btnDelete.Enabled = True
        Else
            Me.btnDownload.Enabled = False
            Me.MnuDownload.Enabled = False
            Me.MnuRemDel.Enabled = False
            Me.mnuRemRen.Enabled = False

            If FlagConnect = True Then
                Me.mnuRemRefresh.Enabled = True
                Me.mnuCreateNew.Enabled = True

            End If

            Me.AddToQueueRem.Enabled = False

            Me.SchduleDownLoadMenuItem.Enabled = False

            Me.btnRename.Enabled = False
            Me.btnDelete.Enabled = False
        End If
    End Sub

End Class
