<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Schedular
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Schedular))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lstTask = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.viewMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuIcons = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDetails = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuThumbnails = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnDelTask = New System.Windows.Forms.Button()
        Me.btnViewLog = New System.Windows.Forms.Button()
        Me.btnEdittask = New System.Windows.Forms.Button()
        Me.btnNewTask = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.viewMenu.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(397, 348)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lstTask)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(3, 17)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(391, 270)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        '
        'lstTask
        '
        Me.lstTask.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11})
        Me.lstTask.ContextMenuStrip = Me.viewMenu
        Me.lstTask.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstTask.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTask.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstTask.FullRowSelect = True
        Me.lstTask.LargeImageList = Me.ImageList1
        Me.lstTask.Location = New System.Drawing.Point(3, 17)
        Me.lstTask.Name = "lstTask"
        Me.lstTask.Size = New System.Drawing.Size(385, 250)
        Me.lstTask.SmallImageList = Me.ImageList1
        Me.lstTask.TabIndex = 0
        Me.lstTask.UseCompatibleStateImageBehavior = False
        Me.lstTask.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Task Name"
        Me.ColumnHeader1.Width = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Site Name"
        Me.ColumnHeader2.Width = 150
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Local Source"
        Me.ColumnHeader3.Width = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Remote Source"
        Me.ColumnHeader4.Width = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Mode"
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "WeekDays"
        Me.ColumnHeader6.Width = 80
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "MonthDays"
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Selected Day"
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Selected Date"
        Me.ColumnHeader9.Width = 100
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Time"
        Me.ColumnHeader10.Width = 80
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Type"
        Me.ColumnHeader11.Width = 50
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
        Me.mnuThumbnails.ImageAlign = System.Drawing.ContentAlignment.BottomRight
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
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "schedular.PNG")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnDelTask)
        Me.GroupBox2.Controls.Add(Me.btnViewLog)
        Me.GroupBox2.Controls.Add(Me.btnEdittask)
        Me.GroupBox2.Controls.Add(Me.btnNewTask)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(3, 287)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(391, 58)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'btnDelTask
        '
        Me.btnDelTask.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelTask.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnDelTask.Location = New System.Drawing.Point(192, 20)
        Me.btnDelTask.Name = "btnDelTask"
        Me.btnDelTask.Size = New System.Drawing.Size(73, 23)
        Me.btnDelTask.TabIndex = 3
        Me.btnDelTask.Text = "Delete Task"
        Me.btnDelTask.UseVisualStyleBackColor = True
        '
        'btnViewLog
        '
        Me.btnViewLog.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewLog.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnViewLog.Location = New System.Drawing.Point(265, 20)
        Me.btnViewLog.Name = "btnViewLog"
        Me.btnViewLog.Size = New System.Drawing.Size(73, 23)
        Me.btnViewLog.TabIndex = 1
        Me.btnViewLog.Text = "View Log"
        Me.btnViewLog.UseVisualStyleBackColor = True
        '
        'btnEdittask
        '
        Me.btnEdittask.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdittask.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnEdittask.Location = New System.Drawing.Point(119, 20)
        Me.btnEdittask.Name = "btnEdittask"
        Me.btnEdittask.Size = New System.Drawing.Size(73, 23)
        Me.btnEdittask.TabIndex = 2
        Me.btnEdittask.Text = "Edit Task"
        Me.btnEdittask.UseVisualStyleBackColor = True
        '
        'btnNewTask
        '
        Me.btnNewTask.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewTask.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnNewTask.Location = New System.Drawing.Point(46, 20)
        Me.btnNewTask.Name = "btnNewTask"
        Me.btnNewTask.Size = New System.Drawing.Size(73, 23)
        Me.btnNewTask.TabIndex = 1
        Me.btnNewTask.Text = "New Task"
        Me.btnNewTask.UseVisualStyleBackColor = True
        '
        'Schedular
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(397, 348)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Schedular"
        Me.ShowInTaskbar = False
        Me.Text = "Schedular"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.viewMenu.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lstTask As System.Windows.Forms.ListView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnViewLog As System.Windows.Forms.Button
    Friend WithEvents btnDelTask As System.Windows.Forms.Button
    Friend WithEvents btnEdittask As System.Windows.Forms.Button
    Friend WithEvents btnNewTask As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents viewMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuIcons As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuThumbnails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTiles As System.Windows.Forms.ToolStripMenuItem
End Class
