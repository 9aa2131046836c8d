''' <summary>
''' Collects a new site's details, checks them, takes the next serial number from Sitemgr and
''' inserts the row through the shared GloBals.cn connection, which is opened before each command
''' and closed afterwards. Button1_Click does all of this. btnConnection_Click runs Button1_Click
''' with called set to "Connect" so the form stays open. It then reads st to refresh the main
''' window's site list, select the new name and set GloBals.frmSiteAction to "Connect" before
''' closing.
''' </summary>
Public Class frmSite
    ''' <summary>
    ''' Set True when the max(slno) query succeeds and False when it or the insert throws; a
    ''' duplicate name leaves it unchanged, so it keeps its value across clicks.
    ''' </summary>
    Dim st As Boolean = False
    Private Sub frmSite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared on load, so within this dialog only btnConnection_Click sets it to "Connect".
        GloBals.frmSiteAction = ""
        TabDes.SelectedTab = TabPageGen
        TabPageGen.Focus()
        txtSite.Select()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim exists As Boolean
        ' The ElseIf chain stops at the first empty field; an empty user name with Anonymous
        ' checked becomes "Anonymous". Each empty protocol, port or retry field then gets its
        ' default.
        If txtSite.Text = "" Then
            MessageBox.Show("Please Enter Site Name", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf txtIP.Text = "" Then
            MessageBox.Show("Please Enter Host", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf txtUserName.Text = "" Then
            If radAnonumous.Checked = False Then
                MessageBox.Show("Please Enter User Name", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                txtUserName.Text = "Anonymous"
            End If
        ElseIf txtPassword.Text = "" Then
            ' An anonymous login may keep an empty password.
            If radAnonumous.Checked = False Then
                MessageBox.Show("Please Enter Password", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        If txtProtoCol.Text = "" Then
            txtProtoCol.Text = "FTP"
        End If
        If txtPort.Text = "" Then
            txtPort.Text = "21"
        End If
        If txtRetry.Text = "" Then
            txtRetry.Text = "2"
        End If

        Dim lm As String = ""
        ' LoginMethod is stored as "AN" or "NO".
        If radAnonumous.Checked = True Then
            lm = "AN"
        ElseIf radNormal.Checked = True Then
            lm = "NO"
        End If

        exists = False
        ' A True result blocks the insert and leaves the form open.
        exists = GloBals.CheckExitingSite(txtSite.Text)
        If exists = True Then
            MessageBox.Show("Sorry !This Site Name Already Exists", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Dim n As Integer
            Try
                Dim Cmd1 As New Data.SQLite.SQLiteCommand
                Cmd1.CommandType = CommandType.Text
                Cmd1.Connection = GloBals.cn
                ' max returns NULL on an empty table, so the first site gets 1; otherwise the
                ' number is the maximum plus one, e.g. 7 gives 8.
                Cmd1.CommandText = "select max(slno) from  Sitemgr "

                If GloBals.cn.State = ConnectionState.Closed Then
                    GloBals.cn.Open()
                End If
                Dim v As Object = Cmd1.ExecuteScalar
                If v Is DBNull.Value Then
                    n = 1
                Else
                    If v Is Nothing Then
                        n = 1
                    Else
                        n = CInt(v) + 1
                    End If

                End If
                st = True
            Catch ex As Exception
                MessageBox.Show("Sorry !Error Occured!Please Try Again", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                st = False
                Exit Sub
            Finally
                ' The connection is closed here so that AddNewRecord can open it again for the
                ' insert.
                If GloBals.cn.State = ConnectionState.Open Then
                    GloBals.cn.Close()
                End If
            End Try

            ' Val reads leading digits, so "21abc" gives 21 and an empty timeout gives 0. The
            ' status is always "Y", and the hidden cmbRule supplies whatever text it holds.
            Call AddNewRecord(n, txtSite.Text, txtIP.Text, txtUserName.Text, txtPassword.Text, txtComments.Text, lm, txtProtoCol.Text, CInt(Val(txtPort.Text)), CInt(Val(txtTimeout.Text)), CInt(Val(txtRetry.Text)), txtRDir.Text, txtLDir.Text, cmbRule.Text, "Y")
            ' On the connect path the form stays open so that btnConnection_Click can still read
            ' txtSite and st. A failed insert also leaves it open, as a failed max(slno) does.
            If called = "Connect" Or st = False Then
                Exit Sub
            End If
            Me.Close()
        End If

    End Sub
  

    Private Sub AddNewRecord(ByVal Slno As Integer, ByVal SiteName As String, ByVal host As String, ByVal UserName As String, ByVal Password As String, ByVal Comments As String, ByVal LoginMethod As String, ByVal ProtocolType As String, ByVal port As Integer, ByVal timeout As Integer, ByVal retry As Integer, ByVal rdir As String, ByVal ldir As String, ByVal rules As String, ByVal status As String)
        Try
            Dim cmd1 As New Data.SQLite.SQLiteCommand
            cmd1.CommandType = CommandType.Text
            cmd1.Connection = GloBals.cn

            ' No column list is given, so the fifteen values must match the column order of
            ' Sitemgr. A failure shows a message and sets st to False for the caller.
            cmd1.CommandText = "Insert into Sitemgr values(@Slno,@SiteName,@host,@UserName,@Password,@Comments,@LoginMethod,@ProtocolType,@port,@timeout,@retry,@rdir,@ldir,@rules,@status)"
            cmd1.Parameters.AddWithValue("@Slno", Slno)
            cmd1.Parameters.AddWithValue("@SiteName", SiteName)
            cmd1.Parameters.AddWithValue("@host", host)
            cmd1.Parameters.AddWithValue("@UserName", UserName)
            cmd1.Parameters.AddWithValue("@Password", Password)
            cmd1.Parameters.AddWithValue("@Comments", Comments)
            cmd1.Parameters.AddWithValue("@LoginMethod", LoginMethod)
            cmd1.Parameters.AddWithValue("@ProtocolType", ProtocolType)
            cmd1.Parameters.AddWithValue("@port", port)
            cmd1.Parameters.AddWithValue("@timeout", timeout)
            cmd1.Parameters.AddWithValue("@retry", retry)
            cmd1.Parameters.AddWithValue("@rdir", rdir)
            cmd1.Parameters.AddWithValue("@ldir", ldir)
            cmd1.Parameters.AddWithValue("@rules", rules)
            cmd1.Parameters.AddWithValue("@status", status)
            If GloBals.cn.State = ConnectionState.Closed Then
                GloBals.cn.Open()
            End If
            cmd1.ExecuteNonQuery()
            MessageBox.Show("Successfully Inserted", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show("Sorry !Error Occured!Please Try Again", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            st = False
        Finally
            If GloBals.cn.State = ConnectionState.Open Then
                GloBals.cn.Close()
            End If
        End Try
    End Sub
  
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub BtnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' FileName is cleared before and after the modal FrmExplorer, so txtLDir gets only a name
        ' set during this browse, or empty if none is set.
        GloBals.FileName = ""
        Dim lDIr As New FrmExplorer
        lDIr.ShowDialog()
        txtLDir.Text = GloBals.FileName
        GloBals.FileName = ""
    End Sub

    Dim called As String
    Private Sub btnConnection_Click(sender As Object, e As EventArgs) Handles btnConnection.Click
        ' called is set only for the duration of Button1_Click, so a later Ok click closes the
        ' form as usual.
        called = "Connect"
        Button1_Click(sender, e)
        called = ""
        If st = True Then
            GloBals.MainForm.FillQuickConnectSite()
            GloBals.MainForm.CmbSiteName.Text = txtSite.Text
            GloBals.frmSiteAction = "Connect"
            Me.Close()
        End If
    End Sub
End Class
