Imports System.Data.SQLite
''' <summary>
''' Edits one row of the Schedular table. The form loads that row into the controls, checks the
''' user's choices on save, works out the next run date from the schedule mode, and replaces the row
''' under the same id. All database access goes through the shared connection cn, and each method
''' opens it only when it is closed and closes it afterwards.
''' </summary>
Public Class frmTaskEdit
    ''' <summary>
    ''' Id of the task being edited. The parameterless constructor leaves it at 0, and both the load
    ''' query and the delete-then-insert save use it.
    ''' </summary>
    Dim _Slno As Integer
    ''' <summary>
    ''' Task name as loaded from the database, kept so that btnSave_Click runs the duplicate-name
    ''' check only when the user has changed the name.
    ''' </summary>
    Dim TaskName As String

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Takes the id of the Schedular row to edit, which frmTaskEdit_Load reads when the form opens.
    ''' </summary>
    Sub New(ByVal slno As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _Slno = slno


    End Sub
    Private Sub frmTaskEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Aligns the first tick to the start of the next minute: at 10:15:45 the interval becomes
        ' 15 * 1000 = 15000 ms, and Timer1_Tick then switches to a full 60000 ms.
        Timer1.Interval = (60 - System.DateTime.Now.Second) * 1000
        Timer1.Enabled = True
        Me.cmbWeekly.SelectedIndex = 0
        ' Days 1 to 31 are offered for every month, so index i holds day i + 1.
        For i As Integer = 1 To 31
            Me.cmbMonthly.Items.Add(i)
            Me.cmbDay.Items.Add(i)
        Next
        Me.cmbMonthly.SelectedIndex = 0
        Me.cmbDay.SelectedIndex = 0

        ' The site list and the day lists must be filled before FillScheduledTasks, so the saved
        ' site and day values it writes into the combo boxes have items to match.
        FillQuickConnectSite()
        If Me.cmbSiteName.Items.Count > 0 Then
            Me.cmbSiteName.SelectedIndex = 0
        End If
        Me.dtpSelDate.Value = System.DateTime.Now.Date
        ' Default time for a new task; FillScheduledTasks overwrites it when a saved row exists.
        Me.dtpTime.Value = System.DateTime.Now
        FillScheduledTasks()
    End Sub
    ''' <summary>
    ''' Lists the names of active sites (Status 'Y') in cmbSiteName, replacing any earlier items.
    ''' The adapter's Fill opens cn if it is closed and closes it again.
    ''' </summary>
    Public Sub FillQuickConnectSite()
        Dim cmd As New SQLiteCommand
        cmd.Connection = cn
        cmd.CommandType = CommandType.Text
        cmd.CommandText = "Select SiteName From SiteMgr where Status='Y'"
        Dim da As New SQLiteDataAdapter
        da.SelectCommand = cmd
        Dim ds As New DataSet
        da.Fill(ds)
        Me.cmbSiteName.Items.Clear()

        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            Me.cmbSiteName.Items.Add(ds.Tables(0).Rows(i).Item(0).ToString)

        Next
    End Sub
    ''' <summary>
    ''' Loads the active row with id _Slno and copies its fields into the controls by column
    ''' position. When no row matches, the controls keep the defaults set in Load.
    ''' </summary>
    Public Sub FillScheduledTasks()
        Dim cmd As New SQLiteCommand
        cmd.Connection = cn
        cmd.CommandType = CommandType.Text
        cmd.CommandText = "Select * From Schedular where id=" & _Slno & " and status='Y'"
        Dim da As New SQLiteDataAdapter
        da.SelectCommand = cmd
        Dim ds As New DataSet
        da.Fill(ds)

        If ds.Tables(0).Rows.Count > 0 Then
            ' Column positions must match the value order of the insert in AddNewRecord: 1 name, 2
            ' site, 3 local path, 4 remote path, 5 mode, 6 weekday, 7 month day, 8 day interval, 9
            ' next run date, 10 time, 11 direction, 14 shutdown flag.
            TaskName = ds.Tables(0).Rows(0).Item(1).ToString
            Me.txtTaskName.Text = ds.Tables(0).Rows(0).Item(1).ToString
            Me.cmbSiteName.Text = ds.Tables(0).Rows(0).Item(2).ToString
            Me.txtLDir.Text = ds.Tables(0).Rows(0).Item(3).ToString
            Me.txtRDir.Text = ds.Tables(0).Rows(0).Item(4).ToString

            ' Only the combo box or picker that belongs to the stored mode is filled. Checking the
            ' radio button also enables that input through its CheckedChanged handler.
            If ds.Tables(0).Rows(0).Item(5).ToString = "Daily" Then
                Me.radDaily.Checked = True
            ElseIf ds.Tables(0).Rows(0).Item(5).ToString = "Week" Then
                Me.radWeekly.Checked = True
                Me.cmbWeekly.Text = ds.Tables(0).Rows(0).Item(6).ToString
            ElseIf ds.Tables(0).Rows(0).Item(5).ToString = "Month" Then
                Me.radMonthly.Checked = True
                Me.cmbMonthly.Text = ds.Tables(0).Rows(0).Item(7).ToString
            ElseIf ds.Tables(0).Rows(0).Item(5).ToString = "SelDay" Then
                Me.radSelDay.Checked = True
                Me.cmbDay.Text = ds.Tables(0).Rows(0).Item(8).ToString
            ElseIf ds.Tables(0).Rows(0).Item(5).ToString = "SelDate" Then
                Me.radSelDate.Checked = True
                Me.dtpSelDate.Value = CDate(ds.Tables(0).Rows(0).Item(9).ToString)
            End If
            Me.dtpTime.Value = Date.Parse(ds.Tables(0).Rows(0).Item(10).ToString)
            ' The saved time stays: Timer1 keeps only a new task's default time current.
            Timer1.Enabled = False
            ' A value other than "U" or "D" leaves both direction buttons unchecked, and
            ' btnSave_Click then saves the task as an upload.
            If ds.Tables(0).Rows(0).Item(11).ToString = "U" Then
                Me.radUpload.Checked = True
            ElseIf ds.Tables(0).Rows(0).Item(11).ToString = "D" Then
                Me.radDownload.Checked = True
            End If
            If ds.Tables(0).Rows(0).Item(14).ToString = "Y" Then
                Me.chkShut.Checked = True
            ElseIf ds.Tables(0).Rows(0).Item(14).ToString = "N" Then
                Me.chkShut.Checked = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' Each of the five mode handlers enables only the input that the chosen mode reads in
    ''' btnSave_Click. Daily needs no extra input, so it disables all four.
    ''' </summary>
    Private Sub radDaily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDaily.CheckedChanged
        cmbWeekly.Enabled = False
        cmbMonthly.Enabled = False
        cmbDay.Enabled = False
        dtpSelDate.Enabled = False

    End Sub

    Private Sub radWeekly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radWeekly.CheckedChanged
        cmbWeekly.Enabled = True
        cmbMonthly.Enabled = False
        cmbDay.Enabled = False
        dtpSelDate.Enabled = False
    End Sub

    Private Sub radMonthly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radMonthly.CheckedChanged
        cmbWeekly.Enabled = False
        cmbMonthly.Enabled = True
        cmbDay.Enabled = False
        dtpSelDate.Enabled = False
    End Sub

    Private Sub radSelDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSelDay.CheckedChanged
        cmbWeekly.Enabled = False
        cmbMonthly.Enabled = False
        cmbDay.Enabled = True
        dtpSelDate.Enabled = False
    End Sub

    Private Sub radSelDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSelDate.CheckedChanged
        cmbWeekly.Enabled = False
        cmbMonthly.Enabled = False
        cmbDay.Enabled = False
        dtpSelDate.Enabled = True

    End Sub

    ''' <summary>
    ''' FrmExplorer returns its choice through the shared GloBals.FileName. Clearing it before and
    ''' after the dialog stops a value from an earlier browse being reused, so if the explorer
    ''' leaves it unset the local path box ends up empty.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        GloBals.FileName = ""
        Dim fe As New FrmExplorer
        fe.ShowDialog()
        Me.txtLDir.Text = GloBals.FileName
        GloBals.FileName = ""
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        TabControl1.SelectedTab = TabPage2
        TabPage2.Focus()
    End Sub

    ''' <summary>
    ''' Checks the inputs, derives the mode fields and the next run date, then passes everything to
    ''' AddNewRecord and reloads Dsschedule. Any failed check shows a message and returns without
    ''' saving.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If radDownload.Checked = True Then
            ' Only a download needs an existing local folder; for an upload, the path is only
            ' checked for being non-empty below.
            If System.IO.Directory.Exists(Me.txtLDir.Text) = False Then
                MessageBox.Show("Please Specify a Local Valid Directory for Download", "Syncquick FTP", MessageBoxButtons.OK)
                Exit Sub
            End If
        End If

        Dim IndaySet As String = ""
        Dim inday As String = ""
        Dim inmonth As String = ""
        Dim inweek As String = ""
        Dim nextrun As String = ""
        If Me.txtTaskName.Text = "" Then
            MessageBox.Show("Plase Enter A Task Name", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Me.cmbSiteName.Text = "" Then
            MessageBox.Show("Please Select Site Name", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Me.txtLDir.Text = "" Or Me.txtRDir.Text = "" Then
            MessageBox.Show("Please Select Source and Destination", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If radDaily.Checked = True Then
            IndaySet = "Daily"
            ' nextrun is a String, so the Date is stored as text in the current culture's format.
            ' FILLSchedule matches rows against the same conversion of today's date.
            nextrun = System.DateTime.Now.Date
        ElseIf radWeekly.Checked = True Then
            IndaySet = "Week"
            If Me.cmbWeekly.Text = "" Then
                MessageBox.Show("Plese Select Week Days", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' cmbWeekly lists Sunday to Saturday, so its index equals the DayOfWeek number. On a
            ' Tuesday (2), Friday (5) is 5 - 2 = 3 days ahead and Monday (1) is 7 - 2 + 1 = 6 days
            ' ahead. Tuesday itself gives 7 days, so the same weekday moves to next week.
            If Me.cmbWeekly.SelectedIndex > System.DateTime.Now.Date.DayOfWeek Then
                nextrun = System.DateTime.Now.Date.AddDays(Me.cmbWeekly.SelectedIndex - System.DateTime.Now.Date.DayOfWeek)
            Else
                nextrun = System.DateTime.Now.Date.AddDays(7 - System.DateTime.Now.Date.DayOfWeek + Me.cmbWeekly.SelectedIndex)
            End If

            inweek = Me.cmbWeekly.Text
        ElseIf radMonthly.Checked = True Then
            IndaySet = "Month"
            If Me.cmbMonthly.Text = "" Then
                MessageBox.Show("Plese Select Month Days", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' The month-day text is converted to a number for the comparison. On the 10th with day
            ' 15 chosen, the run is 15 - 10 = 5 days ahead; on the 20th with day 5 chosen, it is
            ' the 5th of next month (its last day when that month is shorter).
            If System.DateTime.Now.Date.Day > Me.cmbMonthly.Text Then
                nextrun = System.DateTime.Now.Date.AddDays(CInt(Me.cmbMonthly.Text) - System.DateTime.Now.Date.Day).AddMonths(1)
            Else
                nextrun = System.DateTime.Now.Date.AddDays(CInt(Me.cmbMonthly.Text) - System.DateTime.Now.Date.Day)
            End If
            inmonth = Me.cmbMonthly.Text
        ElseIf radSelDay.Checked = True Then
            IndaySet = "SelDay"
            If Me.cmbDay.Text = "" Then
                MessageBox.Show("Plese Select Days", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' When today's chosen time has already passed, the first run is the chosen number of
            ' days ahead: at 14:00 with time 09:00 and 3 days, that is three days from today.
            ' Otherwise the task runs today.
            If System.DateTime.Now.TimeOfDay > Me.dtpTime.Value.TimeOfDay Then
                nextrun = System.DateTime.Now.Date.AddDays(CInt(cmbDay.Text))
            Else
                nextrun = System.DateTime.Now.Date
            End If
            inday = Me.cmbDay.Text

        ElseIf radSelDate.Checked = True Then
            IndaySet = "SelDate"
            If Me.dtpSelDate.Value.Date.Add(Me.dtpTime.Value.TimeOfDay) <= System.DateTime.Now Then
                MessageBox.Show("Plese Select Valid Date and Time", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            nextrun = Me.dtpSelDate.Value.Date


        Else
            IndaySet = ""
        End If
        ' A new or renamed task must not share its name with another active task. Comparing
        ' against the loaded name skips the check when the name is unchanged.
        If Not TaskName = Me.txtTaskName.Text Then
            Dim exitcheck As Boolean = False
            exitcheck = CheckExitingTask(Me.txtTaskName.Text)
            If exitcheck = True Then
                MessageBox.Show("Sorry !This Task Name Already Exists", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        Dim smlno As Integer = _Slno
        Dim  sType As String 
        ' When no direction is selected, the task falls through to "U".
        If radDownload.Checked = True Then
            sType = "D"
        Else
            sType = "U"
        End If
        ' Builds H:mm text with the minutes padded to two digits but the hours left unpadded: 9:05
        ' becomes "9:05" and 14:30 stays "14:30".
        Dim stime As String = Me.dtpTime.Value.TimeOfDay.Minutes.ToString
        If Val(stime) < 10 Then
            stime = Me.dtpTime.Value.TimeOfDay.Hours.ToString & ":" & "0" & Me.dtpTime.Value.TimeOfDay.Minutes.ToString

        Else

            stime = Me.dtpTime.Value.TimeOfDay.Hours.ToString & ":" & Me.dtpTime.Value.TimeOfDay.Minutes.ToString
        End If

        Dim sstatus As String
        If Me.chkShut.Checked = True Then
            sstatus = "Y"
        Else
            sstatus = "N"
            

        End If

        ' Status "Y" marks the row as active, which every query here filters on. The current time
        ' is stored as the scheduled date.
        AddNewRecord(smlno, Me.txtTaskName.Text, Me.cmbSiteName.Text, Me.txtLDir.Text, Me.txtRDir.Text, IndaySet, inweek, inmonth, inday, nextrun, stime, sType, "Y", System.DateTime.Now, sstatus)
        FILLSchedule()



    End Sub
    ''' <summary>
    ''' Rebuilds the shared Dsschedule with the active tasks whose next-run date text equals today's
    ''' date text. The old tables are cleared first so Fill does not add to them.
    ''' </summary>
    Private Sub FILLSchedule()
        Dsschedule.Tables.Clear()
        Dim cmd As New SQLiteCommand
        cmd.Connection = cn
        cmd.CommandType = CommandType.Text
        cmd.CommandText = "Select * From Schedular where Status='Y' and SelectedDate='" & System.DateTime.Now.Date & "'"
        Dim da As New SQLiteDataAdapter
        da.SelectCommand = cmd

        da.Fill(Dsschedule)
        
    End Sub
    ''' <summary>
    ''' Replaces the task by deleting the active row with this id, then inserting all fifteen values
    ''' under the same id. On success it closes the form; on any exception it shows an error and the
    ''' form stays open for another try. The Finally block leaves cn closed either way.
    ''' </summary>
    Private Sub AddNewRecord(ByVal Slno As Integer, ByVal TaskName As String, ByVal SiteName As String, ByVal LocalSource As String, ByVal RemoteSource As String, ByVal Mode As String, ByVal WeekDays As String, ByVal MonthDay As String, ByVal SelectedDay As String, ByVal SelectedDate As String, ByVal Time As String, ByVal type As String, ByVal Status As String, ByVal ScheduledDate As String, ByVal shut As String)

        Try
            Dim cmd As New SQLiteCommand
            cmd.CommandType = CommandType.Text
            cmd.Connection = cn
            cmd.CommandText = "Delete from Schedular where id=" & Slno & " and status='Y'"
            If cn.State = ConnectionState.Closed Then
                cn.Open()
            End If
            cmd.ExecuteNonQuery()
            If cn.State = ConnectionState.Open Then

                cn.Close()
            End If
            ' The same command object is reused for the insert. The insert names no columns, so
            ' its value order must match the table's column order and the indexes read in
            ' FillScheduledTasks.
            cmd.CommandText = "Insert into Schedular values(@Slno,@TaskName,@SiteName,@LocalSource,@RemoteSource,@Mode,@WeekDays,@MonthDay,@SelectedDay,@SelectedDate,@Time,@type,@Status,@ScheduledDate,@shut)"
            cmd.Parameters.AddWithValue("@Slno", Slno)
            cmd.Parameters.AddWithValue("@TaskName", TaskName)
            cmd.Parameters.AddWithValue("@SiteName", SiteName)
            cmd.Parameters.AddWithValue("@LocalSource", LocalSource)
            cmd.Parameters.AddWithValue("@RemoteSource", RemoteSource)
            cmd.Parameters.AddWithValue("@Mode", Mode)
            cmd.Parameters.AddWithValue("@WeekDays", WeekDays)
            cmd.Parameters.AddWithValue("@MonthDay", MonthDay)
            cmd.Parameters.AddWithValue("@SelectedDay", SelectedDay)
            cmd.Parameters.AddWithValue("@SelectedDate", SelectedDate)
            cmd.Parameters.AddWithValue("@Time", Time)
            cmd.Parameters.AddWithValue("@type", type)
            cmd.Parameters.AddWithValue("@Status", Status)
            cmd.Parameters.AddWithValue("@ScheduledDate", ScheduledDate)
            cmd.Parameters.AddWithValue("@shut", shut)
            If cn.State = ConnectionState.Closed Then
                cn.Open()
            End If
            cmd.ExecuteNonQuery()
            MessageBox.Show("Successfully Inserted", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Sorry !Error Occured!Please Try Again", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            If cn.State = ConnectionState.Open Then

                cn.Close()
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Counts the active tasks named Tname. Any error is reported and treated as a duplicate, so a
    ''' failed query blocks the save.
    ''' </summary>
    Private Function CheckExitingTask(ByVal Tname As String) As Boolean
        Try
            Dim cnt As Integer
            Dim cmd As New SQLiteCommand
            cmd.CommandType = CommandType.Text
            cmd.Connection = cn
            cmd.CommandText = "select count(iD) from  Schedular where TaskName=@Tname and Status='Y'"
            cmd.Parameters.AddWithValue("@Tname", Tname)
            If cn.State = ConnectionState.Closed Then
                cn.Open()
            End If
            ' ExecuteScalar returns an Object, which is converted to Integer on assignment.
            cnt = cmd.ExecuteScalar
            If cnt = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show("Sorry !Error Occured!Please Try Again", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return True
        Finally

            If cn.State = ConnectionState.Open Then

                cn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' After the aligned first tick the interval goes back to a full minute, and each tick sets the
    ''' time picker to the current time, until a saved time is loaded or the user goes to the picker.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 60000
        Me.dtpTime.Value = Date.Now
    End Sub

    Private Sub dtpTime_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpTime.Enter
        ' The time picker keeps the current time only until the user goes to it to pick a time.
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Opens the remote browser for the selected site and does nothing when no site is selected.
    ''' The chosen path comes back through the shared TaskRemotePath, and an empty result means the
    ''' remote root "/".
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.cmbSiteName.Text = "" Then
            Exit Sub
        End If
        Dim fe As New frmFtpExplorer(Me.cmbSiteName.Text)
        fe.ShowDialog()
        If TaskRemotePath = "" Then
            Me.txtRDir.Text = "/"
        Else
            Me.txtRDir.Text = TaskRemotePath
        End If

    End Sub
End Class
