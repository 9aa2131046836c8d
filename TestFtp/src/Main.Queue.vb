Imports System.IO
Imports ExplorerControls

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Queues the focused local item for upload: it builds an FTPItem, refuses it if its path is
    ''' already in the grid, asks before overwriting a remote entry with the same name, then hands
    ''' the item to AddRowsToGrid.
    ''' </summary>
    Private Sub mnuAddToQueue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddToQueue.Click
        Try
            If FlagConnect = False Then
                MessageBox.Show("Not Connected With FTP Server", "Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            ' The count only confirms that something is selected; the item actually used is the
            ' focused one.
            If expLV.SelectedItems.Count <> 0 Then
                Dim item As ListViewItem = expLV.FocusedItem
                Dim location As String = item.SubItems.Item(5).Text
                Dim ftpItem As myFtp.FTPItem = New myFtp.FTPItem(host, port)

                ' File.Exists is False for directories, so any path that is not an existing file
                ' is treated as a folder and gets only dirFlag set.
                If File.Exists(location) = True Then
                    ftpItem.dirFlag = False
                    ftpItem.size = GetFileSize(location)
                    ftpItem.date = File.GetCreationTime(location)
                    ftpItem.direction = myFtp.FTPDirection.Up
                Else
                    ftpItem.dirFlag = True
                End If

                ' Takes the text after the last backslash. For "C:\data\report.txt", LastIndexOf
                ' gives 7, so the substring starts at 8 with length 18 - 7 - 1 = 10, giving
                ' "report.txt". A path with no backslash is returned whole.
                Dim fileName As String = item.SubItems.Item(5).Text.Substring(item.SubItems.Item(5).Text.LastIndexOf("\") + 1, item.SubItems.Item(5).Text.Length - item.SubItems.Item(5).Text.LastIndexOf("\") - 1)
                ftpItem.name = fileName

                ' When the combo shows the Desktop entry (compared case-insensitively),
                ' CShItem.DesktopDirectoryPath is used instead of the entry's own Path.
                If (expCB.SelectedItem.CShItem.DisplayName.ToLower = "desktop") Then
                    ftpItem.localPath = CShItem.DesktopDirectoryPath & "\" & ftpItem.name
                Else
                    ftpItem.localPath = expCB.SelectedItem.CShItem.Path & "\" & ftpItem.name
                End If
                ' Remote target is the current remote directory in lvRemote.Tag plus the name,
                ' e.g. "/pub" and "report.txt" give "/pub/report.txt".
                ftpItem.remotePath = lvRemote.Tag + "/" + ftpItem.name

                ' Compares the full source path with column 5 of every grid row as an exact,
                ' case-sensitive string match. Any hit ends the handler.
                For i As Integer = 0 To dtgProgress.Rows.Count - 1
                    If item.SubItems.Item(5).Text = dtgProgress.Rows.Item(i).Cells.Item(5).Value.ToString Then
                        MessageBox.Show("This File is Already in Process!", "Teldavia Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                Next
                ' A remote entry whose text equals the name prompts for overwrite: Yes queues the
                ' item, No abandons it. Either way the handler returns, so the final AddRowsToGrid
                ' runs only when no name matched.
                For i As Integer = 0 To lvRemote.Items.Count - 1
                    If lvRemote.Items.Item(i).Text = fileName Then
                        If MessageBox.Show(Me, "Do you want to overwrite ?", "File already exits !", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            AddRowsToGrid(ftpItem, myFtp.FTPDirection.Up, "Manual", "In Queue")
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        Else
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    End If
                Next

                AddRowsToGrid(ftpItem, myFtp.FTPDirection.Up, "Manual", "In Queue")

            Else
                MessageBox.Show("File not selected for Queue ! ", "Teldavia Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Any failure while reading the item, such as no combo selection, lands here. The
            ' cursor is still reset afterwards.
            MessageBox.Show("Error Occured During Reading Information of File/FOlder " & ex.Message, "Teldavia Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Another way to queue a list item. Here sub-item 3 is the full local path, the grid row is
    ''' written as a 12-string array rather than through AddRowsToGrid, and LocalList keeps one
    ''' entry per path.
    ''' </summary>
    Private Sub AddItemToList(ByVal Item As myFtp.FTPItem, ByVal Direction As myFtp.FTPDirection, ByVal lvItem As ListViewItem)
        If LocalList.Contains(lvItem.SubItems(3).Text) Then
            MessageBox.Show("This Item is Already in Queue")
            Exit Sub
        End If
        Dim fileName As String = lvItem.SubItems(3).Text.Substring(lvItem.SubItems(3).Text.LastIndexOf("\") + 1, lvItem.SubItems(3).Text.Length - lvItem.SubItems(3).Text.LastIndexOf("\") - 1)
        ' The combo text and the name are joined with no separator, so the combo text must already
        ' end with "/", e.g. "/pub/" and "a.txt" give "/pub/a.txt".
        Dim remotePath As String = CmbRemoteCurrentDir.Text & fileName

        ' Twelve strings fill the grid's first twelve columns; columns 5 and 6 carry the local and
        ' remote paths that the duplicate checks elsewhere read.
        Dim row(11) As String
        row(0) = fileName
        row(1) = Gftphost
        row(2) = Direction.ToString
        row(3) = lvItem.SubItems.Item(2).Text
        row(4) = 0
        row(5) = lvItem.SubItems(3).Text
        row(6) = remotePath
        row(7) = Date.Now.ToString
        row(8) = ""
        row(9) = ""
        row(10) = lvItem.SubItems(1).Text
        row(11) = "In Queue"
        dtgProgress.Rows.Add(row)

        ' Recorded only after the row is added, so a second call with the same path is stopped by
        ' the check at the top.
        Me.LocalList.Add(lvItem.SubItems(3).Text)

        queue.queuedItems.Add(Item)
    End Sub

    ''' <summary>
    ''' Creates a remote folder under the current remote directory, then reloads the listing so the
    ''' new folder appears.
    ''' </summary>
    Private Sub mnuCreateNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCreateNew.Click
        If FlagConnect = False Then
            Exit Sub
        End If
        ' Repaints before the modal input box opens, and again after it closes, so the form does
        ' not show stale areas.
        Me.Refresh()

        Me.Cursor = Cursors.WaitCursor
        Dim strInputName As String

        strInputName = InputBox("Enter Folder Name", "Teldavia Pro FTP")
        Me.Refresh()
        ' InputBox returns an empty string when cancelled or left blank, and nothing is created in
        ' that case.
        If strInputName = "" Then
        Else
            Try
                ftp.Mkdir(lvRemote.Tag.ToString & "/" & strInputName)
                remotePath = lvRemote.Tag.ToString
                UpdateRemoteList()
            Catch ex As Exception
                ' Any failure, whether in Mkdir or in the reload, gets the same generic message.
                MessageBox.Show("Error Occured", "Teldavia Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If

        Me.Cursor = Cursors.Default

        Exit Sub

    End Sub

    ''' <summary>
    ''' Deletes the first selected remote entry on a worker thread, passing its full path as the
    ''' thread argument. With nothing selected, SelectedItems.Item(0) throws and the message box
    ''' shows the error.
    ''' </summary>
    Private Sub MnuRemDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRemDel.Click
        Try
            Dim objitem As ListViewItem

            Me.Cursor = Cursors.WaitCursor
            objitem = lvRemote.SelectedItems.Item(0)
            Dim strfilename As String = objitem.SubItems.Item(0).Text

            ' Only the type text "File" takes the single-file delete; every other entry goes
            ' through the recursive folder delete.
            If objitem.SubItems(4).Text = "File" Then

                Dim thrd As New System.Threading.Thread(AddressOf deleteRemoteFile)
                thrd.Start(lvRemote.Tag.ToString & "/" & lvRemote.SelectedItems.Item(0).Text)
                Me.Refresh()

            Else
                Dim thrd As New System.Threading.Thread(AddressOf DeleteRemoteFolder)
                thrd.Start(lvRemote.Tag.ToString & "/" & lvRemote.SelectedItems.Item(0).Text)
                Me.Refresh()

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Teldavia Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally

            ' Runs as soon as the thread has started, so the cursor is reset while the delete may
            ' still be running.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Takes an Object so it can serve as a thread start routine. It deletes one remote file and
    ''' then reloads the listing. The cursor and the message are set on the form's own thread.
    ''' </summary>
    Public Sub deleteRemoteFile(ByVal path As Object)
        Invoke(New MethodInvoker(Sub() Me.Cursor = Cursors.WaitCursor))
        Try
            ftp.Delete(path)
            UpdateRemoteList()
        Catch ex As Exception
            Invoke(New MethodInvoker(Sub() MessageBox.Show(Me, ex.Message, "Teldavia Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)))
        Finally
            Invoke(New MethodInvoker(Sub() Me.Cursor = Cursors.Default))
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a remote folder depth-first: it lists the folder, deletes each file, recurses into
    ''' each subfolder, then removes the now-empty folder itself.
    ''' </summary>
    Private Sub DeleteRemoteFolder(ByVal Path As Object)
        Invoke(New MethodInvoker(Sub() Me.Cursor = Cursors.WaitCursor))
        Try
            ' We cant delete anything unless it is empty, so first, we delete everything within the folder.
            Dim List() As String = ftp.Dir(Path, True)

            ' Loop through every entry in the list.
            For Each Item As String In List
                ' Get the item size, name and type.
                Item = Item.Replace(vbCrLf, vbCr).TrimEnd(vbCr)

                ' Each listing line is parsed against its parent path. The "." and ".." entries
                ' are skipped below so the recursion never climbs back up or loops on itself.
                Dim i As myFtp.FTPfileInfo = New myFtp.FTPfileInfo(Item, Path)

                ' If this item is a file.
                If i.FileType = myFtp.FTPfileInfo.DirectoryEntryTypes.File Then
                    ' Catch any delete errors.
                    Try
                        ' If the file is "." or "..", do nothing
                        If i.Filename = "." Or i.Filename = ".." Then
                        Else
                            ' Else delete the file.
                            ftp.Delete(Path + "/" + i.Filename)
                        End If
                    Catch ex As Exception
                    End Try
                Else
                    ' If the item is "." or "..", do nothing.
                    If i.Filename = "." Or i.Filename = ".." Then
                    Else
                        ' Else, recurse into this folder.
                        DeleteRemoteFolder(Path + "/" + i.Filename)
                    End If
                End If
            Next

            ' Once every we have recursed into every folder, we should be able to delete this empty folder.
            ftp.Rmdir(Path)

        Catch ex As Exception
            ' If the listing or a nested step fails, removing the folder is still attempted once,
            ' and a second failure is shown.
            Try
                ' On error, see if the folder is empty by just trying to remove it normally.
                ftp.Rmdir(Path)
            Catch ex1 As Exception
                Try
                    Invoke(New MethodInvoker(Sub() MessageBox.Show(Me, ex1.Message, "Teldavia Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)))
                Catch ex2 As Exception

                End Try
            End Try
        Finally
            Invoke(New MethodInvoker(Sub() Me.Cursor = Cursors.Default))
            ' The Finally block runs at every recursion level, so the listing is reloaded after
            ' each folder removal whenever Populating is False.
            If Populating = False Then
                UpdateRemoteList()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the remote listing, but only while connected.
    ''' </summary>
    Private Sub mnuRemRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRemRefresh.Click
        Me.Cursor = Cursors.WaitCursor
        If FlagConnect = True Then
            Me.Refresh()
            UpdateRemoteList()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Selecting a remote directory clears the listing and schedules PopulateRemotes with
    ''' BeginInvoke, so it runs after this handler returns. When CalledFor is "ItemDoubleClick" or
    ''' "Connect", the reload is skipped.
    ''' </summary>
    Private Sub CmbRemoteCurrentDir_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbRemoteCurrentDir.SelectedIndexChanged
        If CalledFor = "ItemDoubleClick" Or CalledFor = "Connect" Then
        Else
            Try
                ' Reloads only when the combo holds more than one entry.
                If CmbRemoteCurrentDir.Items.Count > 1 Then
                    Me.Cursor = Cursors.WaitCursor

                    Me.remotePath = CmbRemoteCurrentDir.Text
                    lvRemote.Items.Clear()
                    Dim del As PopulateRemotesDelegate
                    del = New PopulateRemotesDelegate(AddressOf PopulateRemotes)
                    Me.BeginInvoke(del)
                End If
            Catch ex As Exception
            Finally
                ' The cursor is reset before the queued PopulateRemotes call has run.
                Me.Cursor = Cursors.Default
            End Try
        End If
        ' With no directory text, all remote menu items are disabled. Otherwise only refresh and
        ' create-folder are enabled, and the item-specific actions stay off.
        If CmbRemoteCurrentDir.Text = "" Then

            MnuDownload.Enabled = False
            MnuRemDel.Enabled = False
            mnuRemRefresh.Enabled = False
            mnuRemRen.Enabled = False
            mnuCreateNew.Enabled = False
            AddToQueueRem.Enabled = False
        Else

            MnuDownload.Enabled = False
            MnuRemDel.Enabled = False
            mnuRemRefresh.Enabled = True
            mnuRemRen.Enabled = False
            mnuCreateNew.Enabled = True
            AddToQueueRem.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Queues the focused remote item for download. It stops if its remote path is already in the
    ''' grid, asks before overwriting an existing local file or folder, then adds a "Downloading"
    ''' row and appends the item to the queue.
    ''' </summary>
    Private Sub MnuDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuDownload.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            If lvRemote.SelectedItems.Count <> 0 Then
                Dim ftpItem As myFtp.FTPItem
                Dim localPath As String
                Dim item As ListViewItem = lvRemote.FocusedItem
                Dim searchItem As String
                ' The candidate remote path is parent path & "/" & name, e.g. "/pub" and "a.txt"
                ' give "/pub/a.txt", and it is compared with column 6 of every row. A match ends
                ' the handler unless the user chooses to continue.
                For i As Integer = 0 To dtgProgress.Rows.Count - 1
                    searchItem = ""
                    If item.SubItems.Item(3).Text = "/" Then
                        searchItem = item.SubItems(3).Text & "/" & item.SubItems(0).Text
                    Else
                        searchItem = item.SubItems(3).Text & "/" & item.SubItems(0).Text
                    End If
                    If searchItem = dtgProgress.Rows.Item(i).Cells.Item(6).Value.ToString Then
                        If MessageBox.Show("This File is Already in Process!do You want to Continue", "Teldavia Pro FTP", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                        Exit For
                    End If
                Next
                ftpItem = New myFtp.FTPItem(host, port)
                ftpItem.name = item.SubItems.Item(0).Text

                ' localPath is built the same way as ftpItem.localPath below and is used only for
                ' the local existence check.
                If (expCB.SelectedItem.CShItem.DisplayName.ToLower = "desktop") Then
                    localPath = CShItem.DesktopDirectoryPath & "\" & item.SubItems.Item(0).Text
                Else
                    localPath = expCB.SelectedItem.CShItem.Path & "\" & item.SubItems.Item(0).Text
                End If

                If (expCB.SelectedItem.CShItem.DisplayName.ToLower = "desktop") Then
                    ftpItem.localPath = CShItem.DesktopDirectoryPath & "\" & ftpItem.name
                Else
                    ftpItem.localPath = expCB.SelectedItem.CShItem.Path & "\" & ftpItem.name
                End If
                ftpItem.remotePath = lvRemote.Tag + "/" + ftpItem.name
                ftpItem.direction = myFtp.FTPDirection.Down
                ' Only the type text "Folder" marks a directory; every other entry is treated as a
                ' file.
                If item.SubItems.Item(4).Text = "Folder" Then
                    ftpItem.dirFlag = True
                Else
                    ftpItem.dirFlag = False
                End If
                ' Size and date are assigned from the listing text. Text that cannot be converted
                ' raises an error, the Catch shows it, and nothing is queued.
                ftpItem.size = item.SubItems.Item(1).Text
                ftpItem.date = item.SubItems.Item(2).Text
                ' The target counts as existing whether it is a file or a folder. Yes queues the
                ' item and No abandons it, and every path adds the grid row before appending to
                ' queue.queuedItems.
                If System.IO.Directory.Exists(localPath) = True Or System.IO.File.Exists(localPath) = True Then
                    If MessageBox.Show(Me, "Do you want to overwrite ?", "File already exits !", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        If ftpItem.dirFlag = True Then
                            AddRowsToGrid(ftpItem, myFtp.FTPDirection.Down, "Manual", "Downloading")
                            queue.queuedItems.Add(ftpItem)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        Else
                            AddRowsToGrid(ftpItem, myFtp.FTPDirection.Down, "Manual", "Downloading")
                            queue.queuedItems.Add(ftpItem)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Else
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                Else
                    If ftpItem.dirFlag = True Then
                        AddRowsToGrid(ftpItem, myFtp.FTPDirection.Down, "Manual", "Downloading")
                        queue.queuedItems.Add(ftpItem)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        AddRowsToGrid(ftpItem, myFtp.FTPDirection.Down, "Manual", "Downloading")
                        queue.queuedItems.Add(ftpItem)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
            Else
                MessageBox.Show("File not selected for Download ! ")
            End If
        Catch ex As Exception
            MessageBox.Show("Error Occured During Reading Information of File/FOlder", "Teldavia Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds one 16-cell progress row for an item, stores in it the key returned by AddToLog, adds
    ''' the row to the grid, then starts updateSize on a worker thread to fill in a remote folder's
    ''' size.
    ''' </summary>
    Private Sub AddRowsToGrid(ByVal item As myFtp.FTPItem, ByVal direction As myFtp.FTPDirection, ByVal type As String, ByVal status As String)
        Dim cellvar As DataGridViewCell
        Dim rowvar As DataGridViewRow
        Dim Foldersize As Int64
        Dim iCount As Integer
        Dim iKey As Integer
        If direction = myFtp.FTPDirection.Up Then
            If File.Exists(item.localPath) Then
            Else
                Foldersize = DirectorySize(item.localPath)
            End If
        End If

        rowvar = New DataGridViewRow
        cellvar = New DataGridViewTextBoxCell
        cellvar.Value = item.name
        rowvar.Cells.Add(cellvar)
        cellvar = New DataGridViewTextBoxCell
        cellvar.Value = host
        rowvar.Cells.Add(cellvar)
        cellvar = New DataGridViewTextBoxCell
        cellvar.Value = direction.ToString
        rowvar.Cells.Add(cellvar)
        cellvar = New DataGridViewTextBoxCell
        ' Size column: file uploads and all downloads use item.size, while folder uploads use the
        ' local tree total from DirectorySize. A folder download's size is later replaced by
        ' updateSize.
        If direction = myFtp.FTPDirection.Up Then
            If File.Exists(item.localPath) Then
                cellvar.Value = item.size
            Else
                Foldersize = DirectorySize(item.localPath)
                cellvar.Value = Foldersize
            End If
        Else
            cellvar.Value = item.size
        End If
        rowvar.Cells.Add(cellvar)
        ' Progress cell starts at 0; column 7 records the time of day the row was added.
        cellvar = New DataGridViewProgressCell
        cellvar.Value = 0
        rowvar.Cells.Add(cellvar)
        cellvar = New DataGridViewTextBoxCell
        cellvar.Value = item.localPath
        rowvar.Cells.Add(cellvar)
        cellvar = New DataGridViewTextBoxCell
        cellvar.Value = item.remotePath
        rowvar.Cells.Add(cellvar)
        cellvar = New DataGridViewTextBoxCell
        cellvar.Value = Date.Now.TimeOfDay
        rowvar.Cells.Add(cellvar)

        cellvar = New DataGridViewTextBoxCell
        cellvar.Value = ""
        rowvar.Cells.Add(cellvar)
        cellvar = New DataGridViewTextBoxCell
        cellvar.Value = ""
        rowvar.Cells.Add(cellvar)

        cellvar = New DataGridViewTextBoxCell
        cellvar.Value = ""
        rowvar.Cells.Add(cellvar)
        cellvar = New DataGridViewTextBoxCell
        cellvar.Value = type
        rowvar.Cells.Add(cellvar)
        cellvar = New DataGridViewTextBoxCell
        cellvar.Value = status
        rowvar.Cells.Add(cellvar)
        'Add item to logs table
        iKey = AddToLog(item, direction, type, status)

        ' Column 13 holds the log key, which ties this row to its log entry.
        cellvar = New DataGridViewTextBoxCell
        cellvar.Value = iKey
        rowvar.Cells.Add(cellvar)
        cellvar = New DataGridViewTextBoxCell
        If direction = myFtp.FTPDirection.Up Then
            If File.Exists(item.localPath) Then
                cellvar.Value = 0
            Else
                cellvar.Value = iCount
            End If
        Else
            cellvar.Value = 0
        End If
        rowvar.Cells.Add(cellvar)
        cellvar = New DataGridViewTextBoxCell
        cellvar.Value = 0
        rowvar.Cells.Add(cellvar)
        ' The row header shows "Directory" or "File" based on dirFlag, both as text and as
        ' tooltip.
        If item.dirFlag Then
            rowvar.HeaderCell.ToolTipText = "Directory"
            rowvar.HeaderCell.Value = "Directory"
        Else
            rowvar.HeaderCell.ToolTipText = "File"
            rowvar.HeaderCell.Value = "File"
        End If
        dtgProgress.Rows.Add(rowvar)
        ' Runs on its own thread so that listing a large remote folder does not block adding the
        ' row.
        Dim thrd As System.Threading.Thread = New System.Threading.Thread(AddressOf updateSize)
        thrd.Start(item)
        Me.Refresh()
    End Sub


    ''' <summary>
    ''' For a folder download, totals the remote folder and writes the size into column 3 of every
    ''' row whose name, local path and remote path (columns 0, 5 and 6) all match, so other rows
    ''' with the same name are left alone.
    ''' </summary>
    Private Sub updateSize(ByVal item As Object)
        Dim i As myFtp.FTPItem = item
        Dim x As Integer
        Dim size As Int64
        If i.direction = myFtp.FTPDirection.Down Then
            If i.dirFlag = True Then
                size = RemoteFolderSize(i.remotePath)
                x = 0
                ' The grid is read and written on the form's own thread.
                Invoke(New MethodInvoker(Sub()
                    For x = 0 To dtgProgress.Rows.Count - 1
                        If dtgProgress.Rows(x).Cells(0).Value.ToString = i.name And dtgProgress.Rows(x).Cells(5).Value.ToString = i.localPath And dtgProgress.Rows(x).Cells.Item(6).Value.ToString = i.remotePath Then
                            dtgProgress.Rows(x).Cells(3).Value = size.ToString
                        End If
                    Next
                End Sub))

            End If
        ElseIf i.direction = myFtp.FTPDirection.Up Then
            If i.dirFlag = True Then
                size = DirectorySize(i.localPath)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds up the file sizes under a remote folder, recursing into subfolders. For files of 100
    ''' and 250 plus a subfolder holding 50, it returns 400.
    ''' </summary>
    Private Function RemoteFolderSize(ByVal Path As String) As Int64
        Dim FolderSize As Int64 = 0
        Dim Item As String
        Try

            ' First, we read the directory into an array.
            Dim List() As String = ftp.Dir(Path, True)
            ' Loop through every entry in the list.
            For Each Item In List
                ' Get the item size, name and type.
                Item = Item.Replace(vbCrLf, vbCr).TrimEnd(vbCr)

                ' "." and ".." are skipped so recursion never revisits the parent or the folder
                ' itself.
                Dim i As myFtp.FTPfileInfo = New myFtp.FTPfileInfo(Item, Path)

                ' If this item is a file.
                If i.FileType = myFtp.FTPfileInfo.DirectoryEntryTypes.File Then
                    Try
                        ' If the file is "." or "..", do nothing
                        If i.Filename = "." Or i.Filename = ".." Then
                        Else
                            ' Else add the file size.
                            FolderSize = FolderSize + i.Size
                        End If
                    Catch ex As Exception
                    End Try
                Else
                    ' If the item is "." or "..", do nothing.
                    If i.Filename = "." Or i.Filename = ".." Then
                    Else
                        ' Else, recurse into this folder.
                        FolderSize = FolderSize + RemoteFolderSize(Path & "/" & i.Filename)
                    End If
                End If
            Next
            Return FolderSize
        Catch ex As Exception
            ' Any listing or parse failure makes this level return 0. A failing subfolder
            ' therefore adds 0 while its siblings still count.
            Return 0
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Adds up the lengths of the files under a local folder, recursing by default. Each subfolder
    ''' call catches its own errors, so an unreadable subfolder adds 0, but a failure at this level
    ''' returns 0 for the whole folder.
    ''' </summary>
    Private Function DirectorySize(sPath As String, Optional bRecursive As Boolean = True) As Long
        Dim Dir As New DirectoryInfo(sPath)
        Dim CurFile As FileInfo
        Dim CurDir As DirectoryInfo

        Dim lngDirSize As Long = 0
        Try
            For Each CurFile In Dir.GetFiles()
                lngDirSize += CurFile.Length
            Next
            If bRecursive Then
                For Each CurDir In Dir.GetDirectories
                    lngDirSize += DirectorySize(CurDir.FullName, True)
                Next
            End If
            Return lngDirSize
        Catch nsFile As FileNotFoundException
            ' Exit Function returns the Long default, 0, just as the general catch does.
            Exit Function
        Catch ex As Exception
            Return 0
        End Try

    End Function

End Class
