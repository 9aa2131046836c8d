Imports System.Data.SQLite
Public Class frmConnectToURL
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Called = "URL"
        url = cmbURL.Text
        Call ADDURL()
        MAction = "ConnectURL"
        If cmbURL.Text.StartsWith("ftp://") Then
            cmbURL.Text = cmbURL.Text.Remove(0, 6)
        End If
        If cmbURL.Text.EndsWith("/") Then
            cmbURL.Text = cmbURL.Text.TrimEnd("/")
        End If
        MainForm.txtHost.Text = cmbURL.Text
        MainForm.CmbSiteName.Text = "URL"
        MainForm.txtUserName.Text = "anonymous"
        Me.Close()
    End Sub
    Private Sub frmConnectToURL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call FillSiteName()
    End Sub

    ''' <summary>
    ''' Reloads the drop-down from every row of tbl_url. The data adapter opens and closes the
    ''' connection itself when it finds it closed.
    ''' </summary>
    Private Sub FillSiteName()
        Dim cmdUrls As New SQLiteCommand
        cmdUrls.Connection = cn
        cmdUrls.CommandType = CommandType.Text
        cmdUrls.CommandText = "Select url From tbl_url"
        Dim T_Adapter As New SQLiteDataAdapter
        T_Adapter.SelectCommand = cmdUrls
        Dim ST_Dataset As New DataSet
        T_Adapter.Fill(ST_Dataset)
        Me.cmbURL.Items.Clear()
        Dim i As Integer
        For i = 0 To ST_Dataset.Tables(0).Rows.Count - 1
            cmbURL.Items.Add(ST_Dataset.Tables(0).Rows(i).Item(0).ToString)
        Next
    End Sub

    ''' <summary>
    ''' Looks the address up in lowercase and leaves on a match, so entries differing only by case
    ''' are not stored twice. Otherwise it reuses the same command and lowercase parameter for the
    ''' insert.
    ''' </summary>
    Private Sub ADDURL()
        Dim Cmdtocheck As New SQLiteCommand
        Cmdtocheck.Connection = cn
        Cmdtocheck.CommandType = CommandType.Text
        Cmdtocheck.CommandText = "Select url From tbl_url where url=@url"
        Cmdtocheck.Parameters.AddWithValue("@url", cmbURL.Text.ToLower)
        Dim T_Adapters As New SQLiteDataAdapter
        T_Adapters.SelectCommand = Cmdtocheck
        Dim ST_Datasets As New DataSet
        T_Adapters.Fill(ST_Datasets)
        If ST_Datasets.Tables(0).Rows.Count > 0 Then Exit Sub
        Cmdtocheck.CommandText = "insert into tbl_url values(@url)"
        ' ExecuteNonQuery, unlike Fill, needs the connection already open, and it is closed again
        ' afterwards.
        If cn.State = ConnectionState.Closed Then
            cn.Open()
        End If
        Cmdtocheck.ExecuteNonQuery()
        If cn.State = ConnectionState.Open Then
            cn.Close()
        End If
        Call FillSiteName()
    End Sub
End Class
