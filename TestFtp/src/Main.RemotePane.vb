Imports ExplorerControls
Imports System.Windows.Forms.TreeView
Imports System.Threading
Imports myFtp
Imports System.Windows.Forms
Imports System.IO
Imports System.Management
Partial Public Class Main
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Rebuilds lvRemote from a listing of remotePath. It syncs the path combo without firing its
    ''' change handler, clears the list, parses each listing line into an FTPfileInfo, and adds
    ''' files with an icon chosen by extension and folders with image 0. Populating is true for the
    ''' whole run and is reset in Finally, even when the listing fails.
    ''' </summary>
    Private Sub PopulateRemotes()

        Populating = True
        Try

            Dim List As String()
            ' A pending "connect" value in CalledFor is consumed here, compared
            ' case-insensitively.
            If CalledFor.ToLower = "connect" Then CalledFor = ""
            ' An empty path defaults to root, so a fresh connection lists "/".
            If remotePath = "" Then
                remotePath = "/"
            End If

            ' add remote path if it does not exist
            If CmbRemoteCurrentDir.Text = remotePath Then

            ElseIf CmbRemoteCurrentDir.Items.Contains(remotePath) Then


                ' The handler is detached while the text is set, so this change does not re-enter
                ' CmbRemoteCurrentDir_SelectedIndexChanged. It is reattached straight afterwards.
                RemoveHandler CmbRemoteCurrentDir.SelectedIndexChanged, AddressOf Me.CmbRemoteCurrentDir_SelectedIndexChanged

                CmbRemoteCurrentDir.Text = remotePath

                AddHandler CmbRemoteCurrentDir.SelectedIndexChanged, AddressOf Me.CmbRemoteCurrentDir_SelectedIndexChanged
            Else

                ' A path not yet in the history is appended and selected, again with the handler
                ' detached. The combo therefore gains one entry per distinct folder visited.
                RemoveHandler CmbRemoteCurrentDir.SelectedIndexChanged, AddressOf Me.CmbRemoteCurrentDir_SelectedIndexChanged

                CmbRemoteCurrentDir.Items.Add(remotePath)
                CmbRemoteCurrentDir.SelectedIndex = CmbRemoteCurrentDir.Items.Count - 1

                AddHandler CmbRemoteCurrentDir.SelectedIndexChanged, AddressOf Me.CmbRemoteCurrentDir_SelectedIndexChanged
            End If
            ' Rows are cleared before listing. If ftp.Dir throws, the list stays empty and the
            ' Catch below shows a message.
            lvRemote.Items.Clear()



            ' Each returned string is one line of the directory listing for remotePath.
            List = ftp.Dir(remotePath, True)
            For Each s As String In List

                'MyFtp appends /r at the end of each item so hav two do this quick fix


                s = s.Replace(vbCrLf, vbCr).TrimEnd(vbCr)

                ' The line was normalised just above: CRLF becomes CR and trailing CRs are
                ' trimmed, so "a.txt" followed by CRLF becomes "a.txt". It is then parsed with "/"
                ' as the path separator.
                Dim dirInfo As New FTPfileInfo(s, "/")

                ' Only entries reported as File take this branch; every other entry type goes to
                ' the folder branch.
                If dirInfo.FileType = FTPfileInfo.DirectoryEntryTypes.File Then
                    Try
                        Dim Extns As String = ""
                        Try
                            ' The extension runs from the last dot to the end. For
                            ' "report.tar.gz", LastIndexOf gives 10 and the length is 3, so the
                            ' result is ".gz". A name with no dot gives -1, Substring throws, and
                            ' Extns stays "".
                            Extns = dirInfo.Filename.Substring(dirInfo.Filename.LastIndexOf("."), dirInfo.Filename.Length - dirInfo.Filename.LastIndexOf("."))
                        Catch ex As Exception
                        End Try
                        ' Names without an extension get the ".exe" icon.
                        If Extns = "" Then
                            Extns = ".exe"
                        Else
                        End If

                        Dim FILEICON As System.Drawing.Icon = clsIcon.GetDefaultIcon(Extns, clsIcon.IconSize.SmallIcon, "")
                        ' Every file on every refresh appends a new bitmap, and the item uses the
                        ' last index. Nothing in PopulateRemotes clears the image list, so it
                        ' grows across listings.
                        imgREmoteImage.Images.Add(imgREmoteImage.Images.Count, FILEICON.ToBitmap)
                        Dim itm As New ListViewItem(dirInfo.Filename, imgREmoteImage.Images.Count - 1)
                        ' Subitems follow the same order in both branches: size, date, containing
                        ' folder, then the kind "File" or "Folder" at index 4.
                        itm.SubItems.Add(dirInfo.Size.ToString)
                        itm.SubItems.Add(dirInfo.FileDateTime)
                        itm.SubItems.Add(remotePath)
                        itm.SubItems.Add("File")
                        ' A failure on one entry is swallowed, so a single unparsable line does
                        ' not abort the whole listing.
                        lvRemote.Items.Add(itm)
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        ' The "." and ".." entries are skipped, so only real subfolders appear.
                        If (dirInfo.Filename = "." Or dirInfo.Filename = "..") Then

                        Else
                            ' All folders share image 0 of imgREmoteImage.
                            Dim dirItem As New ListViewItem(dirInfo.Filename, 0)
                            dirItem.SubItems.Add(dirInfo.Size.ToString)
                            dirItem.SubItems.Add(dirInfo.FileDateTime)
                            dirItem.SubItems.Add(remotePath)
                            dirItem.SubItems.Add("Folder")
                            lvRemote.Items.Add(dirItem)
                        End If
                    Catch ex As Exception
                    End Try
                End If


            Next


            ' The Tag records the folder now shown. lvRemote_AfterLabelEdit builds new-directory
            ' paths from this Tag.
            lvRemote.Tag = remotePath
            lvRemote.Enabled = True

        Catch E As Exception

            ' Error text is matched case-insensitively to choose a message. A resolve failure
            ' means a bad host and "not logged in" means bad credentials. Only the generic case is
            ' also passed to updateReply.
            If E.Message.ToLower.Contains("the remote name could not be resolved") = True Then
                MessageBox.Show("Host name not found", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf E.Message.ToLower.Contains("not logged in") = True Then
                MessageBox.Show("User name or password is wrong", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Unable to List Directory", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
                updateReply("Unable to List Directory")
            End If

        Finally
            Populating = False
        End Try

    End Sub


    Private Sub CmbSiteName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbSiteName.KeyDown
        ' Enter in the site name moves focus to the host box.
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            txtHost.Focus()
        End If
    End Sub


    Sub CmbSiteName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CmbSiteName.SelectedIndexChanged
        FillSiteDetails(CmbSiteName.Text)
    End Sub
    Private Sub btnQuickDisConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuickDisConnect.Click

        ' Disconnect runs only when a path is shown and the remote list has items. With an empty
        ' path nothing is disconnected, but the status label is still cleared and the ping thread
        ' aborted below.
        If CmbRemoteCurrentDir.Text = "" Then

        ElseIf lvRemote.Items.Count > 0 Then
            Disconnect()
            If FlagConnect = False Then
                MainForm.StLbl1.Text = "Not Connected"
                btnDisconnect.Enabled = False
                btnReconnect.Enabled = False
            End If
        End If
        Try
            ConnectedStatusLabel.Text = ""
            pingtr.Abort()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnQuickAddToSite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuickAddToSite.Click
        If CmbSiteName.Text = "" Then
            MessageBox.Show("Please Enter Valid Site Name", "Prominent Pro FTP", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Else

            Dim FlagExists As Boolean = False
            ' Duplicate site names are rejected before anything is saved.
            FlagExists = CheckExitingSite(CmbSiteName.Text)
            If FlagExists = True Then
                MessageBox.Show("Sorry !This Site Name Already Exists", "Prominent Pro FTP", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Else
                Dim newsite As SiteManager

                ' A SiteManager form is created but never shown. Its text boxes are filled from
                ' the quick-connect fields and its save handler is called directly, then the site
                ' combo is reloaded.
                newsite = New SiteManager
                newsite.txtSite.Text = CmbSiteName.Text
                newsite.txtIP.Text = txtHost.Text
                newsite.txtUserName.Text = txtUserName.Text
                newsite.txtPassword.Text = txtPassword.Text
                newsite.txtPort.Text = txtPort.Text
                ' MAction must be "ADD" before btnSave_Click is called on the hidden form.
                MAction = "ADD"
                newsite.btnSave_Click(sender, e)
                FillQuickConnectSite()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Finishes two kinds of edit. A focused item tagged "FTPNET_CreateDir" triggers Mkdir under
    ''' lvRemote.Tag, and an untagged item is renamed within the folder shown in the combo. Either
    ''' way the label edit is cancelled, so a new name appears only after UpdateRemoteList succeeds.
    ''' </summary>
    Private Sub lvRemote_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lvRemote.AfterLabelEdit
        Cursor = Cursors.WaitCursor
        Try

            Dim lvi As ListViewItem = lvRemote.Items(e.Item)
            ' Cancelling reverts the label, and LabelEdit is switched off until mnuRemRen_Click
            ' enables it again.
            e.CancelEdit = True : lvRemote.LabelEdit = False

            ' An unchanged label clears Oldname but still falls through to the server call. A null
            ' or empty label, as a cancelled edit gives, exits with no server call, whatever Oldname
            ' holds.
            If e.Label = Oldname And e.Label <> vbNullString Then
                Oldname = ""
            ElseIf e.Label = vbNullString Then
                Oldname = ""
                Cursor = Cursors.Default
                Exit Sub
            End If
            ' A focused item whose Tag is anything other than "FTPNET_CreateDir" matches neither
            ' branch, so no server call is made.
            If Not lvRemote.FocusedItem.Tag Is Nothing Then
                If lvRemote.FocusedItem.Tag.ToString() = "FTPNET_CreateDir" Then
                    Try
                        ' Paths are joined with "/". A Tag of "/pub" and a label of "docs" request
                        ' "/pub/docs", while a Tag of "/" gives "//docs".
                        ftp.Mkdir(lvRemote.Tag.ToString() & "/" & e.Label)
                    Catch ex As Exception
                        ' Server messages are matched by substring: "already" means a duplicate
                        ' and "denied" means access. On any failure the placeholder item is
                        ' removed from the list.
                        If ex.Message.ToLower().IndexOf("already") > -1 Then
                            MessageBox.Show(Me, "A directory with that name already exists.", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            If ex.Message.ToLower().IndexOf("denied") > -1 Then
                                MessageBox.Show(Me, "Could not create directory. Access denied.", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show(Me, "There was an error while creating the directory", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End If
                        lvi.Remove()
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    UpdateRemoteList()
                End If
            Else
                Try
                    ' Old and new paths share the combo's folder. Renaming "a.txt" to "b.txt" in
                    ' "/pub" sends "/pub/a.txt" and "/pub/b.txt".
                    ftp.Rename(CmbRemoteCurrentDir.Text & "/" & lvi.SubItems(0).Text, CmbRemoteCurrentDir.Text & "/" & e.Label)
                Catch ex As Exception
                    If ex.Message.ToLower().IndexOf("already") > -1 Then
                        MessageBox.Show(Me, "A directory with that name already exists.", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        If ex.Message.ToLower().IndexOf("denied") > -1 Then
                            MessageBox.Show(Me, "Could not rename. Access denied.", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show(Me, "There was an error while renaming the directory", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                UpdateRemoteList()
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Oldname = ""
        Cursor = Cursors.Default
    End Sub

    Private Sub lvRemote_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvRemote.GotFocus
        ' New Folder is enabled on focus only while connected.
        If FlagConnect = True Then
            NewFolder.Enabled = True
        End If
    End Sub

    Private Sub lvRemote_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvRemote.ItemSelectionChanged
        ' Item actions follow the selection. The context menu's refresh and create-new are enabled
        ' only with nothing selected and FlagConnect true.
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

    Private Sub lvRemote_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvRemote.LostFocus
        ' Losing focus disables item actions, yet re-enables the context menu's refresh and
        ' create-new whatever FlagConnect holds.
        btnDownload.Enabled = False
        MnuDownload.Enabled = False
        MnuRemDel.Enabled = False
        mnuRemRefresh.Enabled = True
        mnuRemRen.Enabled = False
        mnuCreateNew.Enabled = True
        AddToQueueRem.Enabled = False
        SchduleDownLoadMenuItem.Enabled = False
        NewFolder.Enabled = False
    End Sub

    ''' <summary>
    ''' Moves to the parent by cutting the path at its last "/". "/pub/docs" gives "/pub", and
    ''' "/pub" gives "", which is sent as "/". At root or with no path it exits early, and Finally
    ''' still restores the cursor.
    ''' </summary>
    Private Sub btnRemoteUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoteUp.Click
        Try
            Cursor = Cursors.WaitCursor
            If CmbRemoteCurrentDir.Text = "" Then Exit Sub
            If CmbRemoteCurrentDir.Text = "/" Then Exit Sub
            Dim str As String = CmbRemoteCurrentDir.Text.Substring(0, CmbRemoteCurrentDir.Text.LastIndexOf("/"))
            If str = "" Then
                ftp.Chdir("/")
                ' remotePath takes the server's Pwd reply, not the computed string.
                ' PopulateRemotes is queued with BeginInvoke, so it runs after this handler
                ' returns and the cursor has been reset.
                remotePath = ftp.Pwd
                Me.BeginInvoke(New PopulateRemotesDelegate(AddressOf Me.PopulateRemotes))
            Else
                ftp.Chdir(str)
                remotePath = ftp.Pwd
                Me.BeginInvoke(New PopulateRemotesDelegate(AddressOf Me.PopulateRemotes))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Teldavia Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub mnuViewIcon1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewIcon1.Click
        ' Each view switch is wrapped in BeginUpdate and EndUpdate, so the list redraws once.
        lvRemote.BeginUpdate() : lvRemote.View = System.Windows.Forms.View.LargeIcon : lvRemote.EndUpdate()
    End Sub

    Private Sub mnuList1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuList1.Click
        lvRemote.BeginUpdate() : lvRemote.View = System.Windows.Forms.View.List : lvRemote.EndUpdate()
    End Sub

    Private Sub mnuDetails1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDetails1.Click
        lvRemote.BeginUpdate() : lvRemote.View = System.Windows.Forms.View.Details : lvRemote.EndUpdate()
    End Sub

    Private Sub mnuThum1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuThum1.Click
        lvRemote.BeginUpdate() : lvRemote.View = System.Windows.Forms.View.LargeIcon : lvRemote.EndUpdate()
    End Sub

    Private Sub mnuTiles1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTiles1.Click
        lvRemote.BeginUpdate() : lvRemote.View = System.Windows.Forms.View.Tile : lvRemote.EndUpdate()
    End Sub
    Private Sub SiteManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens the site manager modally. If the dialog leaves MAction as "Connect", the
        ' quick-connect handler runs with the same sender and arguments.
        Dim frmsitemgr As New SiteManager
        frmsitemgr.ShowDialog()
        frmsitemgr.Dispose()

        If MAction = "Connect" Then
            btnQuickConnect1_Click(sender, e)
        End If
    End Sub

    Private Sub btnNewFtpSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The new-site dialog reports through frmSiteAction, which is read only after the dialog
        ' closes.
        Dim siteForm As New frmSite

        siteForm.txtSite.Focus()

        siteForm.ShowDialog()
        siteForm.Dispose()

        Me.Refresh()
        If frmSiteAction = "Connect" Then
            btnQuickConnect1_Click(sender, e)
        End If
    End Sub

    Private Sub btnConnectionMgr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The wizard uses the same frmSiteAction signal as the new-site dialog.
        Dim frmconwizard As New frmSite
        frmconwizard.ShowDialog()
        frmconwizard.Dispose()
        Me.Refresh()
        If frmSiteAction = "Connect" Then
            btnQuickConnect1_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Starts a remote rename. Label editing must be enabled first, since BeginEdit throws when
    ''' LabelEdit is False. lvRemote_AfterLabelEdit completes the rename.
    ''' </summary>
    Private Sub mnuRemRen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemRen.Click
        If lvRemote.SelectedItems.Count > 0 Then
            lvRemote.LabelEdit = True
            Oldname = lvRemote.FocusedItem.Text
            lvRemote.FocusedItem.BeginEdit()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub btnConnUrl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The URL dialog signals through MAction with "ConnectURL" rather than "Connect".
        Dim url As New frmConnectToURL
        url.ShowDialog()
        url.Dispose()
        Me.Refresh()
        If MAction = "ConnectURL" Then
            btnQuickConnect1_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Builds the transfer grid in code. Columns are later addressed by index, so the order passed
    ''' to AddRange must match the names set below. The grid is read-only, with full-row single
    ''' selection.
    ''' </summary>
    Private Sub SetupDataGridView()

        dtgProgress.ReadOnly = True

        ' Set property values to customize appearance 
        ' of cells and cell borders.
        With dtgProgress.ColumnHeadersDefaultCellStyle
            .BackColor = Color.White
            .ForeColor = Color.Black
            .Font = New Font(dtgProgress.Font, FontStyle.Regular)
        End With


        With dtgProgress
            ' Set the properties that control the 
            ' appearance of the grid and cell borders.

            .Location = New Point(8, 8)

            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .GridColor = Color.Black

            ' Set the property that controls the overall appearance 
            ' of the cells. Set specific style attributes for the cell 
            ' borders and the column header cells.
            .DefaultCellStyle.BackColor = Color.White

            .DefaultCellStyle.ForeColor = Color.Black

            ' Do not display the row headers.
            .RowHeadersVisible = False


            ' Sixteen columns: index 4 is the progress column and the rest are text.
            .Columns.AddRange(New DataGridViewColumn() {New DataGridViewTextBoxColumn(), New DataGridViewTextBoxColumn(), New DataGridViewTextBoxColumn(), New DataGridViewTextBoxColumn(), New DataGridViewProgressColumn(), New DataGridViewTextBoxColumn(), New DataGridViewTextBoxColumn(), New DataGridViewTextBoxColumn(), New DataGridViewTextBoxColumn(), New DataGridViewTextBoxColumn(), New DataGridViewTextBoxColumn(), New DataGridViewTextBoxColumn(), New DataGridViewTextBoxColumn(), New DataGridViewTextBoxColumn(), New DataGridViewTextBoxColumn(), New DataGridViewTextBoxColumn()})
            .Columns(0).Name = "Item Name"
            .Columns(0).MinimumWidth = 50
            .Columns(1).Name = "Address"
            .Columns(1).MinimumWidth = 50
            .Columns(2).Name = "<-->"
            .Columns(2).MinimumWidth = 50
            .Columns(3).Name = "Size"
            .Columns(3).MinimumWidth = 50
            .Columns(4).Name = "Progress"
            .Columns(4).Frozen = False
            .Columns(5).Name = "Local Path"
            .Columns(5).MinimumWidth = 50
            .Columns(6).Name = "Remote Path"
            .Columns(6).MinimumWidth = 50
            .Columns(7).Name = "Start Time"
            .Columns(7).MinimumWidth = 25
            .Columns(8).Name = "Finished Time"
            .Columns(8).MinimumWidth = 25

            .Columns(9).Name = "Elapsed Time"
            .Columns(9).MinimumWidth = 25
            ' This column gets the widest minimum, 175, for rate and remaining-time text.
            .Columns(10).Name = "T.Rate/Remaining Time"
            .Columns(10).MinimumWidth = 175
            .Columns(11).Name = "Type"
            .Columns(11).MinimumWidth = 25
            .Columns(12).Name = "Status"
            .Columns(12).MinimumWidth = 25

            ' Columns 13 to 15 (Slno, TOT, Transffered) hold values that stay hidden from the
            ' user.
            .Columns(13).Name = "Slno"
            .Columns(13).MinimumWidth = 25
            .Columns(13).Visible = False
            .Columns(13).Visible = False
            .Columns(14).Name = "TOT"
            .Columns(14).MinimumWidth = 25
            .Columns(14).Visible = False

            .Columns(15).Name = "Transffered"
            .Columns(15).MinimumWidth = 25
            .Columns(15).Visible = False


            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            .MultiSelect = False
            .ScrollBars = ScrollBars.Both

        End With


        With dtgProgress
            .RowsDefaultCellStyle.ForeColor = Color.Black

            ' Alternating rows use blue text; all other rows stay black.
            .AlternatingRowsDefaultCellStyle.ForeColor = Color.Blue

            .RowHeadersVisible = False

        End With
    End Sub

#Region "RightMenu"

    Private Sub mnuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefresh.Click
        ' Refreshes the local pane only; the remote list is untouched.
        expLV.RefreshList()
    End Sub
    Private Sub mnuRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRename.Click
        ' Only begins the edit on the local list's focused item, and only when something is
        ' selected.
        If expLV.SelectedItems.Count > 0 Then
            expLV.FocusedItem.BeginEdit()
        End If
    End Sub
    ''' <summary>
    ''' Acts on the first selected local item only. Subitem 1 being "File Folder" marks a folder,
    ''' and subitem 5 supplies the full path.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Cursor = Cursors.WaitCursor
        If expLV.SelectedItems.Count > 0 Then
            If expLV.SelectedItems(0).SubItems(1).Text = "File Folder" Then
                Try
                    ' Folders go to the Recycle Bin, showing only error dialogs. A user cancel
                    ' raises OperationCanceledException because of UICancelOption.ThrowException,
                    ' and the empty Catch absorbs it without refreshing.
                    My.Computer.FileSystem.DeleteDirectory(expLV.SelectedItems(0).SubItems(5).Text, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.ThrowException)
                    expLV.RefreshList()
                Catch ex As Exception

                End Try
            Else
                Try
                    ' Files are deleted permanently with File.Delete, not recycled; any failure
                    ' shows a message.
                    System.IO.File.Delete(expLV.SelectedItems(0).SubItems(5).Text)
                    expLV.RefreshList()
                Catch ex As Exception
                    MessageBox.Show("Error Occured During Deletion of File", "Prominent Pro FTP", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            End If
        End If
        Cursor = Cursors.Default
    End Sub



#End Region
#Region "Menus under File Menu"

    Private Sub SchedularToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens the scheduler modally; control returns here when it closes.
        Dim Sched As New Schedular
        Sched.ShowDialog()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Application.Exit()
    End Sub

    Private Sub DispMsg()
        ' Started on a new thread; Mono's WinForms fails with a window run on a second thread.
        If InvokeRequired Then BeginInvoke(New MethodInvoker(AddressOf DispMsg)) : Return
        ' Shows a modal notice that a scheduled job has finished.
        Dim msgForm As New myMessagebox("Your Scheduled Job is Finished")
        msgForm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Gets WMI late-bound through GetObject, with the Shutdown and Debug privileges requested in
    ''' the moniker. It then calls Win32Shutdown on each Win32_OperatingSystem instance.
    ''' </summary>
    Private Sub iniateshutdown()

        Dim WMI, OpSys As Object
        Dim oShutDown As Single
        ' Get a reference to the WMI service on the current computer
        ' Notice that shutdown requires a privilege
        WMI = GetObject("Winmgmts:{impersonationLevel=impersonate,(Debug,Shutdown)}")


        ' Go through all instances of the Win32_OperatingSystem class
        For Each OpSys In WMI.InstancesOf("Win32_OperatingSystem")
            ' Shut down the OS
            oShutDown = OpSys.Win32Shutdown(12, 0)
            ' A non-zero return from Win32Shutdown is reported as an error; zero means the request
            ' succeeded.
            If oShutDown Then
                MsgBox("Error occurred!!!")
            Else
                ' The shutdown was successful.
            End If
        Next OpSys

    End Sub
#End Region
End Class
