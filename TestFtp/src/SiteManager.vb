Imports System.Data.SQLite
''' <summary>
''' Form behind the site list. MAction records the current mode ("ADD", "EDIT", "CANCEL", "SAVE")
''' and decides which buttons are enabled and whether tree clicks may load a profile. Each database
''' method opens cn itself if it is closed and closes it again in Finally, so no connection stays
''' open between clicks.
''' </summary>
Public Class SiteManager
    Private Const cornerR As Integer = 4
    Private Const cornerD As Integer = 8
    ''' <summary>
    ''' Key of the profile last loaded by FillSiteDetails. UpdateRecord uses it to pick the row to
    ''' overwrite, so a profile must be loaded before saving an edit.
    ''' </summary>
    Dim Slno As Integer
    ''' <summary>
    ''' Site name captured when Edit is pressed. Saving compares against it so the duplicate check
    ''' runs only when the name was changed.
    ''' </summary>
    Public OldSiteName As String
    ''' <summary>
    ''' Set to True by any tree selection. The Connect button refuses to proceed while it is False.
    ''' </summary>
    Public Sel As Boolean = False
    
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the tree first, then switches to "CANCEL" mode, whose button rules depend on how many
    ''' nodes were loaded.
    ''' </summary>
    Private Sub SiteManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        MAction = ""
        FillSiteName()
        If Me.trvSite.Nodes.Count > 0 Then

        End If
        MAction = "CANCEL"
        ButtonEnabledOnAction()
    End Sub

    ''' <summary>
    ''' Lists only rows with Status 'Y', so soft-deleted profiles disappear from the tree. The data
    ''' adapter opens and closes cn on its own when it is closed.
    ''' </summary>
    Private Sub FillSiteName()
        Dim cmd As New SQLiteCommand
        cmd.Connection = cn
        cmd.CommandType = CommandType.Text
        cmd.CommandText = "Select Sitename From SiteMgr where Status='Y'"
        Dim sda As New SQLiteDataAdapter
        sda.SelectCommand = cmd
        Dim dsSiteName As New DataSet
        sda.Fill(dsSiteName)
        ' Clearing before the loop makes repeated calls after insert, update or delete rebuild the
        ' list instead of appending duplicates.
        Me.trvSite.Nodes.Clear()
        For i As Integer = 0 To dsSiteName.Tables(0).Rows.Count - 1
            Me.trvSite.Nodes.Add(dsSiteName.Tables(0).Rows(i).Item(0).ToString)

        Next

    End Sub

    ''' <summary>
    ''' Loads one active profile by name into the detail fields. Columns are read by position,
    ''' following the same order AddNewRecord inserts: 0 key, 1 name, 2 host, 3 user, 4 password, 6
    ''' login method, 8 port, 11 remote folder, 12 local folder.
    ''' </summary>
    Private Sub FillSiteDetails(ByVal SiteName As String)
        Dim cmd As New SQLiteCommand
        cmd.Connection = cn
        cmd.CommandType = CommandType.Text
        cmd.CommandText = "Select * From SiteMgr where Status='Y' and SiteName=@SiteName"
        cmd.Parameters.AddWithValue("@SiteName", SiteName)
        Dim sda As New SQLiteDataAdapter
        sda.SelectCommand = cmd
        Dim ds As New DataSet
        sda.Fill(ds)
        ' No active row with that name leaves the fields as the caller cleared them and Slno
        ' unchanged.
        If ds.Tables(0).Rows.Count = 0 Then Exit Sub
        ' Val tolerates non-numeric text, giving 0, so CInt never throws here. For example, "7"
        ' becomes 7.
        Slno = CInt(Val(ds.Tables(0).Rows(0).Item(0).ToString))
        Me.txtSite.Text = ds.Tables(0).Rows(0).Item(1).ToString
        Me.txtIP.Text = ds.Tables(0).Rows(0).Item(2).ToString
        Me.txtUserName.Text = ds.Tables(0).Rows(0).Item(3).ToString
        Me.txtPassword.Text = ds.Tables(0).Rows(0).Item(4).ToString
        ' Any login code other than "AN", including an empty one, is shown as a normal login.
        If ds.Tables(0).Rows(0).Item(6).ToString = "AN" Then
            Me.radAnonumous.Checked = True
        Else
            Me.radNormal.Checked = True

        End If
        Me.txtPort.Text = ds.Tables(0).Rows(0).Item(8).ToString
        Me.txtRDir.Text = ds.Tables(0).Rows(0).Item(11).ToString
        Me.txtLDir.Text = ds.Tables(0).Rows(0).Item(12).ToString
    End Sub

    ''' <summary>
    ''' Clears the fields, with port reset to "21", and locks every button except Save, so a new
    ''' profile can be typed in.
    ''' </summary>
    Private Sub btnNwHost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNwHost.Click
        MAction = "ADD"
        ConTrolClear()
        ButtonEnabledOnAction()
        Me.txtSite.Focus()
    End Sub

    ''' <summary>
    ''' ADD and EDIT share one layout in which only Save is active. Cancel and Delete stay usable in
    ''' every mode because they are never touched here.
    ''' </summary>
    Private Sub ButtonEnabledOnAction()
        If MAction = "ADD" Then
            Me.btnSave.Enabled = True
            Me.btnDelete.Enabled = False
            Me.btnEdit.Enabled = False
            Me.btnConnection.Enabled = False
            Me.btnNwHost.Enabled = False
        ElseIf MAction = "EDIT" Then
            Me.btnSave.Enabled = True
            Me.btnDelete.Enabled = False
            Me.btnEdit.Enabled = False
            Me.btnConnection.Enabled = False
            Me.btnNwHost.Enabled = False
        ElseIf MAction = "CANCEL" Then
            ' With no saved profiles there is nothing to edit, delete or connect to, so only New
            ' stays enabled.
            If Me.trvSite.Nodes.Count = 0 Then
                Me.btnSave.Enabled = False
                Me.btnDelete.Enabled = False
                Me.btnEdit.Enabled = False
                Me.btnConnection.Enabled = False
                Me.btnNwHost.Enabled = True
            Else
                Me.btnSave.Enabled = False
                Me.btnDelete.Enabled = True
                Me.btnEdit.Enabled = True
                Me.btnConnection.Enabled = True
                Me.btnNwHost.Enabled = True
            End If
        ElseIf MAction = "SAVE" Then
            ' After a successful insert or update the fields are cleared, yet Edit, Delete and
            ' Connect are re-enabled. Edit, Delete and Connect still check for an empty site name
            ' themselves.
            Me.btnSave.Enabled = False
            Me.btnDelete.Enabled = True
            Me.btnEdit.Enabled = True
            Me.btnConnection.Enabled = True
            Me.btnNwHost.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Leaves add or edit mode without writing anything and re-applies the button rules to the
    ''' current tree.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        MAction = "CANCEL"
        ConTrolClear()
        ButtonEnabledOnAction()
    End Sub

    ''' <summary>
    ''' Edit needs a loaded profile, which is detected by a non-empty site name. Switching to EDIT
    ''' also stops tree clicks from overwriting the fields while they are being changed.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If Me.txtSite.Text = "" Then
            MessageBox.Show("Please Select A Site To Edit", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        OldSiteName = Me.txtSite.Text
        MAction = "EDIT"
        ButtonEnabledOnAction()
        Me.txtSite.Focus()
    End Sub

    ''' <summary>
    ''' Resets every detail field. The port goes back to "21" and the login method back to Normal.
    ''' </summary>
    Private Sub ConTrolClear()
        Me.txtSite.Text = ""
        Me.txtIP.Text = ""
        Me.txtUserName.Text = ""
        Me.txtPassword.Text = ""
        Me.radNormal.Checked = True
        Me.txtPort.Text = "21"
        Me.txtRDir.Text = ""
        Me.txtLDir.Text = ""
    End Sub

    ''' <summary>
    ''' Clicking a node loads it even when it is already selected, a case AfterSelect does not
    ''' raise. In ADD or EDIT mode the click is ignored so typed values are not lost.
    ''' </summary>
    Private Sub trvSite_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trvSite.NodeMouseClick
        If MAction = "ADD" Or MAction = "EDIT" Then
            Exit Sub
        End If
        ConTrolClear()
        FillSiteDetails(e.Node.Text)

    End Sub

    ''' <summary>
    ''' Delete is soft: the row stays and its Status becomes 'N'. All reads filter on Status 'Y',
    ''' and CheckExitingSite counts only active rows, so a deleted name can be added again.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Me.txtSite.Text = "" Then
            MessageBox.Show("Please Select A Site To Delete", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            Dim cmd As New SQLiteCommand
            cmd.CommandType = CommandType.Text
            cmd.Connection = cn
            cmd.CommandText = "Update SiteMgr set Status='N' where siteName=@siteName and Status='Y'"
            cmd.Parameters.AddWithValue("@siteName", txtSite.Text)
            ' Opened only when closed, and Finally closes it even if the update throws.
            If cn.State = ConnectionState.Closed Then cn.Open()
            cmd.ExecuteNonQuery()
            MessageBox.Show("Successfully Deleted", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            FillSiteName()
            MAction = "CANCEL"
            ConTrolClear()
            ButtonEnabledOnAction()
        Catch ex As Exception
            MessageBox.Show("Sorry !Error Occured!Please Try Again", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Checks the fields, turns the radio buttons into a login code, then inserts or updates
    ''' depending on MAction. In any other mode nothing is written, but the main form's site list is
    ''' still refreshed.
    ''' </summary>
    Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Me.txtSite.Text = "" Then
            MessageBox.Show("Please Enter Site Name", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Me.txtIP.Text = "" Then
            MessageBox.Show("Please Enter Host", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' An anonymous login may leave the user name empty; it is then filled with "Anonymous"
        ' before saving. A normal login with no user name or password stops the save. An empty
        ' port becomes "21", whichever login is chosen.
        If Me.txtUserName.Text = "" Then
            If Me.radAnonumous.Checked = False Then
                MessageBox.Show("Please Enter User Name", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                Me.txtUserName.Text = "Anonymous"
            End If
        ElseIf Me.txtPassword.Text = "" Then
            If Me.radAnonumous.Checked = False Then
                MessageBox.Show("Please Enter Password", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        If Me.txtPort.Text = "" Then
            Me.txtPort.Text = "21"

        End If
        ' Stored codes are "AN" for anonymous and "NO" for normal; FillSiteDetails reads "AN"
        ' back.
        Dim LoginType As String = ""
        If Me.radAnonumous.Checked = True Then
            LoginType = "AN"
        ElseIf Me.radNormal.Checked = True Then
            LoginType = "NO"
        End If
        ' A new profile gets the next key after the largest key in the table. Deleted rows are
        ' included in that maximum, so their keys are never reused.
        If MAction = "ADD" Then
            Dim boolval As Boolean = False
            boolval = CheckExitingSite(Me.txtSite.Text)
            If boolval = True Then
                MessageBox.Show("Sorry !This Site Name Already Exists", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim MaxID As Integer
            Try
                Dim cmd As New SQLiteCommand
                cmd.CommandType = CommandType.Text
                cmd.Connection = GloBals.cn
                cmd.CommandText = "select max(slno) from  Sitemgr "
                If GloBals.cn.State = ConnectionState.Closed Then GloBals.cn.Open()
                Dim Val As Object = cmd.ExecuteScalar
                ' MAX over an empty table returns NULL, which arrives as DBNull, so the first
                ' profile gets key 1. If the largest key is 7, the new one is 8.
                If Val Is DBNull.Value Then
                    MaxID = 1
                Else
                    If Val Is Nothing Then
                        MaxID = 1
                    Else
                        MaxID = CInt(Val) + 1
                    End If
                End If

            Catch ex As Exception
                MessageBox.Show("Sorry !Error Occured!Please Try Again", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Finally
                If GloBals.cn.State = ConnectionState.Open Then GloBals.cn.Close()
            End Try

            ' Protocol is fixed to "FTP", timeout to 120, retry to 5, and comments and rules to
            ' empty strings. Val of the port text gives 0 for non-numeric input.
            Call AddNewRecord(MaxID, Me.txtSite.Text, Me.txtIP.Text, Me.txtUserName.Text, Me.txtPassword.Text, "", LoginType, "FTP", CInt(Val(Me.txtPort.Text)), 120, 5, Me.txtRDir.Text, Me.txtLDir.Text, "", "Y")
        ElseIf MAction = "EDIT" Then
            ' Keeping the same name skips the duplicate check. Without this, the profile's own row
            ' would count as an existing site and the save would be refused.
            If OldSiteName <> Me.txtSite.Text Then
                Dim boolval As Boolean = False
                boolval = CheckExitingSite(Me.txtSite.Text)
                If boolval = True Then
                    MessageBox.Show("Sorry !This Site Name Already Exists", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
            ' The row to change is chosen by Slno from the last FillSiteDetails call, not by name,
            ' which lets a rename succeed.
            Call UpdateRecord(Slno, Me.txtSite.Text, Me.txtIP.Text, Me.txtUserName.Text, Me.txtPassword.Text, "", LoginType, "FTP", CInt(Val(Me.txtPort.Text)), 120, 5, Me.txtRDir.Text, Me.txtLDir.Text, "", "Y")
        End If
        ' Runs after either branch, including when the insert or update has shown an error, since
        ' those methods catch their own exceptions.
        GloBals.MainForm.FillQuickConnectSite()
    End Sub

    ''' <summary>
    ''' Returns True when an active profile already has this name, matched exactly as typed.
    ''' </summary>
    Private Function CheckExitingSite(ByVal sname As String) As Boolean
        Try
            Dim cmd As New SQLiteCommand
            cmd.CommandType = CommandType.Text
            cmd.Connection = GloBals.cn
            cmd.CommandText = "select count(slno) from  Sitemgr where SiteName=@SiteName and Status='Y'"
            cmd.Parameters.AddWithValue("@SiteName", sname)
            If GloBals.cn.State = ConnectionState.Closed Then GloBals.cn.Open()
            Dim val As Integer = CInt(cmd.ExecuteScalar)
            If val = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show("Sorry !Error Occured!Please Try Again", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A failed query counts as a duplicate, so the caller aborts the save instead of
            ' risking a second row with the same name.
            Return True
        Finally
            If GloBals.cn.State = ConnectionState.Open Then GloBals.cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' The parameters follow the table's column order, because the INSERT lists no column names. On
    ''' success it refreshes the tree and moves to "SAVE" mode. On failure the mode stays "ADD", so
    ''' the user can correct the entries and save again.
    ''' </summary>
    Private Sub AddNewRecord(ByVal Slno As Integer, ByVal SiteName As String, ByVal host As String, ByVal UserName As String, ByVal Password As String, ByVal Comments As String, ByVal LoginMethod As String, ByVal ProtocolType As String, ByVal port As Integer, ByVal timeout As Integer, ByVal retry As Integer, ByVal rdir As String, ByVal ldir As String, ByVal rules As String, ByVal status As String)
        Try
            Dim cmd As New SQLiteCommand
            cmd.CommandType = CommandType.Text
            cmd.Connection = cn
            ' Numeric values are joined into the SQL text as integers, while every text value goes
            ' through a parameter.
            cmd.CommandText = "Insert into Sitemgr values(" & Slno & ",@SiteName,@host,@UserName,@Password,@Comments,@LoginMethod,@ProtocolType," & port & "," & timeout & "," & retry & ",@rdir,@ldir,@rules,@status)"
            cmd.Parameters.AddWithValue("@SiteName", SiteName)
            cmd.Parameters.AddWithValue("@host", host)
            cmd.Parameters.AddWithValue("@UserName", UserName)
            cmd.Parameters.AddWithValue("@Password", Password)
            cmd.Parameters.AddWithValue("@Comments", Comments)
            cmd.Parameters.AddWithValue("@LoginMethod", LoginMethod)
            cmd.Parameters.AddWithValue("@ProtocolType", ProtocolType)
            cmd.Parameters.AddWithValue("@rdir", rdir)
            cmd.Parameters.AddWithValue("@ldir", ldir)
            cmd.Parameters.AddWithValue("@rules", rules)
            cmd.Parameters.AddWithValue("@status", status)
            If cn.State = ConnectionState.Closed Then cn.Open()
            cmd.ExecuteNonQuery()
            MessageBox.Show("Successfully Inserted", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            FillSiteName()
            ' Must be set before ButtonEnabledOnAction, which reads it to choose the button
            ' layout.
            MAction = "SAVE"
            ConTrolClear()
            ButtonEnabledOnAction()
        Catch ex As Exception
            MessageBox.Show("Sorry !Error Occured!Please Try Again", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The WHERE clause uses the form field Slno; the Sno argument does not appear in the
    ''' statement. From btnSave both hold the same value.
    ''' </summary>
    Private Sub UpdateRecord(ByVal Sno As Integer, ByVal SiteName As String, ByVal host As String, ByVal UserName As String, ByVal Pass As String, ByVal Comments As String, ByVal LoginMethod As String, ByVal ProtocolType As String, ByVal port As Integer, ByVal timeout As Integer, ByVal retry As Integer, ByVal rdir As String, ByVal ldir As String, ByVal rules As String, ByVal status As String)
        Try
            Dim cmd As New SQLiteCommand
            cmd.CommandType = CommandType.Text
            cmd.Connection = cn
            ' Writes every column except the key, and sets status back to the passed "Y".
            cmd.CommandText = "update Sitemgr set sitename=@sitename,host=@host,username=@username,ftpPassword=@ftpPassword,comments=@comments ,LoginMethod=@LoginMethod,ProtocolType=@ProtocolType,port=" & port & ",timeout=" & timeout & ",retry=" & retry & ",remdir=@remdir,localdir=@localdir,rules=@rules,status=@status where slno=" & Slno & ""
            cmd.Parameters.AddWithValue("@sitename", SiteName)
            cmd.Parameters.AddWithValue("@host", host)
            cmd.Parameters.AddWithValue("@username", UserName)
            cmd.Parameters.AddWithValue("@ftpPassword", Pass)
            cmd.Parameters.AddWithValue("@comments", Comments)
            cmd.Parameters.AddWithValue("@LoginMethod", LoginMethod)
            cmd.Parameters.AddWithValue("@ProtocolType", ProtocolType)
            cmd.Parameters.AddWithValue("@remdir", rdir)
            cmd.Parameters.AddWithValue("@localdir", ldir)
            cmd.Parameters.AddWithValue("@rules", rules)
            cmd.Parameters.AddWithValue("@status", status)
            If cn.State = ConnectionState.Closed Then cn.Open()
            cmd.ExecuteNonQuery()
            MessageBox.Show("Successfully Updated", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
            FillSiteName()
            MAction = "SAVE"
            ConTrolClear()
            ButtonEnabledOnAction()
        Catch ex As Exception
            MessageBox.Show("Sorry !Error Occured!Please Try Again" & ex.Message, "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The local folder field changes only when the dialog is confirmed; cancelling keeps the typed
    ''' path.
    ''' </summary>
    Private Sub BtnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBrowse.Click
        Dim rtn As DialogResult = FBD1.ShowDialog
        If rtn = Windows.Forms.DialogResult.OK Then
            Me.txtLDir.Text = FBD1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Also raised for keyboard navigation, so arrow keys load profiles just as clicks do.
    ''' </summary>
    Private Sub trvSite_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvSite.AfterSelect
        ' Set before the mode check, so selecting a node during add or edit still counts as a
        ' selection for Connect.
        Sel = True
        If MAction = "ADD" Or MAction = "EDIT" Then
            Exit Sub
        End If
        ConTrolClear()
        FillSiteDetails(e.Node.Text)
    End Sub

    ''' <summary>
    ''' Hands the chosen profile to the main window through its site-name box, then closes this
    ''' form. Connect is refused until some node has been selected, and while the fields are
    ''' cleared.
    ''' </summary>
    Private Sub btnConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnection.Click
        If Sel = False Or Me.txtSite.Text = "" Then
            MessageBox.Show("Plase Select A Site to Connect", "Prominent Pro FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' Passes only the site name from the detail field. Other settings stay here, and any
            ' unsaved edits in the fields are not passed on.
            GloBals.MainForm.CmbSiteName.Text = Me.txtSite.Text
            MAction = "Connect"
            Me.Close()
        End If
    End Sub

End Class
