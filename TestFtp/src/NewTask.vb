Imports System.Data.SQLite
''' <summary>
''' Collects a transfer task from two tabs, computes the first date it should run, and inserts it as
''' a row in the Schedular table. Load fills the pickers and the list of active sites, and the radio
''' handlers enable only the input the chosen recurrence needs. btnSave_Click validates the form,
''' works out SelectedDate for the recurrence, checks the name is unused, takes the next id, then
''' calls AddNewRecord and FILLSchedule in that order. The local and remote folders come back from
''' FrmExplorer and frmFtpExplorer through FileName and TaskRemotePath, which are read after each
''' dialog closes.
''' </summary>
Public Class NewTask

    Private Sub NewTask_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Aligns the first tick to the next whole minute: loading at 10:15:42 gives (60-42)*1000 =
        ' 18000 ms, and Timer1_Tick then switches to a full 60000 ms.
        Timer1.Interval = (60 - Date.Now.Second) * 1000
        Timer1.Enabled = True
        cmbWeekly.SelectedIndex = 0
        ' Both day pickers get the numbers 1 to 31, so selecting index 0 below means day 1.
        For X As Integer = 1 To 31
            cmbMonthly.Items.Add(X)
            cmbDay.Items.Add(X)
        Next
        cmbMonthly.SelectedIndex = 0
        cmbDay.SelectedIndex = 0
        FillQuickConnectSite()
        If cmbSiteName.Items.Count > 0 Then
            cmbSiteName.SelectedIndex = 0
        End If
        dtpSelDate.Value = Date.Now.Date
        dtpTime.Value = Date.Now
    End Sub
    ''' <summary>
    ''' Lists only SiteMgr rows whose Status is 'Y'; the list is cleared first, so calling this
    ''' again does not add duplicates.
    ''' </summary>
    Public Sub FillQuickConnectSite()
        Dim cmd As New SQLiteCommand
        cmd.Connection = cn
        cmd.CommandType = CommandType.Text
        cmd.CommandText = "Select SiteName From SiteMgr where Status='Y'"
        Dim Da As New SQLiteDataAdapter
        Da.SelectCommand = cmd
        Dim Ds As New DataSet
        ' The data adapter opens and closes the connection itself when it is closed, so no
        ' explicit Open is needed here.
        Da.Fill(Ds)
        cmbSiteName.Items.Clear()
        For S As Integer = 0 To Ds.Tables(0).Rows.Count - 1
            cmbSiteName.Items.Add(Ds.Tables(0).Rows(S).Item(0).ToString)
        Next
    End Sub
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' FileName is cleared before the dialog and again after reading it, so a path left over
        ' from an earlier browse never reaches txtLDir.
        FileName = ""
        Dim front As New FrmExplorer
        front.ShowDialog()
        txtLDir.Text = FileName
        FileName = ""

    End Sub
    ''' <summary>
    ''' Daily needs no extra input, so all four recurrence pickers are disabled; each sibling
    ''' handler enables only its own picker.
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

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim ICount As Integer
        Dim Mode As String = ""
        Dim WeekDays As String = ""
        Dim MonthDay As String = ""
        Dim SelectedDay As String = ""
        Dim SelectedDate As String = ""
        Dim Time As String
        ' The local folder must already exist only for downloads; for uploads it is only required
        ' to be non-empty, which is checked below.
        If radDownload.Checked = True Then
            If IO.Directory.Exists(txtLDir.Text) = False Then
                MessageBox.Show("Please Specify a Local Valid Directory for Download", "Syncquick FTP", MessageBoxButtons.OK)
                Exit Sub
            End If
        End If
        Mode = ""
        WeekDays = ""
        MonthDay = ""
        SelectedDay = ""
        SelectedDate = ""
        If txtTaskName.Text = "" Then
            MessageBox.Show("Plase Enter A Task Name", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If cmbSiteName.Text = "" Then
            MessageBox.Show("Please Select Site Name", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If txtLDir.Text = "" Or txtRDir.Text = "" Then
            MessageBox.Show("Please Select Source and Destination", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The Mode strings Daily, Week, Month, SelDay and SelDate are stored as they are, and
        ' SelectedDate becomes the first run date, written in the same Date-to-String form that
        ' FILLSchedule compares against.
        If radDaily.Checked = True Then
            Mode = "Daily"
            SelectedDate = Date.Now.Date
        ElseIf radWeekly.Checked = True Then
            Mode = "Week"
            If cmbWeekly.Text = "" Then
                MessageBox.Show("Plese Select Week Days", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' Item order Sunday to Saturday matches DayOfWeek 0 to 6, so SelectedIndex can be
            ' compared directly. On a Wednesday (3), choosing Friday (5) gives +2 days, choosing
            ' Wednesday gives today, and choosing Monday (1) gives 7-3+1 = 5 days, the next
            ' Monday.
            If cmbWeekly.SelectedIndex > Date.Now.Date.DayOfWeek Then

                SelectedDate = Date.Now.Date.AddDays(cmbWeekly.SelectedIndex - Date.Now.Date.DayOfWeek)

            ElseIf cmbWeekly.SelectedIndex = Date.Now.Date.DayOfWeek Then
                SelectedDate = Date.Now.Date
            Else
                SelectedDate = Date.Now.Date.AddDays(7 - Date.Now.Date.DayOfWeek + cmbWeekly.SelectedIndex)

            End If

            WeekDays = cmbWeekly.Text
        ElseIf radMonthly.Checked = True Then
            Mode = "Month"
            If cmbMonthly.Text = "" Then
                MessageBox.Show("Plese Select Month Days", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' When the chosen day has already passed this month, the date is that day in the
            ' following month (its last day when that month is shorter); otherwise the date stays
            ' in this month, so today the 10th with 25 chosen gives +15 days.
            If Date.Now.Date.Day > Val(cmbMonthly.Text) Then
                Dim T1 As Date
                Try
                    T1 = New Date(Date.Now.Year, Date.Now.Month, 1).AddDays(Val(cmbMonthly.Text) - 1).AddMonths(1)
                Catch ex As Exception

                End Try
                SelectedDate = T1.Date
            Else
                SelectedDate = Date.Now.Date.AddDays(CInt(cmbMonthly.Text) - Date.Now.Date.Day)
            End If
            MonthDay = cmbMonthly.Text
        ElseIf radSelDay.Checked = True Then
            Mode = "SelDay"
            If cmbDay.Text = "" Then
                MessageBox.Show("Plese Select Days", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' With an interval of N days, the first run is today if the chosen time is still
            ' ahead, otherwise today plus N: choosing 3 at 14:00 with a time of 09:30 gives
            ' today+3.
            If Date.Now.TimeOfDay > dtpTime.Value.TimeOfDay Then
                SelectedDate = Date.Now.Date.AddDays(CInt(cmbDay.Text))
            Else
                SelectedDate = Date.Now.Date
            End If
            SelectedDay = cmbDay.Text
        ElseIf radSelDate.Checked = True Then
            Mode = "SelDate"
            ' The save is refused when the chosen date and time are not later than now;
            ' otherwise the chosen date is kept.
            If dtpSelDate.Value.Date.Add(dtpTime.Value.TimeOfDay) <= Date.Now Then
                MessageBox.Show("Plese Select Valid Date and Time", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                SelectedDate = dtpSelDate.Value.Date
            End If

        Else
            Mode = ""
        End If
        Dim bl As Boolean
        bl = False
        ' Checked only after all date work, so a duplicate name is reported only once the rest of
        ' the form has passed.
        bl = CheckExitingTask(txtTaskName.Text)
        If bl = True Then
            MessageBox.Show("Sorry !This Task Name Already Exists", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Try
            Dim Cmd As New SQLiteCommand
            Cmd.CommandType = CommandType.Text
            Cmd.Connection = cn

            ' The new id is the largest existing id plus one; on an empty table MAX returns
            ' DBNull, which gives 1.
            Cmd.CommandText = "select max(id) from  Schedular "
            If cn.State = ConnectionState.Closed Then cn.Open()
            Dim IR As Object = Cmd.ExecuteScalar
            If IR Is DBNull.Value Then
                ICount = 1
            ElseIf IR Is Nothing Then
                ICount = 1
            Else
                ICount = CInt(IR) + 1
            End If

        Catch ex As Exception
            MessageBox.Show("Sorry !Error Occured!Please Try Again", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
        Dim Ty As String
        If radDownload.Checked = True Then
            Ty = "D"
        Else
            Ty = "U"
        End If
        ' Minutes are padded to two digits but hours are not, so 9:05 is stored as "9:05" and
        ' 14:30 as "14:30".
        Time = dtpTime.Value.TimeOfDay.Minutes.ToString
        If Val(Time) < 10 Then
            Time = dtpTime.Value.TimeOfDay.Hours.ToString + ":0" + dtpTime.Value.TimeOfDay.Minutes.ToString
        Else
            Time = dtpTime.Value.TimeOfDay.Hours.ToString + ":" + dtpTime.Value.TimeOfDay.Minutes.ToString
        End If
        Dim sh As String
        If chkShut.Checked = True Then
            sh = "Y"
        Else
            sh = "N"
        End If
        ' Status is always "Y" for a new task, and the current time is passed as ScheduledDate, so
        ' it is stored through the String parameter's conversion.
        AddNewRecord(ICount, txtTaskName.Text, cmbSiteName.Text, txtLDir.Text, txtRDir.Text, Mode, WeekDays, MonthDay, SelectedDay, SelectedDate, Time, Ty, "Y", Date.Now, sh)
        FILLSchedule()
    End Sub
    ''' <summary>
    ''' Replaces the contents of dsSchedule with the active tasks whose SelectedDate string equals
    ''' today's; CStr on the date must produce the same text that btnSave_Click stored for the match
    ''' to hold.
    ''' </summary>
    Private Sub FILLSchedule()
        dsSchedule.Tables.Clear()
        Dim cmd As New SQLiteCommand
        cmd.Connection = cn
        cmd.CommandType = CommandType.Text
        cmd.CommandText = "Select * From Schedular where Status='Y' and SelectedDate=@SelectedDate"
        cmd.Parameters.AddWithValue("@SelectedDate", CStr(Date.Now.Date))
        Dim Da As New SQLiteDataAdapter
        Da.SelectCommand = cmd

        Dim ds As New DataSet
        Da.Fill(dsSchedule)

    End Sub
    ''' <summary>
    ''' The insert names no columns, so these fifteen values must stay in the same order as the
    ''' Schedular table's columns.
    ''' </summary>
    Private Sub AddNewRecord(ByVal Slno As Integer, ByVal TaskName As String, ByVal SiteName As String, ByVal LocalSource As String, ByVal RemoteSource As String, ByVal Mode As String, ByVal WeekDays As String, ByVal MonthDay As String, ByVal SelectedDay As String, ByVal SelectedDate As String, ByVal Time As String, ByVal type As String, ByVal Status As String, ByVal ScheduledDate As String, ByVal shut As String)
        Try
            Dim cmd As New SQLiteCommand
            cmd.CommandType = CommandType.Text
            cmd.Connection = cn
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
            If cn.State = ConnectionState.Closed Then cn.Open()
            cmd.ExecuteNonQuery()
            MessageBox.Show("Successfully Inserted", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The form closes only after a successful insert; on failure it stays open with its
            ' inputs intact so the user can try again.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Sorry !Error Occured!Please Try Again", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Only active rows (Status 'Y') count, so a name used by an inactive task can be reused.
    ''' </summary>
    Private Function CheckExitingTask(ByVal Tname As String) As Boolean
        Dim ICount As Integer
        Try
            Dim Cmd As New SQLiteCommand
            Cmd.CommandType = CommandType.Text
            Cmd.Connection = cn
            Cmd.CommandText = "select count(iD) from  Schedular where TaskName=@TaskName and Status='Y'"
            Cmd.Parameters.AddWithValue("@TaskName", Tname)
            If cn.State = ConnectionState.Closed Then cn.Open()
            ICount = CInt(Cmd.ExecuteScalar)
            If ICount = 0 Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            MessageBox.Show("Sorry !Error Occured!Please Try Again", "SyncQuick FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returning True on a database error makes btnSave_Click stop as if the name already
            ' existed, so nothing is inserted.
            Return True
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        TabControl1.SelectedTab = TabPage2
        TabPage2.Focus()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Resets the interval after the minute-aligned first tick set in NewTask_Load.
        Timer1.Interval = 60000
        dtpTime.Value = Date.Now
    End Sub

    Private Sub dtpTime_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpTime.Enter
        ' The time picker keeps the current time only until the user goes to it to pick a time.
        Timer1.Enabled = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' frmFtpExplorer needs a site name to open, so without a selected connection nothing
        ' happens.
        If cmbSiteName.Text = "" Then
            Exit Sub
        End If

        Dim front As New frmFtpExplorer(cmbSiteName.Text)

        front.ShowDialog()
        ' An empty TaskRemotePath falls back to "/", which the form's label describes as the
        ' remote root directory.
        If TaskRemotePath = "" Then
            txtRDir.Text = "/"
        Else
            txtRDir.Text = TaskRemotePath
        End If
    End Sub

End Class
