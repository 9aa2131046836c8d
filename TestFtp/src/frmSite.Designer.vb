<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSite
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
    'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
    'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSite))
        Me.grpAction = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnConnection = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.grpDetails = New System.Windows.Forms.GroupBox
        Me.TabDes = New System.Windows.Forms.TabControl
        Me.TabPageGen = New System.Windows.Forms.TabPage
        Me.GrpLoginMethod = New System.Windows.Forms.GroupBox
        Me.radAnonumous = New System.Windows.Forms.RadioButton
        Me.radNormal = New System.Windows.Forms.RadioButton
        Me.txtComments = New UIComponents.XPTextBox
        Me.lblComments = New System.Windows.Forms.Label
        Me.txtPassword = New UIComponents.XPTextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtUserName = New UIComponents.XPTextBox
        Me.lblUsername = New System.Windows.Forms.Label
        Me.txtIP = New UIComponents.XPTextBox
        Me.lblHost = New System.Windows.Forms.Label
        Me.txtSite = New UIComponents.XPTextBox
        Me.lblSite = New System.Windows.Forms.Label
        Me.TabPageOpt = New System.Windows.Forms.TabPage
        Me.txtProtoCol = New UIComponents.XPTextBox
        Me.lblProtocol = New System.Windows.Forms.Label
        Me.txtRetry = New UIComponents.XPTextBox
        Me.lblRetyr = New System.Windows.Forms.Label
        Me.txtTimeout = New UIComponents.XPTextBox
        Me.lblTimeout = New System.Windows.Forms.Label
        Me.txtPort = New UIComponents.XPTextBox
        Me.lblport = New System.Windows.Forms.Label
        Me.TabPageAction = New System.Windows.Forms.TabPage
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.cmbRule = New System.Windows.Forms.ComboBox
        Me.lblRules = New System.Windows.Forms.Label
        Me.txtLDir = New UIComponents.XPTextBox
        Me.lblLocalDirectory = New System.Windows.Forms.Label
        Me.txtRDir = New UIComponents.XPTextBox
        Me.lblRemDirectory = New System.Windows.Forms.Label
        Me.FBD1 = New System.Windows.Forms.FolderBrowserDialog
        Me.grpAction.SuspendLayout()
        Me.grpDetails.SuspendLayout()
        Me.TabDes.SuspendLayout()
        Me.TabPageGen.SuspendLayout()
        Me.GrpLoginMethod.SuspendLayout()
        Me.TabPageOpt.SuspendLayout()
        Me.TabPageAction.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAction
        '
        Me.grpAction.Controls.Add(Me.Button1)
        Me.grpAction.Controls.Add(Me.btnConnection)
        Me.grpAction.Controls.Add(Me.btnCancel)
        Me.grpAction.Controls.Add(Me.btnExit)
        Me.grpAction.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpAction.Location = New System.Drawing.Point(0, 323)
        Me.grpAction.Name = "grpAction"
        Me.grpAction.Size = New System.Drawing.Size(440, 59)
        Me.grpAction.TabIndex = 1
        Me.grpAction.TabStop = False
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(167, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(101, 23)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Ok"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnConnection
        '
        Me.btnConnection.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConnection.Location = New System.Drawing.Point(61, 19)
        Me.btnConnection.Name = "btnConnection"
        Me.btnConnection.Size = New System.Drawing.Size(99, 23)
        Me.btnConnection.TabIndex = 11
        Me.btnConnection.Text = "Connect"
        Me.btnConnection.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(642, 19)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(101, 23)
        Me.btnCancel.TabIndex = 55
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(279, 19)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(101, 23)
        Me.btnExit.TabIndex = 13
        Me.btnExit.Text = "Cancel"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'grpDetails
        '
        Me.grpDetails.Controls.Add(Me.TabDes)
        Me.grpDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpDetails.Location = New System.Drawing.Point(0, 0)
        Me.grpDetails.Name = "grpDetails"
        Me.grpDetails.Size = New System.Drawing.Size(440, 323)
        Me.grpDetails.TabIndex = 3
        Me.grpDetails.TabStop = False
        '
        'TabDes
        '
        Me.TabDes.Controls.Add(Me.TabPageGen)
        Me.TabDes.Controls.Add(Me.TabPageOpt)
        Me.TabDes.Controls.Add(Me.TabPageAction)
        Me.TabDes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabDes.Location = New System.Drawing.Point(3, 17)
        Me.TabDes.Name = "TabDes"
        Me.TabDes.SelectedIndex = 0
        Me.TabDes.Size = New System.Drawing.Size(434, 303)
        Me.TabDes.TabIndex = 0
        '
        'TabPageGen
        '
        Me.TabPageGen.BackColor = System.Drawing.Color.Transparent
        Me.TabPageGen.Controls.Add(Me.GrpLoginMethod)
        Me.TabPageGen.Controls.Add(Me.txtComments)
        Me.TabPageGen.Controls.Add(Me.lblComments)
        Me.TabPageGen.Controls.Add(Me.txtPassword)
        Me.TabPageGen.Controls.Add(Me.lblPassword)
        Me.TabPageGen.Controls.Add(Me.txtUserName)
        Me.TabPageGen.Controls.Add(Me.lblUsername)
        Me.TabPageGen.Controls.Add(Me.txtIP)
        Me.TabPageGen.Controls.Add(Me.lblHost)
        Me.TabPageGen.Controls.Add(Me.txtSite)
        Me.TabPageGen.Controls.Add(Me.lblSite)
        Me.TabPageGen.Location = New System.Drawing.Point(4, 22)
        Me.TabPageGen.Name = "TabPageGen"
        Me.TabPageGen.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageGen.Size = New System.Drawing.Size(426, 277)
        Me.TabPageGen.TabIndex = 0
        Me.TabPageGen.Text = "General"
        Me.TabPageGen.UseVisualStyleBackColor = True
        '
        'GrpLoginMethod
        '
        Me.GrpLoginMethod.Controls.Add(Me.radAnonumous)
        Me.GrpLoginMethod.Controls.Add(Me.radNormal)
        Me.GrpLoginMethod.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpLoginMethod.Location = New System.Drawing.Point(239, 132)
        Me.GrpLoginMethod.Name = "GrpLoginMethod"
        Me.GrpLoginMethod.Size = New System.Drawing.Size(134, 75)
        Me.GrpLoginMethod.TabIndex = 24
        Me.GrpLoginMethod.TabStop = False
        Me.GrpLoginMethod.Text = "Login Method"
        '
        'radAnonumous
        '
        Me.radAnonumous.AutoSize = True
        Me.radAnonumous.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radAnonumous.Location = New System.Drawing.Point(8, 42)
        Me.radAnonumous.Name = "radAnonumous"
        Me.radAnonumous.Size = New System.Drawing.Size(92, 17)
        Me.radAnonumous.TabIndex = 1
        Me.radAnonumous.Text = "Anonymous"
        Me.radAnonumous.UseVisualStyleBackColor = True
        '
        'radNormal
        '
        Me.radNormal.AutoSize = True
        Me.radNormal.Checked = True
        Me.radNormal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radNormal.Location = New System.Drawing.Point(8, 19)
        Me.radNormal.Name = "radNormal"
        Me.radNormal.Size = New System.Drawing.Size(66, 17)
        Me.radNormal.TabIndex = 0
        Me.radNormal.TabStop = True
        Me.radNormal.Text = "Normal"
        Me.radNormal.UseVisualStyleBackColor = True
        '
        'txtComments
        '
        Me.txtComments.BackColor = System.Drawing.SystemColors.Window
        Me.txtComments.BorderColor = System.Drawing.Color.Black
        Me.txtComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComments.Location = New System.Drawing.Point(10, 239)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtComments.Size = New System.Drawing.Size(360, 34)
        Me.txtComments.TabIndex = 5
        Me.txtComments.UnderlineColor = System.Drawing.Color.Orange
        '
        'lblComments
        '
        Me.lblComments.AutoSize = True
        Me.lblComments.BackColor = System.Drawing.Color.Transparent
        Me.lblComments.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComments.ForeColor = System.Drawing.Color.Black
        Me.lblComments.Location = New System.Drawing.Point(10, 221)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(69, 13)
        Me.lblComments.TabIndex = 22
        Me.lblComments.Text = "Comments"
        '
        'txtPassword
        '
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.BorderColor = System.Drawing.Color.Black
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassword.Location = New System.Drawing.Point(10, 185)
        Me.txtPassword.Multiline = False
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPassword.Size = New System.Drawing.Size(210, 23)
        Me.txtPassword.TabIndex = 4
        Me.txtPassword.UnderlineColor = System.Drawing.Color.Orange
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblPassword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.ForeColor = System.Drawing.Color.Black
        Me.lblPassword.Location = New System.Drawing.Point(10, 167)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(61, 13)
        Me.lblPassword.TabIndex = 20
        Me.lblPassword.Text = "Password"
        '
        'txtUserName
        '
        Me.txtUserName.BackColor = System.Drawing.SystemColors.Window
        Me.txtUserName.BorderColor = System.Drawing.Color.Black
        Me.txtUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUserName.Location = New System.Drawing.Point(10, 137)
        Me.txtUserName.Multiline = False
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtUserName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtUserName.Size = New System.Drawing.Size(210, 23)
        Me.txtUserName.TabIndex = 3
        Me.txtUserName.UnderlineColor = System.Drawing.Color.Orange
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.BackColor = System.Drawing.Color.Transparent
        Me.lblUsername.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.ForeColor = System.Drawing.Color.Black
        Me.lblUsername.Location = New System.Drawing.Point(10, 119)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(70, 13)
        Me.lblUsername.TabIndex = 18
        Me.lblUsername.Text = "User Name"
        '
        'txtIP
        '
        Me.txtIP.BackColor = System.Drawing.SystemColors.Window
        Me.txtIP.BorderColor = System.Drawing.Color.Black
        Me.txtIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIP.Location = New System.Drawing.Point(10, 87)
        Me.txtIP.Multiline = False
        Me.txtIP.Name = "txtIP"
        Me.txtIP.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtIP.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtIP.Size = New System.Drawing.Size(365, 23)
        Me.txtIP.TabIndex = 2
        Me.txtIP.UnderlineColor = System.Drawing.Color.Orange
        '
        'lblHost
        '
        Me.lblHost.AutoSize = True
        Me.lblHost.BackColor = System.Drawing.Color.Transparent
        Me.lblHost.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHost.ForeColor = System.Drawing.Color.Black
        Me.lblHost.Location = New System.Drawing.Point(10, 69)
        Me.lblHost.Name = "lblHost"
        Me.lblHost.Size = New System.Drawing.Size(76, 13)
        Me.lblHost.TabIndex = 16
        Me.lblHost.Text = "Host/IP/URL"
        '
        'txtSite
        '
        Me.txtSite.BackColor = System.Drawing.SystemColors.Window
        Me.txtSite.BorderColor = System.Drawing.Color.Black
        Me.txtSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSite.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSite.Location = New System.Drawing.Point(10, 37)
        Me.txtSite.Multiline = False
        Me.txtSite.Name = "txtSite"
        Me.txtSite.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSite.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSite.Size = New System.Drawing.Size(365, 23)
        Me.txtSite.TabIndex = 1
        Me.txtSite.UnderlineColor = System.Drawing.Color.Orange
        '
        'lblSite
        '
        Me.lblSite.AutoSize = True
        Me.lblSite.BackColor = System.Drawing.Color.Transparent
        Me.lblSite.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSite.ForeColor = System.Drawing.Color.Black
        Me.lblSite.Location = New System.Drawing.Point(10, 21)
        Me.lblSite.Name = "lblSite"
        Me.lblSite.Size = New System.Drawing.Size(66, 13)
        Me.lblSite.TabIndex = 14
        Me.lblSite.Text = "Site Name"
        '
        'TabPageOpt
        '
        Me.TabPageOpt.Controls.Add(Me.txtProtoCol)
        Me.TabPageOpt.Controls.Add(Me.lblProtocol)
        Me.TabPageOpt.Controls.Add(Me.txtRetry)
        Me.TabPageOpt.Controls.Add(Me.lblRetyr)
        Me.TabPageOpt.Controls.Add(Me.txtTimeout)
        Me.TabPageOpt.Controls.Add(Me.lblTimeout)
        Me.TabPageOpt.Controls.Add(Me.txtPort)
        Me.TabPageOpt.Controls.Add(Me.lblport)
        Me.TabPageOpt.Location = New System.Drawing.Point(4, 22)
        Me.TabPageOpt.Name = "TabPageOpt"
        Me.TabPageOpt.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageOpt.Size = New System.Drawing.Size(426, 277)
        Me.TabPageOpt.TabIndex = 1
        Me.TabPageOpt.Text = "Option"
        Me.TabPageOpt.UseVisualStyleBackColor = True
        '
        'txtProtoCol
        '
        Me.txtProtoCol.BackColor = System.Drawing.SystemColors.Window
        Me.txtProtoCol.BorderColor = System.Drawing.Color.Black
        Me.txtProtoCol.Enabled = False
        Me.txtProtoCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProtoCol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProtoCol.Location = New System.Drawing.Point(167, 47)
        Me.txtProtoCol.Multiline = False
        Me.txtProtoCol.Name = "txtProtoCol"
        Me.txtProtoCol.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtProtoCol.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtProtoCol.Size = New System.Drawing.Size(93, 23)
        Me.txtProtoCol.TabIndex = 5
        Me.txtProtoCol.Text = "FTP"
        Me.txtProtoCol.UnderlineColor = System.Drawing.Color.Orange
        '
        'lblProtocol
        '
        Me.lblProtocol.AutoSize = True
        Me.lblProtocol.BackColor = System.Drawing.Color.Transparent
        Me.lblProtocol.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProtocol.ForeColor = System.Drawing.Color.Black
        Me.lblProtocol.Location = New System.Drawing.Point(31, 47)
        Me.lblProtocol.Name = "lblProtocol"
        Me.lblProtocol.Size = New System.Drawing.Size(85, 13)
        Me.lblProtocol.TabIndex = 34
        Me.lblProtocol.Text = "Protocol Type"
        '
        'txtRetry
        '
        Me.txtRetry.BackColor = System.Drawing.SystemColors.Window
        Me.txtRetry.BorderColor = System.Drawing.Color.Black
        Me.txtRetry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRetry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRetry.Location = New System.Drawing.Point(167, 147)
        Me.txtRetry.Multiline = False
        Me.txtRetry.Name = "txtRetry"
        Me.txtRetry.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRetry.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtRetry.Size = New System.Drawing.Size(93, 23)
        Me.txtRetry.TabIndex = 8
        Me.txtRetry.Text = "2"
        Me.txtRetry.UnderlineColor = System.Drawing.Color.Orange
        '
        'lblRetyr
        '
        Me.lblRetyr.AutoSize = True
        Me.lblRetyr.BackColor = System.Drawing.Color.Transparent
        Me.lblRetyr.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRetyr.ForeColor = System.Drawing.Color.Black
        Me.lblRetyr.Location = New System.Drawing.Point(101, 155)
        Me.lblRetyr.Name = "lblRetyr"
        Me.lblRetyr.Size = New System.Drawing.Size(38, 13)
        Me.lblRetyr.TabIndex = 32
        Me.lblRetyr.Text = "Retry"
        '
        'txtTimeout
        '
        Me.txtTimeout.BackColor = System.Drawing.SystemColors.Window
        Me.txtTimeout.BorderColor = System.Drawing.Color.Black
        Me.txtTimeout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimeout.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimeout.Location = New System.Drawing.Point(167, 112)
        Me.txtTimeout.Multiline = False
        Me.txtTimeout.Name = "txtTimeout"
        Me.txtTimeout.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTimeout.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTimeout.Size = New System.Drawing.Size(93, 23)
        Me.txtTimeout.TabIndex = 7
        Me.txtTimeout.UnderlineColor = System.Drawing.Color.Orange
        '
        'lblTimeout
        '
        Me.lblTimeout.AutoSize = True
        Me.lblTimeout.BackColor = System.Drawing.Color.Transparent
        Me.lblTimeout.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeout.ForeColor = System.Drawing.Color.Black
        Me.lblTimeout.Location = New System.Drawing.Point(82, 112)
        Me.lblTimeout.Name = "lblTimeout"
        Me.lblTimeout.Size = New System.Drawing.Size(55, 13)
        Me.lblTimeout.TabIndex = 30
        Me.lblTimeout.Text = "TimeOut"
        '
        'txtPort
        '
        Me.txtPort.BackColor = System.Drawing.SystemColors.Window
        Me.txtPort.BorderColor = System.Drawing.Color.Black
        Me.txtPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPort.Location = New System.Drawing.Point(167, 76)
        Me.txtPort.Multiline = False
        Me.txtPort.Name = "txtPort"
        Me.txtPort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPort.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPort.Size = New System.Drawing.Size(93, 23)
        Me.txtPort.TabIndex = 6
        Me.txtPort.Text = "21"
        Me.txtPort.UnderlineColor = System.Drawing.Color.Orange
        '
        'lblport
        '
        Me.lblport.AutoSize = True
        Me.lblport.BackColor = System.Drawing.Color.Transparent
        Me.lblport.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblport.ForeColor = System.Drawing.Color.Black
        Me.lblport.Location = New System.Drawing.Point(101, 76)
        Me.lblport.Name = "lblport"
        Me.lblport.Size = New System.Drawing.Size(30, 13)
        Me.lblport.TabIndex = 28
        Me.lblport.Text = "Port"
        '
        'TabPageAction
        '
        Me.TabPageAction.Controls.Add(Me.btnBrowse)
        Me.TabPageAction.Controls.Add(Me.cmbRule)
        Me.TabPageAction.Controls.Add(Me.lblRules)
        Me.TabPageAction.Controls.Add(Me.txtLDir)
        Me.TabPageAction.Controls.Add(Me.lblLocalDirectory)
        Me.TabPageAction.Controls.Add(Me.txtRDir)
        Me.TabPageAction.Controls.Add(Me.lblRemDirectory)
        Me.TabPageAction.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAction.Name = "TabPageAction"
        Me.TabPageAction.Size = New System.Drawing.Size(426, 277)
        Me.TabPageAction.TabIndex = 2
        Me.TabPageAction.Text = "Action"
        Me.TabPageAction.UseVisualStyleBackColor = True
        '
        'btnBrowse
        '
        Me.btnBrowse.BackColor = System.Drawing.Color.White
        Me.btnBrowse.BackgroundImage = My.Resources.Resources.Open
        Me.btnBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnBrowse.FlatAppearance.BorderSize = 0
        Me.btnBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBrowse.Location = New System.Drawing.Point(386, 83)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(28, 23)
        Me.btnBrowse.TabIndex = 23
        Me.btnBrowse.UseVisualStyleBackColor = False
        '
        'cmbRule
        '
        Me.cmbRule.FormattingEnabled = True
        Me.cmbRule.Items.AddRange(New Object() {"Prereserve Case", "Force Lower Case", "Force Upper Case"})
        Me.cmbRule.Location = New System.Drawing.Point(3, 147)
        Me.cmbRule.Name = "cmbRule"
        Me.cmbRule.Size = New System.Drawing.Size(377, 21)
        Me.cmbRule.TabIndex = 22
        Me.cmbRule.Visible = False
        '
        'lblRules
        '
        Me.lblRules.AutoSize = True
        Me.lblRules.BackColor = System.Drawing.Color.Transparent
        Me.lblRules.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRules.ForeColor = System.Drawing.Color.Black
        Me.lblRules.Location = New System.Drawing.Point(3, 122)
        Me.lblRules.Name = "lblRules"
        Me.lblRules.Size = New System.Drawing.Size(311, 13)
        Me.lblRules.TabIndex = 21
        Me.lblRules.Text = "When Uploading,Apply these rules to file and folders:"
        Me.lblRules.Visible = False
        '
        'txtLDir
        '
        Me.txtLDir.BackColor = System.Drawing.SystemColors.Window
        Me.txtLDir.BorderColor = System.Drawing.Color.Black
        Me.txtLDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLDir.Location = New System.Drawing.Point(3, 83)
        Me.txtLDir.Multiline = False
        Me.txtLDir.Name = "txtLDir"
        Me.txtLDir.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtLDir.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtLDir.Size = New System.Drawing.Size(377, 23)
        Me.txtLDir.TabIndex = 10
        Me.txtLDir.UnderlineColor = System.Drawing.Color.Orange
        '
        'lblLocalDirectory
        '
        Me.lblLocalDirectory.AutoSize = True
        Me.lblLocalDirectory.BackColor = System.Drawing.Color.Transparent
        Me.lblLocalDirectory.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocalDirectory.ForeColor = System.Drawing.Color.Black
        Me.lblLocalDirectory.Location = New System.Drawing.Point(3, 63)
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
        Me.txtRDir.Location = New System.Drawing.Point(3, 28)
        Me.txtRDir.Multiline = False
        Me.txtRDir.Name = "txtRDir"
        Me.txtRDir.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRDir.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtRDir.Size = New System.Drawing.Size(377, 23)
        Me.txtRDir.TabIndex = 9
        Me.txtRDir.UnderlineColor = System.Drawing.Color.Orange
        '
        'lblRemDirectory
        '
        Me.lblRemDirectory.AutoSize = True
        Me.lblRemDirectory.BackColor = System.Drawing.Color.Transparent
        Me.lblRemDirectory.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemDirectory.ForeColor = System.Drawing.Color.Black
        Me.lblRemDirectory.Location = New System.Drawing.Point(3, 10)
        Me.lblRemDirectory.Name = "lblRemDirectory"
        Me.lblRemDirectory.Size = New System.Drawing.Size(298, 13)
        Me.lblRemDirectory.TabIndex = 16
        Me.lblRemDirectory.Text = "When Client Connect,Switch to This remote Folder "
        '
        'frmSite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(440, 382)
        Me.Controls.Add(Me.grpDetails)
        Me.Controls.Add(Me.grpAction)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSite"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Ftp Site"
        Me.grpAction.ResumeLayout(False)
        Me.grpDetails.ResumeLayout(False)
        Me.TabDes.ResumeLayout(False)
        Me.TabPageGen.ResumeLayout(False)
        Me.TabPageGen.PerformLayout()
        Me.GrpLoginMethod.ResumeLayout(False)
        Me.GrpLoginMethod.PerformLayout()
        Me.TabPageOpt.ResumeLayout(False)
        Me.TabPageOpt.PerformLayout()
        Me.TabPageAction.ResumeLayout(False)
        Me.TabPageAction.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpAction As System.Windows.Forms.GroupBox
    Friend WithEvents btnConnection As System.Windows.Forms.Button
    Private WithEvents btnCancel As System.Windows.Forms.Button
    Private WithEvents btnExit As System.Windows.Forms.Button
    Private WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents grpDetails As System.Windows.Forms.GroupBox
    Friend WithEvents TabDes As System.Windows.Forms.TabControl
    Friend WithEvents TabPageGen As System.Windows.Forms.TabPage
    Friend WithEvents GrpLoginMethod As System.Windows.Forms.GroupBox
    Friend WithEvents radAnonumous As System.Windows.Forms.RadioButton
    Friend WithEvents radNormal As System.Windows.Forms.RadioButton
    Friend WithEvents txtComments As UIComponents.XPTextBox
    Friend WithEvents lblComments As System.Windows.Forms.Label
    Friend WithEvents txtPassword As UIComponents.XPTextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtUserName As UIComponents.XPTextBox
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents txtIP As UIComponents.XPTextBox
    Friend WithEvents lblHost As System.Windows.Forms.Label
    Friend WithEvents txtSite As UIComponents.XPTextBox
    Friend WithEvents lblSite As System.Windows.Forms.Label
    Friend WithEvents TabPageOpt As System.Windows.Forms.TabPage
    Friend WithEvents txtProtoCol As UIComponents.XPTextBox
    Friend WithEvents lblProtocol As System.Windows.Forms.Label
    Friend WithEvents txtRetry As UIComponents.XPTextBox
    Friend WithEvents lblRetyr As System.Windows.Forms.Label
    Friend WithEvents txtTimeout As UIComponents.XPTextBox
    Friend WithEvents lblTimeout As System.Windows.Forms.Label
    Friend WithEvents txtPort As UIComponents.XPTextBox
    Friend WithEvents lblport As System.Windows.Forms.Label
    Friend WithEvents TabPageAction As System.Windows.Forms.TabPage
    Friend WithEvents cmbRule As System.Windows.Forms.ComboBox
    Friend WithEvents lblRules As System.Windows.Forms.Label
    Friend WithEvents txtLDir As UIComponents.XPTextBox
    Friend WithEvents lblLocalDirectory As System.Windows.Forms.Label
    Friend WithEvents txtRDir As UIComponents.XPTextBox
    Friend WithEvents lblRemDirectory As System.Windows.Forms.Label
	Friend WithEvents FBD1 As System.Windows.Forms.FolderBrowserDialog
	Friend WithEvents btnBrowse As System.Windows.Forms.Button
#End Region
End Class
