Imports System.Data.SQLite
Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Member Variables "

#End Region
#Region "FTP Remote Side Component Code"
#End Region
#Region "Replicating Explorer.net Code"
#End Region
#Region " Event Handlers "
    ''' <summary>
    ''' Builds a progress row with this layout: 0 name, 1 host, 2 direction, 3 size, 4 progress, 5
    ''' local path, 6 remote path, 7 start time, 8 to 10 empty, 11 type, 12 status, 13 log sequence
    ''' number, 14 value, 15 zero. Cells 0 to 12 follow the same order as the log insert in
    ''' AddToLog.
    ''' </summary>
    Private Sub AddRowsToGrid2(ByVal item As myFtp.FTPItem, ByVal direction As myFtp.FTPDirection, ByVal type As String, ByVal status As String, ByVal value As Integer)
        Dim cell As DataGridViewCell
        Dim row As New DataGridViewRow
        cell = New DataGridViewTextBoxCell
        cell.Value = item.name
        row.Cells.Add(cell)
        cell = New DataGridViewTextBoxCell
        cell.Value = host
        row.Cells.Add(cell)
        cell = New DataGridViewTextBoxCell
        cell.Value = direction.ToString
        row.Cells.Add(cell)
        cell = New DataGridViewTextBoxCell
        cell.Value = item.size
        row.Cells.Add(cell)
        ' The progress cell draws a bar and starts at 0 whatever the item's size.
        cell = New DataGridViewProgressCell
        cell.Value = 0
        row.Cells.Add(cell)
        cell = New DataGridViewTextBoxCell
        cell.Value = item.localPath
        row.Cells.Add(cell)
        cell = New DataGridViewTextBoxCell
        cell.Value = item.remotePath
        row.Cells.Add(cell)
        cell = New DataGridViewTextBoxCell
        cell.Value = DateTime.Now.TimeOfDay
        row.Cells.Add(cell)
        ' These three empty cells line up with the three empty string literals in the log insert,
        ' so grid and log keep matching column positions.
        cell = New DataGridViewTextBoxCell
        cell.Value = ""
        row.Cells.Add(cell)
        cell = New DataGridViewTextBoxCell
        cell.Value = ""
        row.Cells.Add(cell)
        cell = New DataGridViewTextBoxCell
        cell.Value = ""
        row.Cells.Add(cell)
        cell = New DataGridViewTextBoxCell
        cell.Value = type
        row.Cells.Add(cell)
        cell = New DataGridViewTextBoxCell
        cell.Value = status
        row.Cells.Add(cell)
        ' Writes the log row here so its sequence number lands in column 13. Later UpdateLog calls
        ' pass that number back to address the same log entry.
        Dim loId As Integer = AddToLog(item, direction, type, status)
        cell = New DataGridViewTextBoxCell
        cell.Value = loId
        row.Cells.Add(cell)
        cell = New DataGridViewTextBoxCell
        cell.Value = value
        row.Cells.Add(cell)

        cell = New DataGridViewTextBoxCell
        cell.Value = 0
        row.Cells.Add(cell)
        ' The header shows the fixed text "Directory" on every row, files included.
        row.HeaderCell.ToolTipText = "Directory"
        row.HeaderCell.Value = "Directory"
        dtgProgress.Rows.Add(row)


    End Sub
    ''' <summary>
    ''' Works in two separate steps, each opening and closing cn on its own: first it reads
    ''' MAX(slno) to pick the next number, then it inserts the row with that number. The number is
    ''' returned to the caller; a failure in either step is shown.
    ''' </summary>
    Private Function AddToLog(ByVal item As myFtp.FTPItem, ByVal direction As myFtp.FTPDirection, ByVal type As String, ByVal status As String) As Integer
        Dim newIndex As Integer

        Try

            Dim command As New SQLiteCommand
            command.CommandType = CommandType.Text
            command.Connection = cn

            'GETS THE LAST SEQUANCE NUMBER FROM THE DATA BASE
            command.CommandText = "select max(slno) from  log"
            If cn.State = ConnectionState.Closed Then
                cn.Open()
            End If
            Dim lastNum = command.ExecuteScalar
            ' MAX over an empty log table yields NULL, which arrives as DBNull, so numbering
            ' starts at 1. If the current maximum is 41, the new entry gets 42.
            If lastNum Is DBNull.Value Then
                newIndex = 1 'INCREMENTS THE SEQUENCE ONE POINT
            ElseIf lastNum Is Nothing Then
                newIndex = 1 'INCREMENTS THE SEQUENCE ONE POINT
            Else
                newIndex = CInt(lastNum) + 1 'INCREMENTS THE SEQUENCE ONE POINT
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Teldavia Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return newIndex
        Finally
            ' Closes the connection even when the read failed. In that case newIndex keeps its
            ' default of 0 and no row is inserted.
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
        Try
            'INSERTS THE NEW ENTRY TO THE DATA BASE
            Dim command As New SQLiteCommand
            command.CommandType = CommandType.Text
            command.Connection = cn

            Dim directionStr As String = ""
            If direction = myFtp.FTPDirection.Up Then directionStr = "Uploading"
            If direction = myFtp.FTPDirection.Down Then directionStr = "Downloading"
            ' The item's own paths, the same as grid cells 5 and 6.
            Dim localPath As String = item.localPath
            Dim remotePath As String = item.remotePath
            ' Fills fourteen columns in table order. The three empty literals sit where the grid
            ' keeps its empty cells 8 to 10.
            command.CommandText = "Insert into log values(@slno,@name,@remoteHost,@direction,@size,@progress,@localPath,@remotePath,@startTime,'','','',@type,@status)"
            command.Parameters.AddWithValue("@slno", newIndex)
            command.Parameters.AddWithValue("@name", item.name)
            command.Parameters.AddWithValue("@remoteHost", item.remoteHost)
            command.Parameters.AddWithValue("@direction", direction.ToString)
            command.Parameters.AddWithValue("@size", CStr(item.size))
            command.Parameters.AddWithValue("@progress", CStr(Val(0)))
            command.Parameters.AddWithValue("@localPath", localPath)
            command.Parameters.AddWithValue("@remotePath", remotePath)
            command.Parameters.AddWithValue("@startTime", DateTime.Now.ToString)
            command.Parameters.AddWithValue("@type", type)
            command.Parameters.AddWithValue("@status", status)
            If cn.State = ConnectionState.Closed Then
                cn.Open()
            End If
            command.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Teldavia Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try

        ' The number is returned even if the insert threw; the failure has been shown.
        Return newIndex
    End Function

    ''' <summary>
    ''' Pauses the transfer behind the selected grid row and records the new status in the log.
    ''' </summary>
    Private Sub mnuPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPause.Click
        ' A queued row has no entry in transferringItems yet, so there is nothing to pause.
        If dtgProgress.SelectedRows(0).Cells(12).Value = "In Queue" Then
            Exit Sub
        End If
        Dim i As Integer
        Dim item As myFtp.FTPItem

        For i = 0 To queue.transferringItems.Count - 1


            item = queue.transferringItems(i)

            ' Transfers are matched on name, local path and remote path together (cells 0, 5 and
            ' 6). The same file name in two folders is therefore kept apart.
            If item.name = dtgProgress.SelectedRows(0).Cells(0).Value.ToString And _
                item.localPath = dtgProgress.SelectedRows(0).Cells(5).Value.ToString And _
                item.remotePath = dtgProgress.SelectedRows(0).Cells(6).Value.ToString Then
                Try
                    item.pause()
                    dtgProgress.SelectedRows(0).Cells(12).Value = "Pause"
                    ' Passes the progress cell, the current time, cells 9 and 10, the status just
                    ' written and the log sequence number from cell 13. Val turns that number into
                    ' a numeric argument, giving 0 if the cell is not numeric.
                    UpdateLog(dtgProgress.SelectedRows(0).Cells(4).Value.ToString, DateTime.Now.ToString, dtgProgress.SelectedRows(0).Cells(9).Value.ToString, dtgProgress.SelectedRows(0).Cells(10).Value.ToString, dtgProgress.SelectedRows(0).Cells(12).Value.ToString, Val(dtgProgress.SelectedRows(0).Cells(13).Value))
                Catch ex As Exception
                    ' A failed pause is shown and logged as "Error", and the row stays in the
                    ' grid.
                    dtgProgress.SelectedRows(0).Cells(12).Value = "Error"
                    UpdateLog(dtgProgress.SelectedRows(0).Cells(4).Value.ToString, DateTime.Now.ToString, dtgProgress.SelectedRows(0).Cells(9).Value.ToString, dtgProgress.SelectedRows(0).Cells(10).Value.ToString, dtgProgress.SelectedRows(0).Cells(12).Value.ToString, Val(dtgProgress.SelectedRows(0).Cells(13).Value))
                End Try
                ' Only the first matching transfer is paused.
                Exit Sub
            End If

        Next i
    End Sub

    ''' <summary>
    ''' Resumes the selected transfer, with the same matching and logging as pause.
    ''' </summary>
    Private Sub mnuResume_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuResume.Click
        If dtgProgress.SelectedRows(0).Cells(12).Value = "In Queue" Then
            Exit Sub
        End If
        Dim i As Integer
        Dim item As myFtp.FTPItem

        For i = 0 To queue.transferringItems.Count - 1


            item = queue.transferringItems(i)

            If item.name = dtgProgress.SelectedRows(0).Cells(0).Value And _
                item.localPath = dtgProgress.SelectedRows(0).Cells(5).Value.ToString And _
                item.remotePath = dtgProgress.SelectedRows(0).Cells(6).Value.ToString Then
                Try
                    item.Resume()
                    ' The status text is taken from the transfer's direction, so a resumed row
                    ' reads "Downloading" or "Uploading" again.
                    If item.direction = myFtp.FTPDirection.Down Then
                        dtgProgress.SelectedRows(0).Cells(12).Value = "Downloading"
                    Else
                        dtgProgress.SelectedRows(0).Cells(12).Value = "Uploading"
                    End If


                    UpdateLog(dtgProgress.SelectedRows(0).Cells(4).Value.ToString, DateTime.Now.ToString, dtgProgress.SelectedRows(0).Cells(9).Value.ToString, dtgProgress.SelectedRows(0).Cells(10).Value.ToString, dtgProgress.SelectedRows(0).Cells(12).Value.ToString, Val(dtgProgress.SelectedRows(0).Cells(13).Value))
                Catch ex As Exception
                    dtgProgress.SelectedRows(0).Cells(12).Value = "Error"
                    UpdateLog(dtgProgress.SelectedRows(0).Cells(4).Value.ToString, DateTime.Now.ToString, dtgProgress.SelectedRows(0).Cells(9).Value.ToString, dtgProgress.SelectedRows(0).Cells(10).Value.ToString, dtgProgress.SelectedRows(0).Cells(12).Value.ToString, Val(dtgProgress.SelectedRows(0).Cells(13).Value))
                End Try
                Exit Sub
            End If

        Next i
    End Sub

    ''' <summary>
    ''' Stops the selected transfer. Queued rows are only marked, logged and dropped, and no
    ''' transfer object is touched.
    ''' </summary>
    Private Sub mnuStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStop.Click
        If dtgProgress.SelectedRows(0).Cells(12).Value = "In Queue" Then
            dtgProgress.SelectedRows(0).Cells(12).Value = "Aborted From Queue"
            UpdateLog(dtgProgress.SelectedRows(0).Cells(4).Value.ToString, DateTime.Now.ToString, dtgProgress.SelectedRows(0).Cells(9).Value.ToString, dtgProgress.SelectedRows(0).Cells(10).Value.ToString, dtgProgress.SelectedRows(0).Cells(12).Value.ToString, Val(dtgProgress.SelectedRows(0).Cells(13).Value))
            dtgProgress.Rows.RemoveAt(dtgProgress.SelectedRows(0).Index)
            Exit Sub
        End If
        Dim i As Integer
        Dim item As myFtp.FTPItem

        For i = 0 To queue.transferringItems.Count - 1
            ' An exception raised while checking one item is ignored, and the loop moves on to the
            ' next item.
            Try


                item = queue.transferringItems(i)

                If item.name = dtgProgress.SelectedRows(0).Cells(0).Value.ToString And _
                    item.localPath = dtgProgress.SelectedRows(0).Cells(5).Value.ToString And _
                    item.remotePath = dtgProgress.SelectedRows(0).Cells(6).Value.ToString Then
                    Try
                        ' The transfer is aborted and killed before it leaves transferringItems,
                        ' and only then is the row updated and removed.
                        item.Abort()
                        item.KIll()
                        queue.transferringItems.Remove(item)
                        dtgProgress.SelectedRows(0).Cells(12).Value = "Stopped"
                        UpdateLog(dtgProgress.SelectedRows(0).Cells(4).Value.ToString, DateTime.Now.ToString, dtgProgress.SelectedRows(0).Cells(9).Value.ToString, dtgProgress.SelectedRows(0).Cells(10).Value.ToString, dtgProgress.SelectedRows(0).Cells(12).Value.ToString, Val(dtgProgress.SelectedRows(0).Cells(13).Value))
                        ' The item is removed inside the For loop, whose bound was fixed at the
                        ' start. This is only sound because Exit Sub follows at once, so the
                        ' shortened list is never indexed again.
                        dtgProgress.Rows.RemoveAt(dtgProgress.SelectedRows(0).Index)
                        Exit Sub
                    Catch ex As Exception
                        ' If abort or kill throws, the row stays with status "Error" and the loop
                        ' continues with the next items.
                        dtgProgress.SelectedRows(0).Cells(12).Value = "Error"
                        UpdateLog(dtgProgress.SelectedRows(0).Cells(4).Value.ToString, DateTime.Now.ToString, dtgProgress.SelectedRows(0).Cells(9).Value.ToString, dtgProgress.SelectedRows(0).Cells(10).Value.ToString, dtgProgress.SelectedRows(0).Cells(12).Value.ToString, Val(dtgProgress.SelectedRows(0).Cells(13).Value))
                    End Try
                End If
            Catch ex As Exception

            End Try
        Next i
    End Sub

    ''' <summary>
    ''' Uses the same steps as stop but writes the status texts "Removed From Queue" and "Remove
    ''' Selected" to the log.
    ''' </summary>
    Private Sub mnuRemoveSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveSel.Click
        If dtgProgress.SelectedRows(0).Cells(12).Value = "In Queue" Then
            dtgProgress.SelectedRows(0).Cells(12).Value = "Removed From Queue"
            UpdateLog(dtgProgress.SelectedRows(0).Cells(4).Value.ToString, DateTime.Now.ToString, dtgProgress.SelectedRows(0).Cells(9).Value.ToString, dtgProgress.SelectedRows(0).Cells(10).Value.ToString, dtgProgress.SelectedRows(0).Cells(12).Value.ToString, Val(dtgProgress.SelectedRows(0).Cells(13).Value))
            dtgProgress.Rows.RemoveAt(dtgProgress.SelectedRows(0).Index)
            Exit Sub
        End If
        Dim i As Integer
        Dim item As myFtp.FTPItem

        For i = 0 To queue.transferringItems.Count - 1
            Try


                item = queue.transferringItems(i)

                If item.name = dtgProgress.SelectedRows(0).Cells(0).Value.ToString And _
                    item.localPath = dtgProgress.SelectedRows(0).Cells(5).Value.ToString And _
                    item.remotePath = dtgProgress.SelectedRows(0).Cells(6).Value.ToString Then
                    Try
                        item.Abort()
                        item.KIll()
                        queue.transferringItems.Remove(item)
                        dtgProgress.SelectedRows(0).Cells(12).Value = "Remove Selected"
                        UpdateLog(dtgProgress.SelectedRows(0).Cells(4).Value.ToString, DateTime.Now.ToString, dtgProgress.SelectedRows(0).Cells(9).Value.ToString, dtgProgress.SelectedRows(0).Cells(10).Value.ToString, dtgProgress.SelectedRows(0).Cells(12).Value.ToString, Val(dtgProgress.SelectedRows(0).Cells(13).Value))
                        dtgProgress.Rows.RemoveAt(dtgProgress.SelectedRows(0).Index)
                        Exit Sub
                    Catch ex As Exception
                        dtgProgress.SelectedRows(0).Cells(12).Value = "Error"
                        UpdateLog(dtgProgress.SelectedRows(0).Cells(4).Value.ToString, DateTime.Now.ToString, dtgProgress.SelectedRows(0).Cells(9).Value.ToString, dtgProgress.SelectedRows(0).Cells(10).Value.ToString, dtgProgress.SelectedRows(0).Cells(12).Value.ToString, Val(dtgProgress.SelectedRows(0).Cells(13).Value))
                    End Try
                End If
            Catch ex As Exception

            End Try
        Next i
    End Sub
    ''' <summary>
    ''' Cancels the transfer that belongs to the given row rather than the current selection, then
    ''' hands the removal to RemoveProgressBar with the "REMOVE" action. It writes no log entry
    ''' itself.
    ''' </summary>
    Private Sub RemoveFileFromQueue(ByVal dtg As DataGridViewRow)

        Dim i As Integer
        Dim item As myFtp.FTPItem

        For i = 0 To queue.transferringItems.Count - 1
            Try
                item = queue.transferringItems(i)
                If item.name = dtg.Cells(0).Value.ToString And _
                item.localPath = dtg.Cells(5).Value.ToString And _
                item.remotePath = dtg.Cells(6).Value.ToString Then
                    ' If abort or kill throws, nothing is removed and the loop goes on checking
                    ' the remaining items.
                    Try
                        item.Abort()
                        item.KIll()
                        queue.transferringItems.Remove(item)

                        ' The item's own direction is forwarded so RemoveProgressBar receives the
                        ' matching enum value.
                        If item.direction = myFtp.FTPDirection.Down Then
                            RemoveProgressBar(item.name, item.localPath, item.remotePath, "REMOVE", myFtp.FTPDirection.Down, "")
                        Else
                            RemoveProgressBar(item.name, item.localPath, item.remotePath, "REMOVE", myFtp.FTPDirection.Up, "")
                        End If
                        Exit Sub
                    Catch ex As Exception

                    End Try

                End If
            Catch ex As Exception

            End Try
        Next i
    End Sub

