Partial Class Main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.subToolstrip = New System.Windows.Forms.ToolStrip
        Me.btnSite = New System.Windows.Forms.ToolStripButton
        Me.btnConnect = New System.Windows.Forms.ToolStripButton
        Me.btnQuickConnect = New System.Windows.Forms.ToolStripButton
        Me.btnDisconnect = New System.Windows.Forms.ToolStripButton
        Me.btnReconnect = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton
        Me.btnStop = New System.Windows.Forms.ToolStripButton
        Me.btnUpload = New System.Windows.Forms.ToolStripButton
        Me.btnDownload = New System.Windows.Forms.ToolStripButton
        Me.btnRename = New System.Windows.Forms.ToolStripButton
        Me.NewFolder = New System.Windows.Forms.ToolStripButton
        Me.btnDelete = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnSchedular = New System.Windows.Forms.ToolStripButton
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.CmbSiteName = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtHost = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.btnQuickConnect1 = New System.Windows.Forms.Button
        Me.btnQuickDisConnect = New System.Windows.Forms.Button
        Me.btnQuickAddToSite = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.tabLocalView = New System.Windows.Forms.TabControl
        Me.tbpLocalSystem = New System.Windows.Forms.TabPage
        Me.expLV = New ExplorerControls.ExpList
        Me.ExpListColumn1 = New ExplorerControls.ExpListColumn
        Me.ExpListColumn2 = New ExplorerControls.ExpListColumn
        Me.ExpListColumn3 = New ExplorerControls.ExpListColumn
        Me.ExpListColumn4 = New ExplorerControls.ExpListColumn
        Me.ExpListColumn5 = New ExplorerControls.ExpListColumn
        Me.ExpListColumn6 = New ExplorerControls.ExpListColumn
        Me.CmnuList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuUpload = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddToQueue = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRename = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNewFOlderLocal = New System.Windows.Forms.ToolStripMenuItem
        Me.ScheduleMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.expCB = New ExplorerControls.ExpCombo
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnFoward = New System.Windows.Forms.Button
        Me.btnUpOne = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnView3 = New System.Windows.Forms.Button
        Me.tbpSiteManager = New System.Windows.Forms.TabPage
        Me.lstSiteManager = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.cmuSiteManager = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConnectToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList4 = New System.Windows.Forms.ImageList(Me.components)
        Me.tbpSchedular = New System.Windows.Forms.TabPage
        Me.lstTask = New System.Windows.Forms.ListView
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
        Me.cmsSchedular = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TaskToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddNewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditTaskToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteTaskToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageList5 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lvRemote = New System.Windows.Forms.ListView
        Me.columnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.columnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.columnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.cmuRemoteList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnuDownload = New System.Windows.Forms.ToolStripMenuItem
        Me.AddToQueueRem = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuRemDel = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRemRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRemRen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCreateNew = New System.Windows.Forms.ToolStripMenuItem
        Me.SchduleDownLoadMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.imgREmoteImage = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.CmbRemoteCurrentDir = New System.Windows.Forms.ComboBox
        Me.btnRemoteUp = New System.Windows.Forms.Button
        Me.btnView2 = New System.Windows.Forms.Button
        Me.dtgProgress = New System.Windows.Forms.DataGridView
        Me.cmuList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuProcess = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPause = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuResume = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRemoveSel = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRemoveAll = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rtbLog = New System.Windows.Forms.RichTextBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.StLbl1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ConnectedStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.pb1 = New System.Windows.Forms.ToolStripProgressBar
        Me.viewMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuIcons = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDetails = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuThumbnails = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTiles = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewMenu1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuViewIcon1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuList1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDetails1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuThum1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTiles1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.imgLstFileIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.ilDirectoryListings = New System.Windows.Forms.ImageList(Me.components)
        Me.m_imageListRemote = New System.Windows.Forms.ImageList(Me.components)
        Me.imlNormal = New System.Windows.Forms.ImageList(Me.components)
        Me.ImgRemote = New System.Windows.Forms.ImageList(Me.components)
        Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.FBD1 = New System.Windows.Forms.FolderBrowserDialog
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tmrSchedule = New System.Windows.Forms.Timer(Me.components)
        Me.ChkStatus = New System.Windows.Forms.Timer(Me.components)
        Me.tmrQueueCheck = New System.Timers.Timer
        Me.tmrrnd = New System.Timers.Timer
        Me.tmrNoOp = New System.Timers.Timer
        Me.TextStyle1 = New UIComponents.TextStyle
        Me.ImageSet1 = New UIComponents.ImageSet
        Me.subToolstrip.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabLocalView.SuspendLayout()
        Me.tbpLocalSystem.SuspendLayout()
        Me.CmnuList.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.tbpSiteManager.SuspendLayout()
        Me.cmuSiteManager.SuspendLayout()
        Me.tbpSchedular.SuspendLayout()
        Me.cmsSchedular.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.cmuRemoteList.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.dtgProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmuList.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.viewMenu.SuspendLayout()
        Me.ViewMenu1.SuspendLayout()
        CType(Me.tmrQueueCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmrrnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmrNoOp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'subToolstrip
        '
        Me.subToolstrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSite, Me.btnConnect, Me.btnQuickConnect, Me.btnDisconnect, Me.btnReconnect, Me.toolStripSeparator2, Me.btnRefresh, Me.btnStop, Me.btnUpload, Me.btnDownload, Me.btnRename, Me.NewFolder, Me.btnDelete, Me.toolStripSeparator3, Me.btnSchedular})
        Me.subToolstrip.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.subToolstrip.Location = New System.Drawing.Point(0, 0)
        Me.subToolstrip.Name = "subToolstrip"
        Me.subToolstrip.Size = New System.Drawing.Size(1016, 25)
        Me.subToolstrip.TabIndex = 0
        '
        'btnSite
        '
        Me.btnSite.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnSite.Name = "btnSite"
        Me.btnSite.Text = "Sites"
        '
        'btnConnect
        '
        Me.btnConnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Text = "Connect"
        '
        'btnQuickConnect
        '
        Me.btnQuickConnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnQuickConnect.Name = "btnQuickConnect"
        Me.btnQuickConnect.Text = "Quick Connect"
        '
        'btnDisconnect
        '
        Me.btnDisconnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDisconnect.Enabled = False
        Me.btnDisconnect.Name = "btnDisconnect"
        Me.btnDisconnect.Text = "Disconnect"
        '
        'btnReconnect
        '
        Me.btnReconnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnReconnect.Enabled = False
        Me.btnReconnect.Name = "btnReconnect"
        Me.btnReconnect.Text = "Reconnect"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnRefresh.Enabled = False
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Text = "Refresh"
        '
        'btnStop
        '
        Me.btnStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnStop.Enabled = False
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Text = "Stop"
        '
        'btnUpload
        '
        Me.btnUpload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnUpload.Enabled = False
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Text = "Upload"
        '
        'btnDownload
        '
        Me.btnDownload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDownload.Enabled = False
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Text = "Download"
        '
        'btnRename
        '
        Me.btnRename.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnRename.Enabled = False
        Me.btnRename.Name = "btnRename"
        Me.btnRename.Text = "Rename"
        '
        'NewFolder
        '
        Me.NewFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.NewFolder.Enabled = False
        Me.NewFolder.Name = "NewFolder"
        Me.NewFolder.Text = "New Folder"
        '
        'btnDelete
        '
        Me.btnDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDelete.Enabled = False
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Text = "Delete"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        '
        'btnSchedular
        '
        Me.btnSchedular.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnSchedular.Name = "btnSchedular"
        Me.btnSchedular.Text = "Schedular"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnQuickAddToSite)
        Me.Panel4.Controls.Add(Me.btnQuickDisConnect)
        Me.Panel4.Controls.Add(Me.btnQuickConnect1)
        Me.Panel4.Controls.Add(Me.txtPort)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.txtPassword)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.txtUserName)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.txtHost)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.CmbSiteName)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 25)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1016, 30)
        Me.Panel4.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Quick Connect"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(102, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Site:"
        '
        'CmbSiteName
        '
        Me.CmbSiteName.FormattingEnabled = True
        Me.CmbSiteName.Location = New System.Drawing.Point(137, 4)
        Me.CmbSiteName.Name = "CmbSiteName"
        Me.CmbSiteName.Size = New System.Drawing.Size(110, 21)
        Me.CmbSiteName.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(253, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Host:"
        '
        'txtHost
        '
        Me.txtHost.Location = New System.Drawing.Point(292, 4)
        Me.txtHost.Name = "txtHost"
        Me.txtHost.Size = New System.Drawing.Size(110, 21)
        Me.txtHost.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(408, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "User:"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(447, 4)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(85, 21)
        Me.txtUserName.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(538, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Password:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(606, 4)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(80, 21)
        Me.txtPassword.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(692, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Port:"
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(728, 4)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(40, 21)
        Me.txtPort.TabIndex = 10
        '
        'btnQuickConnect1
        '
        Me.btnQuickConnect1.Location = New System.Drawing.Point(774, 3)
        Me.btnQuickConnect1.Name = "btnQuickConnect1"
        Me.btnQuickConnect1.Size = New System.Drawing.Size(72, 23)
        Me.btnQuickConnect1.TabIndex = 11
        Me.btnQuickConnect1.Text = "Connect"
        Me.btnQuickConnect1.UseVisualStyleBackColor = True
        '
        'btnQuickDisConnect
        '
        Me.btnQuickDisConnect.Location = New System.Drawing.Point(848, 3)
        Me.btnQuickDisConnect.Name = "btnQuickDisConnect"
        Me.btnQuickDisConnect.Size = New System.Drawing.Size(80, 23)
        Me.btnQuickDisConnect.TabIndex = 12
        Me.btnQuickDisConnect.Text = "Disconnect"
        Me.btnQuickDisConnect.UseVisualStyleBackColor = True
        '
        'btnQuickAddToSite
        '
        Me.btnQuickAddToSite.Location = New System.Drawing.Point(930, 3)
        Me.btnQuickAddToSite.Name = "btnQuickAddToSite"
        Me.btnQuickAddToSite.Size = New System.Drawing.Size(82, 23)
        Me.btnQuickAddToSite.TabIndex = 13
        Me.btnQuickAddToSite.Text = "Add to Sites"
        Me.btnQuickAddToSite.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.SplitContainer1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 55)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1016, 613)
        Me.Panel3.TabIndex = 2
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dtgProgress)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1016, 613)
        Me.SplitContainer1.SplitterDistance = 420
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer2.Size = New System.Drawing.Size(1016, 420)
        Me.SplitContainer2.SplitterDistance = 505
        Me.SplitContainer2.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tabLocalView)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(505, 420)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Local"
        '
        'tabLocalView
        '
        Me.tabLocalView.Controls.Add(Me.tbpLocalSystem)
        Me.tabLocalView.Controls.Add(Me.tbpSiteManager)
        Me.tabLocalView.Controls.Add(Me.tbpSchedular)
        Me.tabLocalView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabLocalView.Location = New System.Drawing.Point(3, 17)
        Me.tabLocalView.Name = "tabLocalView"
        Me.tabLocalView.SelectedIndex = 0
        Me.tabLocalView.Size = New System.Drawing.Size(499, 400)
        Me.tabLocalView.TabIndex = 0
        '
        'tbpLocalSystem
        '
        Me.tbpLocalSystem.Controls.Add(Me.expLV)
        Me.tbpLocalSystem.Controls.Add(Me.Panel2)
        Me.tbpLocalSystem.Location = New System.Drawing.Point(4, 22)
        Me.tbpLocalSystem.Name = "tbpLocalSystem"
        Me.tbpLocalSystem.Size = New System.Drawing.Size(491, 374)
        Me.tbpLocalSystem.TabIndex = 0
        Me.tbpLocalSystem.Text = "Local System"
        Me.tbpLocalSystem.UseVisualStyleBackColor = True
        '
        'expLV
        '
        Me.expLV.AllowColumnReorder = True
        Me.expLV.AllowDrop = True
        Me.expLV.Columns.AddRange(New ExplorerControls.ExpListColumn() {Me.ExpListColumn1, Me.ExpListColumn2, Me.ExpListColumn3, Me.ExpListColumn4, Me.ExpListColumn5, Me.ExpListColumn6})
        Me.expLV.ContextMenuStrip = Me.CmnuList
        Me.expLV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.expLV.ExplorerCombo = Me.expCB
        Me.expLV.FullRowSelect = True
        Me.expLV.HideSelection = False
        Me.expLV.LabelEdit = True
        Me.expLV.Location = New System.Drawing.Point(0, 27)
        Me.expLV.MultiSelect = False
        Me.expLV.Name = "expLV"
        Me.expLV.ShowItemToolTips = True
        Me.expLV.Size = New System.Drawing.Size(491, 347)
        Me.expLV.TabIndex = 1
        Me.expLV.UseCompatibleStateImageBehavior = False
        Me.expLV.ViewStyle = ExplorerControls.ExpListView.Details
        '
        'ExpListColumn1
        '
        Me.ExpListColumn1.ColumnType = ExplorerControls.ExpListColumnType.Name
        Me.ExpListColumn1.ExpList = Me.expLV
        Me.ExpListColumn1.Text = "Name"
        Me.ExpListColumn1.Width = 180
        '
        'ExpListColumn2
        '
        Me.ExpListColumn2.ColumnType = ExplorerControls.ExpListColumnType.FileType
        Me.ExpListColumn2.ExpList = Me.expLV
        Me.ExpListColumn2.Text = "Type"
        Me.ExpListColumn2.Width = 90
        '
        'ExpListColumn3
        '
        Me.ExpListColumn3.ColumnType = ExplorerControls.ExpListColumnType.FileSize
        Me.ExpListColumn3.ExpList = Me.expLV
        Me.ExpListColumn3.Text = "Size"
        Me.ExpListColumn3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ExpListColumn3.Width = 70
        '
        'ExpListColumn4
        '
        Me.ExpListColumn4.ColumnType = ExplorerControls.ExpListColumnType.TimeModified
        Me.ExpListColumn4.ExpList = Me.expLV
        Me.ExpListColumn4.Text = "Date Modified"
        Me.ExpListColumn4.Width = 120
        '
        'ExpListColumn5
        '
        Me.ExpListColumn5.ColumnType = ExplorerControls.ExpListColumnType.TimeCreated
        Me.ExpListColumn5.ExpList = Me.expLV
        Me.ExpListColumn5.Text = "Date Created"
        Me.ExpListColumn5.Width = 120
        '
        'ExpListColumn6
        '
        Me.ExpListColumn6.ColumnType = ExplorerControls.ExpListColumnType.Path
        Me.ExpListColumn6.ExpList = Me.expLV
        Me.ExpListColumn6.Text = "Path"
        Me.ExpListColumn6.Width = 250
        '
        'CmnuList
        '
        Me.CmnuList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUpload, Me.mnuAddToQueue, Me.mnuDelete, Me.mnuRefresh, Me.mnuRename, Me.mnuNewFOlderLocal, Me.ScheduleMenuItem})
        Me.CmnuList.Name = "CmnuList"
        Me.CmnuList.Size = New System.Drawing.Size(165, 158)
        '
        'mnuUpload
        '
        Me.mnuUpload.Name = "mnuUpload"
        Me.mnuUpload.Size = New System.Drawing.Size(164, 22)
        Me.mnuUpload.Text = "Upload"
        '
        'mnuAddToQueue
        '
        Me.mnuAddToQueue.Name = "mnuAddToQueue"
        Me.mnuAddToQueue.Size = New System.Drawing.Size(164, 22)
        Me.mnuAddToQueue.Text = "Add To Queue"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(164, 22)
        Me.mnuDelete.Text = "Delete"
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Name = "mnuRefresh"
        Me.mnuRefresh.Size = New System.Drawing.Size(164, 22)
        Me.mnuRefresh.Text = "Refresh"
        '
        'mnuRename
        '
        Me.mnuRename.Name = "mnuRename"
        Me.mnuRename.Size = New System.Drawing.Size(164, 22)
        Me.mnuRename.Text = "Rename"
        '
        'mnuNewFOlderLocal
        '
        Me.mnuNewFOlderLocal.Name = "mnuNewFOlderLocal"
        Me.mnuNewFOlderLocal.Size = New System.Drawing.Size(164, 22)
        Me.mnuNewFOlderLocal.Text = "New Folder"
        '
        'ScheduleMenuItem
        '
        Me.ScheduleMenuItem.Name = "ScheduleMenuItem"
        Me.ScheduleMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ScheduleMenuItem.Text = "Schedule Upload"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.expCB)
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(491, 27)
        Me.Panel2.TabIndex = 0
        '
        'expCB
        '
        Me.expCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.expCB.Location = New System.Drawing.Point(0, 0)
        Me.expCB.Name = "expCB"
        Me.expCB.Size = New System.Drawing.Size(321, 21)
        Me.expCB.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.btnView3)
        Me.Panel6.Controls.Add(Me.btnNew)
        Me.Panel6.Controls.Add(Me.btnUpOne)
        Me.Panel6.Controls.Add(Me.btnFoward)
        Me.Panel6.Controls.Add(Me.btnBack)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(321, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(170, 27)
        Me.Panel6.TabIndex = 1
        '
        'btnBack
        '
        Me.btnBack.Enabled = False
        Me.btnBack.Location = New System.Drawing.Point(3, 1)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(28, 23)
        Me.btnBack.TabIndex = 0
        Me.btnBack.Text = "<"
        Me.tTip.SetToolTip(Me.btnBack, "Back")
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnFoward
        '
        Me.btnFoward.Enabled = False
        Me.btnFoward.Location = New System.Drawing.Point(32, 1)
        Me.btnFoward.Name = "btnFoward"
        Me.btnFoward.Size = New System.Drawing.Size(28, 23)
        Me.btnFoward.TabIndex = 1
        Me.btnFoward.Text = ">"
        Me.tTip.SetToolTip(Me.btnFoward, "Forward")
        Me.btnFoward.UseVisualStyleBackColor = True
        '
        'btnUpOne
        '
        Me.btnUpOne.Enabled = False
        Me.btnUpOne.Location = New System.Drawing.Point(61, 1)
        Me.btnUpOne.Name = "btnUpOne"
        Me.btnUpOne.Size = New System.Drawing.Size(32, 23)
        Me.btnUpOne.TabIndex = 2
        Me.btnUpOne.Text = "Up"
        Me.tTip.SetToolTip(Me.btnUpOne, "Up One Level")
        Me.btnUpOne.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(94, 1)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(36, 23)
        Me.btnNew.TabIndex = 3
        Me.btnNew.Text = "New"
        Me.tTip.SetToolTip(Me.btnNew, "New Folder")
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnView3
        '
        Me.btnView3.Location = New System.Drawing.Point(131, 1)
        Me.btnView3.Name = "btnView3"
        Me.btnView3.Size = New System.Drawing.Size(36, 23)
        Me.btnView3.TabIndex = 4
        Me.btnView3.Text = "View"
        Me.tTip.SetToolTip(Me.btnView3, "Views")
        Me.btnView3.UseVisualStyleBackColor = True
        '
        'tbpSiteManager
        '
        Me.tbpSiteManager.Controls.Add(Me.lstSiteManager)
        Me.tbpSiteManager.Location = New System.Drawing.Point(4, 22)
        Me.tbpSiteManager.Name = "tbpSiteManager"
        Me.tbpSiteManager.Size = New System.Drawing.Size(491, 374)
        Me.tbpSiteManager.TabIndex = 1
        Me.tbpSiteManager.Text = "Site Manager"
        Me.tbpSiteManager.UseVisualStyleBackColor = True
        '
        'lstSiteManager
        '
        Me.lstSiteManager.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader8})
        Me.lstSiteManager.ContextMenuStrip = Me.cmuSiteManager
        Me.lstSiteManager.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSiteManager.FullRowSelect = True
        Me.lstSiteManager.HideSelection = False
        Me.lstSiteManager.LargeImageList = Me.ImageList3
        Me.lstSiteManager.Location = New System.Drawing.Point(0, 0)
        Me.lstSiteManager.MultiSelect = False
        Me.lstSiteManager.Name = "lstSiteManager"
        Me.lstSiteManager.Size = New System.Drawing.Size(491, 374)
        Me.lstSiteManager.SmallImageList = Me.ImageList3
        Me.lstSiteManager.TabIndex = 0
        Me.lstSiteManager.UseCompatibleStateImageBehavior = False
        Me.lstSiteManager.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Site Name"
        Me.ColumnHeader3.Width = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Host"
        Me.ColumnHeader4.Width = 150
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "User Name"
        Me.ColumnHeader8.Width = 150
        '
        'cmuSiteManager
        '
        Me.cmuSiteManager.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectToolStripMenuItem1, Me.EditToolStripMenuItem, Me.ViewDetailsToolStripMenuItem})
        Me.cmuSiteManager.Name = "cmuSiteManager"
        Me.cmuSiteManager.Size = New System.Drawing.Size(140, 70)
        '
        'ConnectToolStripMenuItem1
        '
        Me.ConnectToolStripMenuItem1.Name = "ConnectToolStripMenuItem1"
        Me.ConnectToolStripMenuItem1.Size = New System.Drawing.Size(139, 22)
        Me.ConnectToolStripMenuItem1.Text = "Connect"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'ViewDetailsToolStripMenuItem
        '
        Me.ViewDetailsToolStripMenuItem.Name = "ViewDetailsToolStripMenuItem"
        Me.ViewDetailsToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.ViewDetailsToolStripMenuItem.Text = "View Details"
        '
        'ImageList3
        '
        Me.ImageList3.ImageStream = CType(resources.GetObject("ImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList3.Images.SetKeyName(0, "site.png")
        '
        'tbpSchedular
        '
        Me.tbpSchedular.Controls.Add(Me.lstTask)
        Me.tbpSchedular.Location = New System.Drawing.Point(4, 22)
        Me.tbpSchedular.Name = "tbpSchedular"
        Me.tbpSchedular.Size = New System.Drawing.Size(491, 374)
        Me.tbpSchedular.TabIndex = 2
        Me.tbpSchedular.Text = "Schedular"
        Me.tbpSchedular.UseVisualStyleBackColor = True
        '
        'lstTask
        '
        Me.lstTask.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19})
        Me.lstTask.ContextMenuStrip = Me.cmsSchedular
        Me.lstTask.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstTask.FullRowSelect = True
        Me.lstTask.HideSelection = False
        Me.lstTask.LargeImageList = Me.ImageList5
        Me.lstTask.Location = New System.Drawing.Point(0, 0)
        Me.lstTask.MultiSelect = False
        Me.lstTask.Name = "lstTask"
        Me.lstTask.Size = New System.Drawing.Size(491, 374)
        Me.lstTask.SmallImageList = Me.ImageList5
        Me.lstTask.TabIndex = 0
        Me.lstTask.UseCompatibleStateImageBehavior = False
        Me.lstTask.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Task Name"
        Me.ColumnHeader9.Width = 120
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Site Name"
        Me.ColumnHeader10.Width = 100
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Local Source"
        Me.ColumnHeader11.Width = 120
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Remote Source"
        Me.ColumnHeader12.Width = 120
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Mode"
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "WeekDays"
        Me.ColumnHeader14.Width = 80
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "MonthDays"
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Selected Day"
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Selected Date"
        Me.ColumnHeader17.Width = 100
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Time"
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Type"
        Me.ColumnHeader19.Width = 50
        '
        'cmsSchedular
        '
        Me.cmsSchedular.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TaskToolStripMenuItem, Me.ViewLogToolStripMenuItem})
        Me.cmsSchedular.Name = "cmsSchedular"
        Me.cmsSchedular.Size = New System.Drawing.Size(130, 48)
        '
        'TaskToolStripMenuItem
        '
        Me.TaskToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddNewToolStripMenuItem, Me.EditTaskToolStripMenuItem, Me.DeleteTaskToolStripMenuItem})
        Me.TaskToolStripMenuItem.Name = "TaskToolStripMenuItem"
        Me.TaskToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.TaskToolStripMenuItem.Text = "Task"
        '
        'AddNewToolStripMenuItem
        '
        Me.AddNewToolStripMenuItem.Name = "AddNewToolStripMenuItem"
        Me.AddNewToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.AddNewToolStripMenuItem.Text = "Add New"
        '
        'EditTaskToolStripMenuItem
        '
        Me.EditTaskToolStripMenuItem.Name = "EditTaskToolStripMenuItem"
        Me.EditTaskToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.EditTaskToolStripMenuItem.Text = "Edit Task"
        '
        'DeleteTaskToolStripMenuItem
        '
        Me.DeleteTaskToolStripMenuItem.Name = "DeleteTaskToolStripMenuItem"
        Me.DeleteTaskToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.DeleteTaskToolStripMenuItem.Text = "Delete Task"
        '
        'ViewLogToolStripMenuItem
        '
        Me.ViewLogToolStripMenuItem.Name = "ViewLogToolStripMenuItem"
        Me.ViewLogToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.ViewLogToolStripMenuItem.Text = "View Log"
        '
        'ImageList5
        '
        Me.ImageList5.ImageStream = CType(resources.GetObject("ImageList5.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList5.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList5.Images.SetKeyName(0, "schedular.png")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lvRemote)
        Me.GroupBox2.Controls.Add(Me.Panel5)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(507, 420)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Remote"
        '
        'lvRemote
        '
        Me.lvRemote.AllowDrop = True
        Me.lvRemote.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader5, Me.columnHeader6, Me.columnHeader7, Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvRemote.ContextMenuStrip = Me.cmuRemoteList
        Me.lvRemote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvRemote.FullRowSelect = True
        Me.lvRemote.HideSelection = False
        Me.lvRemote.LargeImageList = Me.imgREmoteImage
        Me.lvRemote.Location = New System.Drawing.Point(3, 44)
        Me.lvRemote.MultiSelect = False
        Me.lvRemote.Name = "lvRemote"
        Me.lvRemote.Size = New System.Drawing.Size(501, 373)
        Me.lvRemote.SmallImageList = Me.imgREmoteImage
        Me.lvRemote.TabIndex = 1
        Me.lvRemote.UseCompatibleStateImageBehavior = False
        Me.lvRemote.View = System.Windows.Forms.View.Details
        '
        'columnHeader5
        '
        Me.columnHeader5.Text = "Name"
        Me.columnHeader5.Width = 180
        '
        'columnHeader6
        '
        Me.columnHeader6.Text = "Size"
        Me.columnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnHeader6.Width = 80
        '
        'columnHeader7
        '
        Me.columnHeader7.Text = "Time"
        Me.columnHeader7.Width = 120
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Path"
        Me.ColumnHeader1.Width = 80
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Type"
        '
        'cmuRemoteList
        '
        Me.cmuRemoteList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuDownload, Me.AddToQueueRem, Me.MnuRemDel, Me.mnuRemRefresh, Me.mnuRemRen, Me.mnuCreateNew, Me.SchduleDownLoadMenuItem})
        Me.cmuRemoteList.Name = "cmuRemoteList"
        Me.cmuRemoteList.Size = New System.Drawing.Size(178, 158)
        '
        'MnuDownload
        '
        Me.MnuDownload.Name = "MnuDownload"
        Me.MnuDownload.Size = New System.Drawing.Size(177, 22)
        Me.MnuDownload.Text = "Download"
        '
        'AddToQueueRem
        '
        Me.AddToQueueRem.Name = "AddToQueueRem"
        Me.AddToQueueRem.Size = New System.Drawing.Size(177, 22)
        Me.AddToQueueRem.Text = "Add To Queue"
        '
        'MnuRemDel
        '
        Me.MnuRemDel.Name = "MnuRemDel"
        Me.MnuRemDel.Size = New System.Drawing.Size(177, 22)
        Me.MnuRemDel.Text = "Delete"
        '
        'mnuRemRefresh
        '
        Me.mnuRemRefresh.Enabled = False
        Me.mnuRemRefresh.Name = "mnuRemRefresh"
        Me.mnuRemRefresh.Size = New System.Drawing.Size(177, 22)
        Me.mnuRemRefresh.Text = "Refresh"
        '
        'mnuRemRen
        '
        Me.mnuRemRen.Name = "mnuRemRen"
        Me.mnuRemRen.Size = New System.Drawing.Size(177, 22)
        Me.mnuRemRen.Text = "Rename"
        '
        'mnuCreateNew
        '
        Me.mnuCreateNew.Enabled = False
        Me.mnuCreateNew.Name = "mnuCreateNew"
        Me.mnuCreateNew.Size = New System.Drawing.Size(177, 22)
        Me.mnuCreateNew.Text = "New Folder"
        '
        'SchduleDownLoadMenuItem
        '
        Me.SchduleDownLoadMenuItem.Name = "SchduleDownLoadMenuItem"
        Me.SchduleDownLoadMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.SchduleDownLoadMenuItem.Text = "Schedule Download"
        '
        'imgREmoteImage
        '
        Me.imgREmoteImage.ImageStream = CType(resources.GetObject("imgREmoteImage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgREmoteImage.TransparentColor = System.Drawing.Color.Transparent
        Me.imgREmoteImage.Images.SetKeyName(0, "folder.png")
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnView2)
        Me.Panel5.Controls.Add(Me.btnRemoteUp)
        Me.Panel5.Controls.Add(Me.CmbRemoteCurrentDir)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(3, 17)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(501, 27)
        Me.Panel5.TabIndex = 0
        '
        'CmbRemoteCurrentDir
        '
        Me.CmbRemoteCurrentDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbRemoteCurrentDir.FormattingEnabled = True
        Me.CmbRemoteCurrentDir.Location = New System.Drawing.Point(0, 2)
        Me.CmbRemoteCurrentDir.Name = "CmbRemoteCurrentDir"
        Me.CmbRemoteCurrentDir.Size = New System.Drawing.Size(427, 21)
        Me.CmbRemoteCurrentDir.TabIndex = 0
        '
        'btnRemoteUp
        '
        Me.btnRemoteUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoteUp.Location = New System.Drawing.Point(430, 1)
        Me.btnRemoteUp.Name = "btnRemoteUp"
        Me.btnRemoteUp.Size = New System.Drawing.Size(32, 23)
        Me.btnRemoteUp.TabIndex = 1
        Me.btnRemoteUp.Text = "Up"
        Me.tTip.SetToolTip(Me.btnRemoteUp, "Up One Level")
        Me.btnRemoteUp.UseVisualStyleBackColor = True
        '
        'btnView2
        '
        Me.btnView2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnView2.Location = New System.Drawing.Point(463, 1)
        Me.btnView2.Name = "btnView2"
        Me.btnView2.Size = New System.Drawing.Size(36, 23)
        Me.btnView2.TabIndex = 2
        Me.btnView2.Text = "View"
        Me.tTip.SetToolTip(Me.btnView2, "Views")
        Me.btnView2.UseVisualStyleBackColor = True
        '
        'dtgProgress
        '
        Me.dtgProgress.AllowUserToAddRows = False
        Me.dtgProgress.AllowUserToDeleteRows = False
        Me.dtgProgress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgProgress.BackgroundColor = System.Drawing.Color.White
        Me.dtgProgress.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgProgress.ContextMenuStrip = Me.cmuList
        Me.dtgProgress.Location = New System.Drawing.Point(2, 0)
        Me.dtgProgress.Name = "dtgProgress"
        Me.dtgProgress.Size = New System.Drawing.Size(1006, 164)
        Me.dtgProgress.TabIndex = 0
        '
        'cmuList
        '
        Me.cmuList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProcess, Me.mnuPause, Me.mnuResume, Me.mnuStop, Me.mnuRemoveSel, Me.mnuRemoveAll})
        Me.cmuList.Name = "cmuList"
        Me.cmuList.Size = New System.Drawing.Size(166, 136)
        '
        'mnuProcess
        '
        Me.mnuProcess.Enabled = False
        Me.mnuProcess.Name = "mnuProcess"
        Me.mnuProcess.Size = New System.Drawing.Size(165, 22)
        Me.mnuProcess.Text = "Process Queue"
        '
        'mnuPause
        '
        Me.mnuPause.Enabled = False
        Me.mnuPause.Name = "mnuPause"
        Me.mnuPause.Size = New System.Drawing.Size(165, 22)
        Me.mnuPause.Text = "Pause"
        '
        'mnuResume
        '
        Me.mnuResume.Enabled = False
        Me.mnuResume.Name = "mnuResume"
        Me.mnuResume.Size = New System.Drawing.Size(165, 22)
        Me.mnuResume.Text = "Resume"
        '
        'mnuStop
        '
        Me.mnuStop.Enabled = False
        Me.mnuStop.Name = "mnuStop"
        Me.mnuStop.Size = New System.Drawing.Size(165, 22)
        Me.mnuStop.Text = "Stop"
        '
        'mnuRemoveSel
        '
        Me.mnuRemoveSel.Enabled = False
        Me.mnuRemoveSel.Name = "mnuRemoveSel"
        Me.mnuRemoveSel.Size = New System.Drawing.Size(165, 22)
        Me.mnuRemoveSel.Text = "Remove Selected"
        '
        'mnuRemoveAll
        '
        Me.mnuRemoveAll.Enabled = False
        Me.mnuRemoveAll.Name = "mnuRemoveAll"
        Me.mnuRemoveAll.Size = New System.Drawing.Size(165, 22)
        Me.mnuRemoveAll.Text = "Remove All"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rtbLog)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 164)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1016, 25)
        Me.Panel1.TabIndex = 1
        '
        'rtbLog
        '
        Me.rtbLog.BackColor = System.Drawing.Color.White
        Me.rtbLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbLog.Location = New System.Drawing.Point(0, 0)
        Me.rtbLog.Name = "rtbLog"
        Me.rtbLog.ReadOnly = True
        Me.rtbLog.Size = New System.Drawing.Size(1016, 25)
        Me.rtbLog.TabIndex = 0
        Me.rtbLog.Text = ""
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StLbl1, Me.ConnectedStatusLabel, Me.pb1})
        Me.StatusStrip1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 668)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1016, 22)
        Me.StatusStrip1.TabIndex = 3
        '
        'StLbl1
        '
        Me.StLbl1.Name = "StLbl1"
        Me.StLbl1.Size = New System.Drawing.Size(87, 17)
        Me.StLbl1.Text = "Not Connected"
        '
        'ConnectedStatusLabel
        '
        Me.ConnectedStatusLabel.Name = "ConnectedStatusLabel"
        Me.ConnectedStatusLabel.Size = New System.Drawing.Size(812, 17)
        Me.ConnectedStatusLabel.Spring = True
        Me.ConnectedStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pb1
        '
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(100, 16)
        '
        'viewMenu
        '
        Me.viewMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIcons, Me.mnuList, Me.mnuDetails, Me.mnuThumbnails, Me.mnuTiles})
        Me.viewMenu.Name = "viewMenu"
        Me.viewMenu.Size = New System.Drawing.Size(128, 114)
        '
        'mnuIcons
        '
        Me.mnuIcons.Image = My.Resources.Resources.large_icon
        Me.mnuIcons.Name = "mnuIcons"
        Me.mnuIcons.Size = New System.Drawing.Size(127, 22)
        Me.mnuIcons.Text = "&Icons"
        '
        'mnuList
        '
        Me.mnuList.Image = My.Resources.Resources.list
        Me.mnuList.Name = "mnuList"
        Me.mnuList.Size = New System.Drawing.Size(127, 22)
        Me.mnuList.Text = "&List"
        '
        'mnuDetails
        '
        Me.mnuDetails.Image = My.Resources.Resources.details
        Me.mnuDetails.Name = "mnuDetails"
        Me.mnuDetails.Size = New System.Drawing.Size(127, 22)
        Me.mnuDetails.Text = "&Details"
        '
        'mnuThumbnails
        '
        Me.mnuThumbnails.Image = My.Resources.Resources.thumbnails
        Me.mnuThumbnails.Name = "mnuThumbnails"
        Me.mnuThumbnails.Size = New System.Drawing.Size(127, 22)
        Me.mnuThumbnails.Text = "Thumbnails"
        '
        'mnuTiles
        '
        Me.mnuTiles.Image = My.Resources.Resources.tiles
        Me.mnuTiles.Name = "mnuTiles"
        Me.mnuTiles.Size = New System.Drawing.Size(127, 22)
        Me.mnuTiles.Text = "&Tiles"
        '
        'ViewMenu1
        '
        Me.ViewMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewIcon1, Me.mnuList1, Me.mnuDetails1, Me.mnuThum1, Me.mnuTiles1})
        Me.ViewMenu1.Name = "ViewMenu1"
        Me.ViewMenu1.Size = New System.Drawing.Size(128, 114)
        '
        'mnuViewIcon1
        '
        Me.mnuViewIcon1.Image = My.Resources.Resources.large_icon
        Me.mnuViewIcon1.Name = "mnuViewIcon1"
        Me.mnuViewIcon1.Size = New System.Drawing.Size(127, 22)
        Me.mnuViewIcon1.Text = "&Icons"
        '
        'mnuList1
        '
        Me.mnuList1.Image = My.Resources.Resources.list
        Me.mnuList1.Name = "mnuList1"
        Me.mnuList1.Size = New System.Drawing.Size(127, 22)
        Me.mnuList1.Text = "&List"
        '
        'mnuDetails1
        '
        Me.mnuDetails1.Image = My.Resources.Resources.details
        Me.mnuDetails1.Name = "mnuDetails1"
        Me.mnuDetails1.Size = New System.Drawing.Size(127, 22)
        Me.mnuDetails1.Text = "&Details"
        '
        'mnuThum1
        '
        Me.mnuThum1.Image = My.Resources.Resources.thumbnails
        Me.mnuThum1.Name = "mnuThum1"
        Me.mnuThum1.Size = New System.Drawing.Size(127, 22)
        Me.mnuThum1.Text = "Thumbnails"
        '
        'mnuTiles1
        '
        Me.mnuTiles1.Image = My.Resources.Resources.tiles
        Me.mnuTiles1.Name = "mnuTiles1"
        Me.mnuTiles1.Size = New System.Drawing.Size(127, 22)
        Me.mnuTiles1.Text = "&Tiles"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = My.Resources.Resources.connected
        Me.NotifyIcon1.Text = "Pro FTP"
        Me.NotifyIcon1.Visible = True
        '
        'tmrSchedule
        '
        Me.tmrSchedule.Interval = 60000
        '
        'ChkStatus
        '
        Me.ChkStatus.Enabled = True
        Me.ChkStatus.Interval = 60000
        '
        'tmrQueueCheck
        '
        Me.tmrQueueCheck.Interval = 1000
        Me.tmrQueueCheck.SynchronizingObject = Me
        '
        'tmrrnd
        '
        Me.tmrrnd.Interval = 1000
        Me.tmrrnd.SynchronizingObject = Me
        '
        'tmrNoOp
        '
        Me.tmrNoOp.Interval = 120000
        Me.tmrNoOp.SynchronizingObject = Me
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1016, 690)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.subToolstrip)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pro FTP"
        Me.subToolstrip.ResumeLayout(False)
        Me.subToolstrip.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tabLocalView.ResumeLayout(False)
        Me.tbpLocalSystem.ResumeLayout(False)
        Me.CmnuList.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.tbpSiteManager.ResumeLayout(False)
        Me.cmuSiteManager.ResumeLayout(False)
        Me.tbpSchedular.ResumeLayout(False)
        Me.cmsSchedular.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.cmuRemoteList.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.dtgProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmuList.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.viewMenu.ResumeLayout(False)
        Me.ViewMenu1.ResumeLayout(False)
        CType(Me.tmrQueueCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmrrnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmrNoOp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextStyle1 As UIComponents.TextStyle
    Friend WithEvents ImageSet1 As UIComponents.ImageSet
    Private WithEvents subToolstrip As System.Windows.Forms.ToolStrip
    Private WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents btnSite As System.Windows.Forms.ToolStripButton
    Private WithEvents btnConnect As System.Windows.Forms.ToolStripButton
    Private WithEvents btnQuickConnect As System.Windows.Forms.ToolStripButton
    Private WithEvents btnDisconnect As System.Windows.Forms.ToolStripButton
    Private WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents btnReconnect As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUpload As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDownload As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRename As System.Windows.Forms.ToolStripButton
    Friend WithEvents NewFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSchedular As System.Windows.Forms.ToolStripButton
    Friend WithEvents FBD1 As System.Windows.Forms.FolderBrowserDialog
    Private WithEvents ImageList2 As System.Windows.Forms.ImageList
    Private WithEvents imgLstFileIcons As System.Windows.Forms.ImageList
    Private WithEvents ilDirectoryListings As System.Windows.Forms.ImageList
    Private WithEvents m_imageListRemote As System.Windows.Forms.ImageList
    Friend WithEvents imlNormal As System.Windows.Forms.ImageList
    Friend WithEvents tTip As System.Windows.Forms.ToolTip
    Friend WithEvents viewMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuIcons As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuThumbnails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmnuList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuUpload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddToQueue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnQuickConnect1 As System.Windows.Forms.Button
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtHost As System.Windows.Forms.TextBox
    Friend WithEvents CmbSiteName As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnQuickAddToSite As System.Windows.Forms.Button
    Friend WithEvents btnQuickDisConnect As System.Windows.Forms.Button
    Friend WithEvents ImgRemote As System.Windows.Forms.ImageList
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
End Class
