Imports System.IO
Imports CodeVendor
Imports CodeVendor.Controls
Imports System.Data
Imports System.Data.OleDb
Imports System.Collections
Imports System.Net.Sockets
Imports System.Drawing.Color
Imports System.Timers
Imports System.Web.HttpUtility
Imports System.Diagnostics
Imports System.Management
Imports ExplorerControls
Imports myFtp

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "ClickHandlers"
    ''' <summary>
    ''' Turns every grid row whose status column (cell 12) reads In Queue into an FTPItem on the
    ''' shared transfer queue, then relabels the row so the same row is not queued twice. Cell 2
    ''' gives the direction, cell 5 the local path and cell 6 the remote path.
    ''' </summary>
    Private Sub mnuProcess_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuProcess.Click
        Me.Cursor = Cursors.WaitCursor
        Dim I As Integer
        Dim lName As String
        Dim sourceInfo As FTPItem
        Dim localPath As String

        ' An empty grid leaves nothing to process, so the cursor is reset and the handler returns
        ' before the loop.
        If dtgProgress.Rows.Count <= 0 Then
            dtgProgress.ClearSelection()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        For I = 0 To dtgProgress.Rows.Count - 1

            ' Each row has its own Try, so a row with a missing cell value is skipped and the loop
            ' goes on to the next row.
            Try

                If dtgProgress.Rows(I).Cells(12).Value.ToString = "In Queue" Then
                    If dtgProgress.Rows(I).Cells(2).Value = "Up" Then
                        Try
                            ' Uploads need a live connection. The first Up row met while
                            ' disconnected ends the whole pass, so every later row keeps its In
                            ' Queue status.
                            If FlagConnect = False Then
                                MessageBox.Show("Not Connected With FTP Server", "Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If

                            Me.Cursor = Cursors.WaitCursor
                            localPath = dtgProgress.Rows(I).Cells(5).Value.ToString
                            sourceInfo = New FTPItem(host, port)

                            ' Only an existing local file gets a size and the Put direction. Any
                            ' other path is flagged as a directory.
                            If IO.File.Exists(localPath) Then
                                sourceInfo.dirFlag = False
                                sourceInfo.size = GetFileSize(localPath)
                                sourceInfo.direction = FTPDirection.Up
                            Else
                                sourceInfo.dirFlag = True
                            End If
                            ' Takes the text after the last backslash as the item name. For
                            ' "C:\data\report.txt" (length 18, last backslash at index 7), this is
                            ' Substring(8, 18 - 7 - 1 = 10), which gives "report.txt". A path with
                            ' no backslash gives LastIndexOf = -1, so the whole string is kept.
                            lName = dtgProgress.Rows(I).Cells(5).Value.ToString.Substring(dtgProgress.Rows(I).Cells(5).Value.ToString.LastIndexOf("\") + 1, dtgProgress.Rows(I).Cells(5).Value.ToString.Length - dtgProgress.Rows(I).Cells(5).Value.ToString.LastIndexOf("\") - 1)
                            sourceInfo.name = lName
                            sourceInfo.localPath = dtgProgress.Rows(I).Cells(5).Value.ToString
                            sourceInfo.remotePath = dtgProgress.Rows(I).Cells(6).Value.ToString
                            If sourceInfo.dirFlag Then
                                queue.queuedItems.Add(sourceInfo)
                            Else
                                queue.queuedItems.Add(sourceInfo)
                            End If
                            ' The status changes only after the item is queued. If building the
                            ' item throws, the row stays In Queue and can be processed again.
                            dtgProgress.Rows(I).Cells(12).Value = "Uploading"
                        Catch ex As Exception
                            MessageBox.Show("Error Occured During Reading Information of File/FOlder", "SuncFTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        Me.Cursor = Cursors.Default
                    End If
                    If dtgProgress.Rows(I).Cells(2).Value = "Down" Then
                        Me.Cursor = Cursors.WaitCursor
                        Try
                            sourceInfo = New FTPItem(host, port)
                            sourceInfo.name = dtgProgress.Rows(I).Cells(0).Value.ToString
                            localPath = dtgProgress.Rows(I).Cells(5).Value.ToString
                            sourceInfo.localPath = localPath
                            ' The remote path is the row's own, from cell 6.
                            sourceInfo.remotePath = dtgProgress.Rows(I).Cells(6).Value.ToString
                            sourceInfo.direction = FTPDirection.Down
                            ' Download rows record folder versus file in the row header cell. Size
                            ' comes from cell 3.
                            If dtgProgress.Rows(I).HeaderCell.Value = "Directory" Then
                                sourceInfo.dirFlag = True
                            Else
                                sourceInfo.dirFlag = False
                            End If
                            sourceInfo.size = dtgProgress.Rows(I).Cells(3).Value
                            If sourceInfo.dirFlag Then

                                queue.queuedItems.Add(sourceInfo)
                            Else
                                queue.queuedItems.Add(sourceInfo)
                            End If
                            dtgProgress.Rows(I).Cells(12).Value = "Downloading"
                        Catch ex As Exception
                            MessageBox.Show("Error Occured During Reading Information of File/FOlder", "SuncFTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        Me.Cursor = Cursors.Default
                    End If
                End If
            Catch
            End Try

        Next
        dtgProgress.ClearSelection()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Stop is enabled only while at least one progress row is selected. The SelectionChanged and
    ''' CellContentClick handlers below apply the same rule.
    ''' </summary>
    Private Sub dtgProgress_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If dtgProgress.SelectedRows.Count > 0 Then
            btnStop.Enabled = True
        Else
            btnStop.Enabled = False
        End If
    End Sub
    Private Sub dtgProgress_RowHeaderMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)

    End Sub
    ''' <summary>
    ''' Starts a drag from the remote list, carrying an FTPItem that describes a download into the
    ''' local folder chosen in expCB.
    ''' </summary>
    Private Sub lvRemote_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles lvRemote.ItemDrag
        Try
            Dim item As ListViewItem
            Dim strlocalPath As String

            item = Me.lvRemote.FocusedItem
            Dim I As Integer
            Dim remoteItemPath As String
            ' Builds the dragged item's remote path and compares it with every grid row's remote
            ' path (cell 6). On a match, the prompt is shown and, unless the user chooses Yes, the
            ' drag ends there, so no FTPItem is created for an item already in the grid.
            For I = 0 To dtgProgress.Rows.Count - 1
                remoteItemPath = ""
                If item.SubItems(3).Text = "/" Then
                    remoteItemPath = item.SubItems(3).Text & "/" & item.SubItems(0).Text
                Else
                    remoteItemPath = item.SubItems(3).Text & "/" & item.SubItems(0).Text
                End If

                If remoteItemPath = dtgProgress.Rows(I).Cells(6).Value.ToString Then
                    If MessageBox.Show("This File is Already in Process!do You want to Continue", "Pro FTP", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    Exit For
                End If
            Next

            Dim sourceInfo As FTPItem = New FTPItem(host, port)
            sourceInfo.name = item.SubItems(0).Text
            ' The Desktop entry is a shell item whose own Path is not used here; its file-system
            ' folder comes from CShItem.DesktopDirectoryPath instead.
            If Me.expCB.SelectedItem.CShItem.DisplayName.ToLower = "desktop" Then
                strlocalPath = CShItem.DesktopDirectoryPath & "\" & item.SubItems(0).Text
            Else
                strlocalPath = Me.expCB.SelectedItem.CShItem.Path & "\" & item.SubItems(0).Text
            End If

            If Me.expCB.SelectedItem.CShItem.DisplayName.ToLower = "desktop" Then
                sourceInfo.localPath = CShItem.DesktopDirectoryPath & "\" & sourceInfo.name
            Else
                sourceInfo.localPath = Me.expCB.SelectedItem.CShItem.Path & "\" & sourceInfo.name
            End If
            sourceInfo.remotePath = lvRemote.Tag + "/" + sourceInfo.name
            sourceInfo.direction = FTPDirection.Down 'DOWNLOAD
            ' Column 4 of the remote list holds the type text, and only the exact value "Folder"
            ' marks a directory. Columns 1 and 2 supply the size and date.
            If item.SubItems(4).Text = "Folder" Then
                sourceInfo.dirFlag = True
            Else
                sourceInfo.dirFlag = False              'FILE
            End If
            sourceInfo.size = item.SubItems(1).Text
            sourceInfo.date = item.SubItems(2).Text
            ' The FTPItem itself is the drag payload. The drop targets' DragEnter handlers accept
            ' only data of this type.
            lvRemote.DoDragDrop(sourceInfo, DragDropEffects.Move)
        Catch

        End Try

    End Sub
    ''' <summary>
    ''' Accepts only drags that carry an FTPItem, so files dragged in from outside the program show
    ''' the no-drop cursor.
    ''' </summary>
    Private Sub expLV_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles expLV.DragEnter
        If e.Data.GetDataPresent(GetType(FTPItem)) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Handles a drop on the local list. Only Get items (downloads from the remote list) are
    ''' accepted, and nothing happens unless the ftp client object exists.
    ''' </summary>
    Private Sub expLV_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles expLV.DragDrop
        Dim fileInfo As FTPItem = CType(e.Data.GetData(GetType(FTPItem)), FTPItem)

        If Not ftp Is Nothing Then
            If Not fileInfo Is Nothing And fileInfo.direction = FTPDirection.Down Then
                ' Whether the target already exists is judged from the local path, for both files
                ' and folders. Choosing No abandons the drop without adding a row or queuing
                ' anything.
                If Directory.Exists(fileInfo.localPath) Or File.Exists(fileInfo.localPath) Then
                    Dim msg As String
                    msg = "Do you want to overwrite ?"
                    If MessageBox.Show(Me, msg, "File already exits !", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        If fileInfo.dirFlag Then
                            ' The grid row is added before the item is queued, so the progress
                            ' view shows it as Downloading from the start.
                            AddRowsToGrid(fileInfo, FTPDirection.Down, "Manual", "Downloading")
                            queue.queuedItems.Add(fileInfo)
                        Else
                            AddRowsToGrid(fileInfo, FTPDirection.Down, "Manual", "Downloading")
                            queue.queuedItems.Add(fileInfo)
                        End If
                    Else
                        Exit Sub
                    End If
                Else
                    If fileInfo.dirFlag Then
                        AddRowsToGrid(fileInfo, FTPDirection.Down, "Manual", "Downloading")
                        queue.queuedItems.Add(fileInfo)
                    Else
                        AddRowsToGrid(fileInfo, FTPDirection.Down, "Manual", "Downloading")
                        queue.queuedItems.Add(fileInfo)
                    End If
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts a drag from the local list. Column 5 holds the item's full local path, which is used
    ''' to decide between file and folder and to derive the name.
    ''' </summary>
    Private Sub expLV_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles expLV.ItemDrag
        Try
            Dim item As ListViewItem
            Dim Name As String
            Dim strlocalPath As String

            item = Me.expLV.FocusedItem
            strlocalPath = item.SubItems(5).Text

            Dim sourceInfo As FTPItem = New FTPItem(host, port)
            ' Size, creation time and the Put direction are filled in only when the path is an
            ' existing file. Otherwise the item is only flagged as a directory.
            If IO.File.Exists(strlocalPath) Then
                sourceInfo.dirFlag = False
                sourceInfo.size = GetFileSize(strlocalPath)
                sourceInfo.date = File.GetCreationTime(strlocalPath)
                sourceInfo.direction = FTPDirection.Up
            Else
                sourceInfo.dirFlag = True
            End If

            ' Same last-backslash split as in mnuProcess_Click: "D:\photos\a.jpg" gives "a.jpg".
            Name = item.SubItems(5).Text.Substring(item.SubItems(5).Text.LastIndexOf("\") + 1, item.SubItems(5).Text.Length - item.SubItems(5).Text.LastIndexOf("\") - 1)
            sourceInfo.name = Name

            If Me.expCB.SelectedItem.CShItem.DisplayName.ToLower = "desktop" Then
                sourceInfo.localPath = CShItem.DesktopDirectoryPath & "\" & sourceInfo.name
            Else
                sourceInfo.localPath = Me.expCB.SelectedItem.CShItem.Path & "\" & sourceInfo.name
            End If
            ' The upload target is the remote folder currently shown, taken from lvRemote.Tag,
            ' joined to the name with "/".
            sourceInfo.remotePath = lvRemote.Tag + "/" + sourceInfo.name
            expLV.DoDragDrop(sourceInfo, DragDropEffects.Move)
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Mirrors expLV_DragEnter: only FTPItem payloads may be dropped on the remote list.
    ''' </summary>
    Private Sub lvRemote_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles lvRemote.DragEnter
        If e.Data.GetDataPresent(GetType(FTPItem)) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Handles a drop on the remote list. Only Put items from the local list are accepted, and the
    ''' overwrite check matches remote item names against the text of the focused local item.
    ''' </summary>
    Private Sub lvRemote_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles lvRemote.DragDrop
        Dim fileInfo As FTPItem = CType(e.Data.GetData(GetType(FTPItem)), FTPItem)

        If Not ftp Is Nothing Then
            If Not fileInfo Is Nothing And fileInfo.direction = FTPDirection.Up Then

                Dim I As Integer
                ' The loop returns after the first name match, whatever the answer. This means an
                ' existing name is queued at most once, and the code after the loop runs only when
                ' no remote item has that name.
                For I = 0 To lvRemote.Items.Count - 1
                    If lvRemote.Items(I).Text = Me.expLV.FocusedItem.Text Then
                        Dim msg As String
                        msg = "Do you want to overwrite ?"
                        If MessageBox.Show(Me, msg, "File already exits !", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                            If fileInfo.dirFlag Then
                                AddRowsToGrid(fileInfo, FTPDirection.Up, "Manual", "Uploading")
                                queue.queuedItems.Add(fileInfo)
                            Else
                                AddRowsToGrid(fileInfo, FTPDirection.Up, "Manual", "Uploading")
                                queue.queuedItems.Add(fileInfo)
                            End If
                        Else
                            Exit Sub
                        End If

                        Exit Sub
                    End If
                Next

                If fileInfo.dirFlag Then
                    AddRowsToGrid(fileInfo, FTPDirection.Up, "Manual", "Uploading")
                    queue.queuedItems.Add(fileInfo)
                Else
                    AddRowsToGrid(fileInfo, FTPDirection.Up, "Manual", "Uploading")
                    queue.queuedItems.Add(fileInfo)
                End If
            End If
        End If
    End Sub
    
    ''' <summary>
    ''' When the progress context menu closes, all its actions and the Stop button are disabled.
    ''' cmuList_Opening enables them again from the selected row's status on the next open.
    ''' </summary>
    Private Sub cmuList_Closing(ByVal sender As Object, ByVal e As ToolStripDropDownClosingEventArgs) Handles cmuList.Closing
        mnuRemoveSel.Enabled = False
        mnuRemoveAll.Enabled = False
        mnuStop.Enabled = False
        mnuPause.Enabled = False
        mnuResume.Enabled = False
        mnuProcess.Enabled = False
        btnStop.Enabled = False
    End Sub
    ''' <summary>
    ''' Sets the local context menu and toolbar to match whether a local item is selected. Upload is
    ''' enabled only when FlagConnect is True.
    ''' </summary>
    Private Sub CmnuList_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CmnuList.Opening
        If expLV.SelectedItems.Count > 0 Then
            mnuUpload.Enabled = True
            mnuAddToQueue.Enabled = True
            mnuDelete.Enabled = True
            mnuRefresh.Enabled = False
            mnuRename.Enabled = True
            mnuNewFOlderLocal.Enabled = False

            ScheduleMenuItem.Enabled = True
            If FlagConnect = True Then
                btnUpload.Enabled = True
            End If
            btnRename.Enabled = True
            btnDelete.Enabled = True
            btnRefresh.Enabled = True
        Else
            mnuUpload.Enabled = False
            mnuAddToQueue.Enabled = False
            mnuDelete.Enabled = False
            mnuRefresh.Enabled = True
            mnuRename.Enabled = False
            mnuNewFOlderLocal.Enabled = True
            ScheduleMenuItem.Enabled = False
            btnUpload.Enabled = False
            btnRename.Enabled = False
            btnDelete.Enabled = False
            btnRefresh.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Closing restores the no-selection state, so toolbar buttons enabled while the menu was open
    ''' do not stay active.
    ''' </summary>
    Private Sub CmnuList_Closing(ByVal sender As Object, ByVal e As ToolStripDropDownClosingEventArgs) Handles CmnuList.Closing
        mnuUpload.Enabled = False
        mnuAddToQueue.Enabled = False
        mnuDelete.Enabled = False
        mnuRefresh.Enabled = True
        mnuRename.Enabled = False
        mnuNewFOlderLocal.Enabled = True
        ScheduleMenuItem.Enabled = False
        btnUpload.Enabled = False
        btnRename.Enabled = False
        btnDelete.Enabled = False
        btnRefresh.Enabled = False
    End Sub
    ''' <summary>
    ''' With a remote item selected, item actions are enabled. With nothing selected, refresh and
    ''' new-folder are offered, but only while connected.
    ''' </summary>
    Private Sub cmuRemoteList_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmuRemoteList.Opening
        If lvRemote.SelectedItems.Count > 0 Then
            btnRename.Enabled = True
            MnuDownload.Enabled = True
            MnuRemDel.Enabled = True
            mnuRemRefresh.Enabled = False
            mnuRemRen.Enabled = True
            mnuCreateNew.Enabled = False
            AddToQueueRem.Enabled = True
            SchduleDownLoadMenuItem.Enabled = True
            btnDownload.Enabled = True
            btnDelete.Enabled = True
            btnRefresh.Enabled = True
        Else
            btnRefresh.Enabled = False
            btnDownload.Enabled = False
            MnuDownload.Enabled = False
            MnuRemDel.Enabled = False
            mnuRemRen.Enabled = False
            If FlagConnect = True Then
                mnuRemRefresh.Enabled = True
                mnuCreateNew.Enabled = True
            End If
            AddToQueueRem.Enabled = False
            SchduleDownLoadMenuItem.Enabled = False
            btnRename.Enabled = False
            btnDelete.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Resets the remote menu and its related toolbar buttons to disabled when the menu closes.
    ''' </summary>
    Private Sub cmuRemoteList_Closing(ByVal sender As Object, ByVal e As ToolStripDropDownClosingEventArgs) Handles cmuRemoteList.Closing
        btnRefresh.Enabled = False
        btnDownload.Enabled = False
        MnuDownload.Enabled = False
        MnuRemDel.Enabled = False
        mnuRemRefresh.Enabled = False
        mnuRemRen.Enabled = False
        mnuCreateNew.Enabled = False
        AddToQueueRem.Enabled = False
        SchduleDownLoadMenuItem.Enabled = False
        btnRename.Enabled = False
    End Sub
    ''' <summary>
    ''' Double-clicking a folder opens it. The new remote path is the parent in column 3 plus the
    ''' name: "/" with "docs" gives "/docs", and "/pub" with "docs" gives "/pub/docs". Files are
    ''' ignored.
    ''' </summary>
    Private Sub lvRemote_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvRemote.DoubleClick
        CalledFor = "ItemDoubleClick"
        Try
            Dim objlist As ListViewItem
            If lvRemote.SelectedItems.Count <> 0 Then
                objlist = lvRemote.FocusedItem
                If objlist.SubItems(4).Text = "Folder" Then
                    If objlist.SubItems(3).Text = "/" Then
                        Me.remotePath = objlist.SubItems(3).Text & objlist.SubItems(0).Text
                    Else
                        Me.remotePath = objlist.SubItems(3).Text & "/" & objlist.SubItems(0).Text
                    End If
                    ' The list is cleared and PopulateRemotes is posted through BeginInvoke.
                    ' Because of this, it runs after the handler returns, by which time CalledFor
                    ' has already been reset to an empty string.
                    lvRemote.Items.Clear()
                    Dim myDel As New Main.PopulateRemotesDelegate(AddressOf Me.PopulateRemotes)
                    Me.BeginInvoke(myDel)
                Else
                End If
            Else

            End If
        Catch
        End Try

        CalledFor = ""
    End Sub
    ''' <summary>
    ''' Only the first selected row's status decides which actions are offered. A status outside
    ''' these four values leaves every item as the Closing handler left it: disabled.
    ''' </summary>
    Private Sub cmuList_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmuList.Opening
        If dtgProgress.SelectedRows.Count > 0 Then
            If dtgProgress.SelectedRows(0).Cells(12).Value = "Uploading" Or dtgProgress.SelectedRows(0).Cells(12).Value = "Downloading" Then
                mnuRemoveSel.Enabled = True
                mnuRemoveAll.Enabled = True
                mnuStop.Enabled = True
                mnuPause.Enabled = True
                mnuResume.Enabled = False
                mnuProcess.Enabled = False
            End If
            If dtgProgress.SelectedRows(0).Cells(12).Value = "Pause" Or dtgProgress.SelectedRows(0).Cells(12).Value = "Error" Then
                mnuRemoveSel.Enabled = True
                mnuRemoveAll.Enabled = True
                mnuStop.Enabled = True
                mnuPause.Enabled = False
                mnuResume.Enabled = True
                mnuProcess.Enabled = False
            End If
            If dtgProgress.SelectedRows(0).Cells(12).Value = "In Queue" Then
                mnuRemoveSel.Enabled = True
                mnuRemoveAll.Enabled = True
                mnuStop.Enabled = True
                mnuPause.Enabled = False
                mnuResume.Enabled = False
                mnuProcess.Enabled = True
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Restores the form from the tray icon. The demo dialog appears only when the form was hidden
    ''' before the double-click and Demo equals "Y".
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Dim Status As Boolean = False
        If Me.Visible = True Then
            Status = True
        End If
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal
        If Status <> True Then

            If Demo = "Y" Then
                Dim frmDemoDisplay As New frmDemoDisplay
                frmDemoDisplay.ShowDialog()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Delete runs the local delete handler, but only when the list has items and at least one is
    ''' selected.
    ''' </summary>
    Private Sub expLV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles expLV.KeyDown

        If expLV.SelectedItems.Count = 0 Then

            Exit Sub
        End If

        If expLV.Items.Count <= 0 Then

            Exit Sub
        End If

        If e.KeyCode = Keys.Delete Then

            Call mnuDelete_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Delete runs the remote delete handler under the same conditions: items present and a
    ''' selection.
    ''' </summary>
    Private Sub lvRemote_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvRemote.KeyDown
        If lvRemote.SelectedItems.Count = 0 Then

            Exit Sub
        End If

        If lvRemote.Items.Count <= 0 Then

            Exit Sub
        End If

        If e.KeyCode = Keys.Delete Then

            Call MnuRemDel_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Counts consecutive ticks during which the client is connected and the progress grid is
    ''' empty. Any tick with rows in the grid, or while disconnected, resets the count. The
    ''' quick-disconnect handler is called on the 16th such tick in a row (idleMin &gt; 15).
    ''' </summary>
    Private Sub ChkStatus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkStatus.Tick
        If dtgProgress.Rows.Count = 0 And FlagConnect = True Then
            idleMin = idleMin + 1
        Else
            idleMin = 0
        End If
        If idleMin > 15 Then
            Me.btnQuickDisConnect_Click(sender, e)
        End If
    End Sub


    ''' <summary>
    ''' Enter moves focus through the quick-connect fields in order: host, user name, password,
    ''' port, then the connect button.
    ''' </summary>
    Private Sub txtHost_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHost.KeyDown

        If e.KeyCode = Keys.Enter Then

            txtUserName.Focus()
        End If
    End Sub

    Private Sub txtUserName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserName.KeyDown
        If e.KeyCode = Keys.Enter Then

            txtPassword.Focus()
        End If
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Enter Then

            txtPort.Focus()
        End If
    End Sub

    Private Sub txtPort_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPort.KeyDown
        If e.KeyCode = Keys.Enter Then

            btnQuickConnect1.Focus()
        End If

    End Sub

    Private Sub dtgProgress_CellContentClick_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    Private Sub lvRemote_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvRemote.ItemChecked

    End Sub

    ''' <summary>
    ''' Keeps the Stop button in step with the grid selection.
    ''' </summary>
    Private Sub dtgProgress_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtgProgress.SelectionChanged
        If dtgProgress.SelectedRows.Count > 0 Then
            btnStop.Enabled = True
        Else
            btnStop.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Opens the purchase page with the shell's default handler.
    ''' </summary>
    Private Sub BuyNowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Process.Start("http://www.vendor.example/purchase.aspx")
    End Sub

    ''' <summary>
    ''' Shows the registration form modally.
    ''' </summary>
    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Reg As New Registration
        Reg.ShowDialog()
    End Sub

    ''' <summary>
    ''' On each timer tick, asks the shared queue to check its items. Exceptions are swallowed so
    ''' one failed check does not stop later ticks.
    ''' </summary>
    Private Sub tmrQueueCheck_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrQueueCheck.Elapsed
        Try
            queue.CheckQueue()
            Console.WriteLine("Checking the queue")
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Advances the display of directory rows that are transferring. Cell 4 goes up by 1 per tick
    ''' and stops at 60. Cell 9 gets the time of day minus the start time in cell 7: a start of
    ''' 10:15:00 checked at 10:17:30 shows 00:02:30.
    ''' </summary>
    Private Sub tmrrnd_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrrnd.Elapsed
        If dtgProgress.Rows.Count > 0 Then
            Dim I As Integer = 0
            For I = 0 To dtgProgress.Rows.Count - 1
                If dtgProgress.Rows(I).HeaderCell.Value = "Directory" Then
                    If (dtgProgress.Rows(I).Cells(12).Value.ToString = "Uploading") Or (dtgProgress.Rows(I).Cells(12).Value.ToString = "Downloading") Then
                        If (CInt(dtgProgress.Rows(I).Cells(4).Value) < 60) Then
                            dtgProgress.Rows(I).Cells(4).Value = CInt(dtgProgress.Rows(I).Cells(4).Value) + 1

                        End If
                        Dim storedDate As New Date
                        dtgProgress.Rows(I).Cells(9).Value = Date.Now.TimeOfDay.Subtract(dtgProgress.Rows(I).Cells(7).Value)
                    End If

                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Connects to the site selected in the site manager list. The name is copied into the combo
    ''' box, the selection handler is called directly to load that site's details, and then the
    ''' quick-connect handler runs.
    ''' </summary>
    Private Sub ConnectToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectToolStripMenuItem1.Click
        If lstSiteManager.SelectedItems.Count > 0 Then
            CmbSiteName.Text = lstSiteManager.SelectedItems(0).Text
            CmbSiteName_SelectedIndexChanged(sender, e)
            btnQuickConnect1_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' After the modal site manager closes, the quick-connect site list and the current site's
    ''' details are reloaded. The client connects straight away only if MAction equals "Connect" at
    ''' that point.
    ''' </summary>
    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click
        Dim sitem As New SiteManager
        sitem.ShowDialog()
        FillQuickConnectSite()
        MainForm.CmbSiteName_SelectedIndexChanged(sender, e)
        FillSiteDetails(CmbSiteName.Text)
        If MAction = "Connect" Then
            btnQuickConnect1_Click(sender, e)
        End If
    End Sub


    ''' <summary>
    ''' Same sequence as the Edit menu: the site list is refreshed after the dialog, and the client
    ''' connects only if MAction equals "Connect".
    ''' </summary>
    Private Sub ViewDetailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewDetailsToolStripMenuItem.Click
        Dim sitem As New SiteManager
        sitem.ShowDialog()
        FillQuickConnectSite()
        MainForm.CmbSiteName_SelectedIndexChanged(sender, e)
        FillSiteDetails(CmbSiteName.Text)
        If MAction = "Connect" Then
            btnQuickConnect1_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Applies the same Stop-button rule when a cell's content is clicked.
    ''' </summary>
    Private Sub dtgProgress_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgProgress.CellContentClick
        If dtgProgress.SelectedRows.Count > 0 Then
            btnStop.Enabled = True
        Else
            btnStop.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' After the modal new-task dialog closes, the task list and the schedule are reloaded so that
    ''' any task it saved appears.
    ''' </summary>
    Private Sub TaskToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaskToolStripMenuItem.Click, AddNewToolStripMenuItem.Click
        Dim NewTask As New NewTask
        NewTask.ShowDialog()
        FillTasksNEW()
        FILLSchedule()
    End Sub

    ''' <summary>
    ''' Edits the task chosen in lstTask as the scheduler window's Edit Task does, then reloads the
    ''' task list and the schedule.
    ''' </summary>
    Private Sub EditTaskToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditTaskToolStripMenuItem.Click
        If lstTask.SelectedItems.Count > 0 Then
            If MessageBox.Show(" Are Sure Want to Edit This Task " + lstTask.SelectedItems(0).Text, "Prominent Pro FTP", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            Dim frm As New frmTaskEdit(Schedular.GetSlNo(lstTask.SelectedItems(0).Text))
            cn.Close()
            frm.ShowDialog()
            FillTasksNEW()
            FILLSchedule()
        Else
            MessageBox.Show("Please Select A Task To Edit", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the task chosen in lstTask as the scheduler window's Delete Task does (Status goes
    ''' to 'N'), then reloads the task list and the schedule.
    ''' </summary>
    Private Sub DeleteTaskToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteTaskToolStripMenuItem.Click
        If lstTask.SelectedItems.Count > 0 Then
            If MessageBox.Show(" Are Sure Want to Delete This Task " + lstTask.SelectedItems(0).Text, "Prominent Pro FTP", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            Try
                Dim cm As New SQLite.SQLiteCommand("Update Schedular set Status='N' where TaskName=@TaskName and Status='Y'", cn)
                cm.Parameters.AddWithValue("@TaskName", lstTask.SelectedItems(0).Text)
                If cn.State = ConnectionState.Closed Then cn.Open()
                cm.ExecuteNonQuery()
                MessageBox.Show("Successfully Deleted", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Sorry !Error Occured!Please Try Again", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If cn.State = ConnectionState.Open Then cn.Close()
            End Try
            FillTasksNEW()
            FILLSchedule()
        Else
            MessageBox.Show("Please Select A Task To Delete", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub ViewLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewLogToolStripMenuItem.Click
        Dim frmScd As New frmViewScheduledTak
        frmScd.ShowDialog()
    End Sub
End Class
