<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SiteManager
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SiteManager))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnConnection = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnNwHost = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpDetails = New System.Windows.Forms.GroupBox
        Me.radAnonumous = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.radNormal = New System.Windows.Forms.RadioButton
        Me.txtPort = New UIComponents.XPTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtLDir = New UIComponents.XPTextBox
        Me.lblLocalDirectory = New System.Windows.Forms.Label
        Me.txtRDir = New UIComponents.XPTextBox
        Me.lblHost = New System.Windows.Forms.Label
        Me.lblRemDirectory = New System.Windows.Forms.Label
        Me.BtnBrowse = New System.Windows.Forms.Button
        Me.lblSite = New System.Windows.Forms.Label
        Me.txtPassword = New UIComponents.XPTextBox
        Me.txtSite = New UIComponents.XPTextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtIP = New UIComponents.XPTextBox
        Me.txtUserName = New UIComponents.XPTextBox
        Me.lblUsername = New System.Windows.Forms.Label
        Me.grpTree = New System.Windows.Forms.GroupBox
        Me.trvSite = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.FBD1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.grpDetails.SuspendLayout()
        Me.grpTree.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.grpDetails)
        Me.Panel1.Controls.Add(Me.grpTree)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(675, 383)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnConnection)
        Me.Panel2.Controls.Add(Me.btnDelete)
        Me.Panel2.Controls.Add(Me.btnEdit)
        Me.Panel2.Controls.Add(Me.btnNwHost)
        Me.Panel2.Controls.Add(Me.btnSave)
        Me.Panel2.Controls.Add(Me.btnExit)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 347)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(675, 36)
        Me.Panel2.TabIndex = 3
        '
        'btnConnection
        '
        Me.btnConnection.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConnection.Location = New System.Drawing.Point(373, 4)
        Me.btnConnection.Name = "btnConnection"
        Me.btnConnection.Size = New System.Drawing.Size(85, 23)
        Me.btnConnection.TabIndex = 58
        Me.btnConnection.Text = "Connect"
        Me.btnConnection.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(213, 4)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(73, 23)
        Me.btnDelete.TabIndex = 52
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.Location = New System.Drawing.Point(287, 4)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(85, 23)
        Me.btnEdit.TabIndex = 57
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnNwHost
        '
        Me.btnNwHost.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNwHost.Location = New System.Drawing.Point(41, 4)
        Me.btnNwHost.Name = "btnNwHost"
        Me.btnNwHost.Size = New System.Drawing.Size(85, 23)
        Me.btnNwHost.TabIndex = 10
        Me.btnNwHost.Text = "New "
        Me.btnNwHost.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(127, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 23)
        Me.btnSave.TabIndex = 56
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(459, 4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(87, 23)
        Me.btnExit.TabIndex = 54
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(547, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 23)
        Me.btnCancel.TabIndex = 55
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'grpDetails
        '
        Me.grpDetails.Controls.Add(Me.radAnonumous)
        Me.grpDetails.Controls.Add(Me.Label2)
        Me.grpDetails.Controls.Add(Me.radNormal)
        Me.grpDetails.Controls.Add(Me.txtPort)
        Me.grpDetails.Controls.Add(Me.Label1)
        Me.grpDetails.Controls.Add(Me.txtLDir)
        Me.grpDetails.Controls.Add(Me.lblLocalDirectory)
        Me.grpDetails.Controls.Add(Me.txtRDir)
        Me.grpDetails.Controls.Add(Me.lblHost)
        Me.grpDetails.Controls.Add(Me.lblRemDirectory)
        Me.grpDetails.Controls.Add(Me.BtnBrowse)
        Me.grpDetails.Controls.Add(Me.lblSite)
        Me.grpDetails.Controls.Add(Me.txtPassword)
        Me.grpDetails.Controls.Add(Me.txtSite)
        Me.grpDetails.Controls.Add(Me.lblPassword)
        Me.grpDetails.Controls.Add(Me.txtIP)
        Me.grpDetails.Controls.Add(Me.txtUserName)
        Me.grpDetails.Controls.Add(Me.lblUsername)
        Me.grpDetails.Location = New System.Drawing.Point(218, 0)
        Me.grpDetails.Name = "grpDetails"
        Me.grpDetails.Size = New System.Drawing.Size(442, 341)
        Me.grpDetails.TabIndex = 2
        Me.grpDetails.TabStop = False
        '
        'radAnonumous
        '
        Me.radAnonumous.AutoSize = True
        Me.radAnonumous.Location = New System.Drawing.Point(303, 297)
        Me.radAnonumous.Name = "radAnonumous"
        Me.radAnonumous.Size = New System.Drawing.Size(89, 17)
        Me.radAnonumous.TabIndex = 1
        Me.radAnonumous.Text = "Anonymous"
        Me.radAnonumous.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(12, 297)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Login method"
        '
        'radNormal
        '
        Me.radNormal.AutoSize = True
        Me.radNormal.Checked = True
        Me.radNormal.Location = New System.Drawing.Point(102, 297)
        Me.radNormal.Name = "radNormal"
        Me.radNormal.Size = New System.Drawing.Size(64, 17)
        Me.radNormal.TabIndex = 0
        Me.radNormal.TabStop = True
        Me.radNormal.Text = "Normal"
        Me.radNormal.UseVisualStyleBackColor = True
        '
        'txtPort
        '
        Me.txtPort.BackColor = System.Drawing.SystemColors.Window
        Me.txtPort.BorderColor = System.Drawing.Color.Black
        Me.txtPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPort.Location = New System.Drawing.Point(102, 151)
        Me.txtPort.Multiline = False
        Me.txtPort.Name = "txtPort"
        Me.txtPort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPort.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPort.Size = New System.Drawing.Size(290, 23)
        Me.txtPort.TabIndex = 26
        Me.txtPort.UnderlineColor = System.Drawing.Color.Orange
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 159)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Port"
        '
        'txtLDir
        '
        Me.txtLDir.BackColor = System.Drawing.SystemColors.Window
        Me.txtLDir.BorderColor = System.Drawing.Color.Black
        Me.txtLDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLDir.Location = New System.Drawing.Point(102, 261)
        Me.txtLDir.Multiline = False
        Me.txtLDir.Name = "txtLDir"
        Me.txtLDir.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtLDir.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtLDir.Size = New System.Drawing.Size(290, 23)
        Me.txtLDir.TabIndex = 19
        Me.txtLDir.UnderlineColor = System.Drawing.Color.Orange
        '
        'lblLocalDirectory
        '
        Me.lblLocalDirectory.AutoSize = True
        Me.lblLocalDirectory.BackColor = System.Drawing.Color.Transparent
        Me.lblLocalDirectory.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocalDirectory.ForeColor = System.Drawing.Color.Black
        Me.lblLocalDirectory.Location = New System.Drawing.Point(12, 237)
        Me.lblLocalDirectory.Name = "lblLocalDirectory"
        Me.lblLocalDirectory.Size = New System.Drawing.Size(286, 13)
        Me.lblLocalDirectory.TabIndex = 18
        Me.lblLocalDirectory.Text = "When Client Connect,Switch to This Local Folder "
        '
        'txtRDir
        '
        Me.txtRDir.BackColor = System.Drawing.SystemColors.Window
        Me.txtRDir.BorderColor = System.Drawing.Color.Black
        Me.txtRDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRDir.Location = New System.Drawing.Point(102, 207)
        Me.txtRDir.Multiline = False
        Me.txtRDir.Name = "txtRDir"
        Me.txtRDir.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRDir.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtRDir.Size = New System.Drawing.Size(290, 23)
        Me.txtRDir.TabIndex = 17
        Me.txtRDir.UnderlineColor = System.Drawing.Color.Orange
        '
        'lblHost
        '
        Me.lblHost.AutoSize = True
        Me.lblHost.BackColor = System.Drawing.Color.Transparent
        Me.lblHost.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHost.ForeColor = System.Drawing.Color.Black
        Me.lblHost.Location = New System.Drawing.Point(12, 57)
        Me.lblHost.Name = "lblHost"
        Me.lblHost.Size = New System.Drawing.Size(76, 13)
        Me.lblHost.TabIndex = 16
        Me.lblHost.Text = "Host/IP/URL"
        '
        'lblRemDirectory
        '
        Me.lblRemDirectory.AutoSize = True
        Me.lblRemDirectory.BackColor = System.Drawing.Color.Transparent
        Me.lblRemDirectory.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemDirectory.ForeColor = System.Drawing.Color.Black
        Me.lblRemDirectory.Location = New System.Drawing.Point(12, 184)
        Me.lblRemDirectory.Name = "lblRemDirectory"
        Me.lblRemDirectory.Size = New System.Drawing.Size(298, 13)
        Me.lblRemDirectory.TabIndex = 16
        Me.lblRemDirectory.Text = "When Client Connect,Switch to This remote Folder "
        '
        'BtnBrowse
        '
        Me.BtnBrowse.BackgroundImage = My.Resources.Resources.Open
        Me.BtnBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnBrowse.FlatAppearance.BorderSize = 0
        Me.BtnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnBrowse.Location = New System.Drawing.Point(408, 260)
        Me.BtnBrowse.Name = "BtnBrowse"
        Me.BtnBrowse.Size = New System.Drawing.Size(28, 23)
        Me.BtnBrowse.TabIndex = 20
        Me.BtnBrowse.UseVisualStyleBackColor = True
        '
        'lblSite
        '
        Me.lblSite.AutoSize = True
        Me.lblSite.BackColor = System.Drawing.Color.Transparent
        Me.lblSite.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSite.ForeColor = System.Drawing.Color.Black
        Me.lblSite.Location = New System.Drawing.Point(12, 23)
        Me.lblSite.Name = "lblSite"
        Me.lblSite.Size = New System.Drawing.Size(66, 13)
        Me.lblSite.TabIndex = 14
        Me.lblSite.Text = "Site Name"
        '
        'txtPassword
        '
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.BorderColor = System.Drawing.Color.Black
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassword.Location = New System.Drawing.Point(102, 118)
        Me.txtPassword.Multiline = False
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPassword.Size = New System.Drawing.Size(290, 23)
        Me.txtPassword.TabIndex = 21
        Me.txtPassword.UnderlineColor = System.Drawing.Color.Orange
        '
        'txtSite
        '
        Me.txtSite.BackColor = System.Drawing.SystemColors.Window
        Me.txtSite.BorderColor = System.Drawing.Color.Black
        Me.txtSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSite.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSite.Location = New System.Drawing.Point(102, 19)
        Me.txtSite.Multiline = False
        Me.txtSite.Name = "txtSite"
        Me.txtSite.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSite.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSite.Size = New System.Drawing.Size(290, 23)
        Me.txtSite.TabIndex = 15
        Me.txtSite.UnderlineColor = System.Drawing.Color.Orange
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblPassword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.ForeColor = System.Drawing.Color.Black
        Me.lblPassword.Location = New System.Drawing.Point(12, 125)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(61, 13)
        Me.lblPassword.TabIndex = 20
        Me.lblPassword.Text = "Password"
        '
        'txtIP
        '
        Me.txtIP.BackColor = System.Drawing.SystemColors.Window
        Me.txtIP.BorderColor = System.Drawing.Color.Black
        Me.txtIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIP.Location = New System.Drawing.Point(102, 52)
        Me.txtIP.Multiline = False
        Me.txtIP.Name = "txtIP"
        Me.txtIP.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtIP.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtIP.Size = New System.Drawing.Size(290, 23)
        Me.txtIP.TabIndex = 17
        Me.txtIP.UnderlineColor = System.Drawing.Color.Orange
        '
        'txtUserName
        '
        Me.txtUserName.BackColor = System.Drawing.SystemColors.Window
        Me.txtUserName.BorderColor = System.Drawing.Color.Black
        Me.txtUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUserName.Location = New System.Drawing.Point(102, 85)
        Me.txtUserName.Multiline = False
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtUserName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtUserName.Size = New System.Drawing.Size(290, 23)
        Me.txtUserName.TabIndex = 19
        Me.txtUserName.UnderlineColor = System.Drawing.Color.Orange
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.BackColor = System.Drawing.Color.Transparent
        Me.lblUsername.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.ForeColor = System.Drawing.Color.Black
        Me.lblUsername.Location = New System.Drawing.Point(12, 91)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(70, 13)
        Me.lblUsername.TabIndex = 18
        Me.lblUsername.Text = "User Name"
        '
        'grpTree
        '
        Me.grpTree.Controls.Add(Me.trvSite)
        Me.grpTree.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTree.Location = New System.Drawing.Point(0, 0)
        Me.grpTree.Name = "grpTree"
        Me.grpTree.Size = New System.Drawing.Size(218, 341)
        Me.grpTree.TabIndex = 1
        Me.grpTree.TabStop = False
        '
        'trvSite
        '
        Me.trvSite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvSite.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trvSite.ImageIndex = 0
        Me.trvSite.ImageList = Me.ImageList1
        Me.trvSite.Location = New System.Drawing.Point(3, 17)
        Me.trvSite.Name = "trvSite"
        Me.trvSite.SelectedImageIndex = 0
        Me.trvSite.ShowLines = False
        Me.trvSite.ShowPlusMinus = False
        Me.trvSite.ShowRootLines = False
        Me.trvSite.Size = New System.Drawing.Size(212, 321)
        Me.trvSite.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "person.PNG")
        '
        'SiteManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(675, 383)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SiteManager"
        Me.ShowInTaskbar = False
        Me.Text = "Site Manager"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.grpDetails.ResumeLayout(False)
        Me.grpDetails.PerformLayout()
        Me.grpTree.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpDetails As System.Windows.Forms.GroupBox
    Friend WithEvents grpTree As System.Windows.Forms.GroupBox
    Friend WithEvents trvSite As System.Windows.Forms.TreeView
    Private WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnNwHost As System.Windows.Forms.Button
    Friend WithEvents txtPassword As UIComponents.XPTextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtUserName As UIComponents.XPTextBox
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents txtIP As UIComponents.XPTextBox
    Friend WithEvents lblHost As System.Windows.Forms.Label
    Friend WithEvents txtSite As UIComponents.XPTextBox
    Friend WithEvents lblSite As System.Windows.Forms.Label
    Friend WithEvents radAnonumous As System.Windows.Forms.RadioButton
    Friend WithEvents radNormal As System.Windows.Forms.RadioButton
    Private WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnConnection As System.Windows.Forms.Button
    Friend WithEvents FBD1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BtnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtLDir As UIComponents.XPTextBox
    Friend WithEvents lblLocalDirectory As System.Windows.Forms.Label
    Friend WithEvents txtRDir As UIComponents.XPTextBox
    Friend WithEvents lblRemDirectory As System.Windows.Forms.Label
    Friend WithEvents txtPort As UIComponents.XPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