#Region "Timer Events"

#End Region

#Region "Explorer Activation Code"
    ' END OF EXPLORER ACTIVATION CODE.
#End Region
#End Region
#Region " Ftp Client modified and designed as per requirement "
    ''' <summary>
    ''' Tears down the session: it stops the timers, kills all queued transfers, quits and releases
    ''' the connection, then clears the remote listings and the progress grid.
    ''' </summary>
    Private Sub Disconnect()

        ' Any exception skips all remaining steps, including the reset of FlagConnect. The form is
        ' still refreshed afterwards.
        Try
            tmrQueueCheck.Stop()
            tmrNoOp.Enabled = False
            tmrQueueCheck.Enabled = False

            tmrrnd.Stop()

            queue.KillAll()
            ftp.Quit()
            ' After this, ftp is Nothing until a new connection is made.
            ftp = Nothing


            remoteDirs.Clear()

            lvRemote.Items.Clear()

            CmbRemoteCurrentDir.Items.Clear()
            ' The progress rows are cleared without writing further log updates.
            dtgProgress.Rows.Clear()

            FlagConnect = False


        Catch ex As Exception


        End Try
        Me.Refresh()


    End Sub

    ''' <summary>
    ''' Connect simply runs the quick-connect handler with the same arguments.
    ''' </summary>
    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        btnQuickConnect1_Click(sender, e)
    End Sub

    Private Sub btnDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisconnect.Click
        ' Disconnecting is skipped when no connection is flagged, so the quick-disconnect handler
        ' only runs after a successful connect.
        If FlagConnect Then

            btnQuickDisConnect_Click(sender, e)
        End If

    End Sub


#End Region
#Region "Schedule Code"
    ''' <summary>
    ''' Runs once a minute. It compares each saved task's time text in column 10 with the current
    ''' hour and minute, and starts every task that matches.
    ''' </summary>
    Private Sub tmrSchedule_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSchedule.Tick
        ' Aligns every tick to the next whole minute, as Load does for the first, so that the ticks
        ' cannot drift past a minute.
        tmrSchedule.Interval = (60 - DateTime.Now.Second) * 1000


        If dsSchedule.Tables(0).Rows.Count > 0 Then


            Dim ii As Integer
            Dim time, startHour As String
            For ii = 0 To dsSchedule.Tables(0).Rows.Count - 1
                ' The hour is not zero-padded but the minute is. At 9:05 the text is "9:05", and
                ' at 14:30 it is "14:30". A stored time must use exactly this form to match.
                startHour = DateTime.Now.TimeOfDay.Hours.ToString

                'IF MINUTES IS LESS THEN 10 ADD A ZERO
                If DateTime.Now.TimeOfDay.Minutes < 10 Then

                    time = startHour & ":0" & DateTime.Now.TimeOfDay.Minutes.ToString

                Else

                    ' Minutes of 10 and above need no padding, so 9:45 gives "9:45".
                    time = startHour & ":" & DateTime.Now.TimeOfDay.Minutes.ToString

                End If

                'END
                If dsSchedule.Tables(0).Rows(ii).Item(10).ToString = time Then
                    'task is found

                    ProcessSchedule(dsSchedule.Tables(0).Rows(ii).Item(2).ToString, dsSchedule.Tables(0).Rows(ii).Item(3).ToString, dsSchedule.Tables(0).Rows(ii).Item(4).ToString, dsSchedule.Tables(0).Rows(ii).Item(11).ToString, Val(dsSchedule.Tables(0).Rows(ii).Item(0).ToString), dsSchedule.Tables(0).Rows(ii).Item(14).ToString)


                    ' Runs after ProcessSchedule for the same task, using the task number from
                    ' column 0.
                    UpdateSchedule(Val(dsSchedule.Tables(0).Rows(ii).Item(0).ToString))

                End If
            Next
        End If



    End Sub
#End Region

End Class
