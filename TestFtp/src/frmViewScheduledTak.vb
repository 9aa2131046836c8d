' Loads every log row of type Scheduled into the grid when the form opens, newest first by slno,
' and closes on the close button.
Imports System.Data.SQLite

''' <summary>
''' Lists the log rows of scheduled transfers, newest first.
''' </summary>
Public Class frmViewScheduledTak

    Private Sub frmViewScheduledTak_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim da As New SQLiteDataAdapter("select name, remoteHost, direction, size, Progress, localPath, remotePath, startTime, FinishedTime, ElapsedTime, Status from log where type=@type order by slno desc", cn)
            ' The type is bound as a parameter, so only rows whose type column equals Scheduled
            ' are read.
            da.SelectCommand.Parameters.AddWithValue("@type", "Scheduled")
            Dim dt As New DataTable
            da.Fill(dt)
            dtgLog.DataSource = dt
        Catch ex As Exception
            ' Any failure in the query or the fill shows this fixed text instead of ex.Message,
            ' and the grid keeps its previous contents.
            MessageBox.Show("Sorry !Error Occured!Please Try Again", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
