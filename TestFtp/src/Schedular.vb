Imports System.Data.SQLite
Public Class Schedular

    ''' <summary>
    ''' ShowDialog blocks until the new-task dialog closes, so the list is reloaded only afterwards
    ''' and picks up any row the dialog wrote.
    ''' </summary>
    Private Sub btnNewTask_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewTask.Click
        Dim obj As New NewTask
        obj.ShowDialog()
        FillTasksNEW()
    End Sub

    ''' <summary>
    ''' Fill the list on load so it shows the active rows before the user can act on them.
    ''' </summary>
    Private Sub Schedular_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillTasksNEW()
    End Sub

    ''' <summary>
    ''' Loads only the names of rows with Status 'Y', so in Details view every column after Task
    ''' Name stays blank; each item gets image index 0 from ImageList1.
    ''' </summary>
    Public Sub FillTasks()
        Dim cm As New SQLiteCommand
        cm.Connection = cn
        cm.CommandType = CommandType.Text
        cm.CommandText = "Select TaskName From Schedular where Status='Y'"
        Dim da As New SQLiteDataAdapter
        da.SelectCommand = cm
        Dim ds As New DataSet
        da.Fill(ds)
        lstTask.Items.Clear()
        Dim i As Integer
        ' With zero rows the loop does nothing and the list stays empty after the Clear above.
        For i = 0 To ds.Tables(0).Rows.Count - 1
            lstTask.Items.Add(ds.Tables(0).Rows(i).Item(0).ToString, 0)
        Next i
        lstTask.View = View.SmallIcon
        lstTask.View = View.Details
    End Sub

    ''' <summary>
    ''' Reads every column of the active rows and maps them by position: column 1 becomes the item
    ''' text under Task Name, and columns 2 to 11 become the ten subitems in header order (Site Name
    ''' through Type). Column 0 is never shown. The query must return at least 12 columns, or
    ''' Item(11) throws.
    ''' </summary>
    Public Sub FillTasksNEW()
        Dim cm As New SQLiteCommand
        cm.Connection = cn
        cm.CommandType = CommandType.Text
        cm.CommandText = "Select * From Schedular where Status='Y'"
        Dim da As New SQLiteDataAdapter
        da.SelectCommand = cm
        Dim ds As New DataSet
        da.Fill(ds)
        ' Clearing first keeps repeated reloads after add, edit or delete from duplicating rows.
        lstTask.Items.Clear()
        Dim i As Integer
        For i = 0 To ds.Tables(0).Rows.Count - 1
            ' Image index 0 is the only image in ImageList1, keyed schedular.PNG.
            Dim lvItem As New ListViewItem(ds.Tables(0).Rows(i).Item(1).ToString, 0)
            lvItem.SubItems.Add(ds.Tables(0).Rows(i).Item(2).ToString)
            lvItem.SubItems.Add(ds.Tables(0).Rows(i).Item(3).ToString)
            lvItem.SubItems.Add(ds.Tables(0).Rows(i).Item(4).ToString)
            lvItem.SubItems.Add(ds.Tables(0).Rows(i).Item(5).ToString)
            lvItem.SubItems.Add(ds.Tables(0).Rows(i).Item(6).ToString)
            lvItem.SubItems.Add(ds.Tables(0).Rows(i).Item(7).ToString)
            lvItem.SubItems.Add(ds.Tables(0).Rows(i).Item(8).ToString)
            lvItem.SubItems.Add(ds.Tables(0).Rows(i).Item(9).ToString)
            lvItem.SubItems.Add(ds.Tables(0).Rows(i).Item(10).ToString)
            lvItem.SubItems.Add(ds.Tables(0).Rows(i).Item(11).ToString)
            lstTask.Items.AddRange(New ListViewItem() {lvItem})
        Next i

    End Sub


    ''' <summary>
    ''' Deleting is a soft delete: Status goes from 'Y' to 'N', and the reload then drops the row
    ''' because both fill methods select only 'Y'. The match is on the selected item's text, so
    ''' every active row with that task name is deactivated.
    ''' </summary>
    Private Sub btnDelTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelTask.Click
        If lstTask.SelectedItems.Count > 0 Then
            If MessageBox.Show(" Are Sure Want to Delete This Task " + lstTask.SelectedItems(0).Text, "Prominent Pro FTP", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            Try
                Dim cm As New SQLiteCommand
                cm.CommandType = CommandType.Text
                cm.Connection = cn
                cm.CommandText = "Update Schedular set Status='N' where TaskName=@TaskName and Status='Y'"
                ' The name is bound as a parameter, so quotes in a task name cannot change the
                ' SQL.
                cm.Parameters.AddWithValue("@TaskName", lstTask.SelectedItems(0).Text)
                If cn.State = ConnectionState.Closed Then cn.Open()
                cm.ExecuteNonQuery()
                MessageBox.Show("Successfully Deleted", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The reload sits inside the Try, so a failure while reloading also shows the
                ' error box.
                FillTasksNEW()
            Catch ex As Exception
                MessageBox.Show("Sorry !Error Occured!Please Try Again", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' The connection is closed here whether the update succeeded or threw.
                If cn.State = ConnectionState.Open Then cn.Close()
            End Try
        Else
            MessageBox.Show("Please Select A Task To Delete", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnViewTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmScd As New frmViewScheduledTak
        frmScd.ShowDialog()
    End Sub

    Private Sub btnEdittask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdittask.Click
        If lstTask.SelectedItems.Count > 0 Then
            If MessageBox.Show(" Are Sure Want to Edit This Task " + lstTask.SelectedItems(0).Text, "Prominent Pro FTP", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' GetSlNo returns 0 when no active row matches, and that 0 is passed to frmTaskEdit
            ' unchanged.
            Dim SLNO As Integer = GetSlNo(lstTask.SelectedItems(0).Text)
            Dim frm As New frmTaskEdit(SLNO)
            frm.ShowDialog()
            FillTasksNEW()
        Else
            MessageBox.Show("Please Select A Task To Edit", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' ExecuteScalar returns the first column of the first row, so if several active rows share the
    ''' name, the id of the first one returned is used. No row (Nothing) or a null id (DBNull) both
    ''' map to 0. The connection is opened here if it is closed, and closed again after the query.
    ''' </summary>
    Friend Shared Function GetSlNo(ByVal TaskName As String) As Integer
        Dim cm As New SQLiteCommand
        cm.CommandType = CommandType.Text
        cm.Connection = cn
        cm.CommandText = "select id from  Schedular where taskname=@TaskName and status='Y'"
        cm.Parameters.AddWithValue("@TaskName", TaskName)
        If cn.State = ConnectionState.Closed Then cn.Open()
        Dim val As Object = cm.ExecuteScalar
        If cn.State = ConnectionState.Open Then cn.Close()
        If val Is DBNull.Value Then Return 0
        If val Is Nothing Then Return 0
        Return CInt(val)
    End Function


    Private Sub mnuIcons_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIcons.Click
        ' BeginUpdate and EndUpdate suspend redrawing while the view changes, so the list repaints
        ' once.
        lstTask.BeginUpdate()
        lstTask.View = View.LargeIcon
        lstTask.EndUpdate()
    End Sub

    Private Sub mnuList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuList.Click
        lstTask.BeginUpdate()
        lstTask.View = View.List
        lstTask.EndUpdate()
    End Sub

    Private Sub mnuDetails_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDetails.Click
        lstTask.BeginUpdate()
        lstTask.View = View.Details
        lstTask.EndUpdate()
    End Sub

    ''' <summary>
    ''' Thumbnails sets the same LargeIcon view as Icons, so the two menu items behave identically.
    ''' </summary>
    Private Sub mnuThumbnails_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuThumbnails.Click
        lstTask.BeginUpdate()
        lstTask.View = View.LargeIcon
        lstTask.EndUpdate()
    End Sub

    Private Sub mnuTiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTiles.Click
        lstTask.BeginUpdate()
        ' Tile view shows the shared ImageList1 image beside the item text.
        lstTask.View = View.Tile
        lstTask.EndUpdate()
    End Sub

    ''' <summary>
    ''' Opens the log form modally; the task list is not reloaded afterwards.
    ''' </summary>
    Private Sub btnViewLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnViewLog.Click
        Dim frmScd As New frmViewScheduledTak
        frmScd.ShowDialog()
    End Sub
End Class
