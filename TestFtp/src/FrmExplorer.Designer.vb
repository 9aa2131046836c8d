<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmExplorer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmExplorer))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ExpTree1 = New ExplorerControls.ExpTree()
        Me.expLV = New ExplorerControls.ExpList()
        Me.ExpListColumn1 = New ExplorerControls.ExpListColumn()
        Me.ExpListColumn2 = New ExplorerControls.ExpListColumn()
        Me.ExpListColumn3 = New ExplorerControls.ExpListColumn()
        Me.ExpListColumn4 = New ExplorerControls.ExpListColumn()
        Me.ExpListColumn5 = New ExplorerControls.ExpListColumn()
        Me.ExpListColumn6 = New ExplorerControls.ExpListColumn()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 392)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(693, 30)
        Me.Panel1.TabIndex = 2
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(378, 1)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(72, 29)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(307, 1)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(72, 29)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ExpTree1
        '
        Me.ExpTree1.AllowDrop = True
        Me.ExpTree1.AllowFolderRename = False
        Me.ExpTree1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExpTree1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ExpTree1.Location = New System.Drawing.Point(0, 0)
        Me.ExpTree1.Name = "ExpTree1"
        Me.ExpTree1.ShowRootLines = False
        Me.ExpTree1.Size = New System.Drawing.Size(246, 392)
        Me.ExpTree1.StartUpDirectory = ExplorerControls.ExpTree.StartDir.StartUpDir_Drives
        Me.ExpTree1.TabIndex = 3
        '
        'expLV
        '
        Me.expLV.AllowColumnReorder = True
        Me.expLV.AllowDrop = True
        Me.expLV.Columns.AddRange(New ExplorerControls.ExpListColumn() {Me.ExpListColumn1, Me.ExpListColumn2, Me.ExpListColumn3, Me.ExpListColumn4, Me.ExpListColumn5, Me.ExpListColumn6})
        Me.expLV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.expLV.ExplorerTree = Me.ExpTree1
        Me.expLV.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.expLV.FullRowSelect = True
        Me.expLV.LabelEdit = True
        Me.expLV.Location = New System.Drawing.Point(246, 0)
        Me.expLV.MultiSelect = False
        Me.expLV.Name = "expLV"
        Me.expLV.ShowHiddenFiles = False
        Me.expLV.ShowItemToolTips = True
        Me.expLV.Size = New System.Drawing.Size(447, 392)
        Me.expLV.TabIndex = 4
        Me.expLV.UseCompatibleStateImageBehavior = False
        Me.expLV.ViewStyle = ExplorerControls.ExpListView.List
        '
        'ExpListColumn1
        '
        Me.ExpListColumn1.ColumnType = ExplorerControls.ExpListColumnType.Name
        Me.ExpListColumn1.ExpList = Me.expLV
        Me.ExpListColumn1.Text = "Name"
        Me.ExpListColumn1.Width = 130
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
        Me.ExpListColumn3.Width = 50
        '
        'ExpListColumn4
        '
        Me.ExpListColumn4.ColumnType = ExplorerControls.ExpListColumnType.TimeModified
        Me.ExpListColumn4.ExpList = Me.expLV
        Me.ExpListColumn4.Text = "Date Modified"
        Me.ExpListColumn4.Width = 232
        '
        'ExpListColumn5
        '
        Me.ExpListColumn5.ColumnType = ExplorerControls.ExpListColumnType.TimeCreated
        Me.ExpListColumn5.ExpList = Me.expLV
        Me.ExpListColumn5.Text = "Date Created"
        Me.ExpListColumn5.Width = 0
        '
        'ExpListColumn6
        '
        Me.ExpListColumn6.ColumnType = ExplorerControls.ExpListColumnType.Path
        Me.ExpListColumn6.ExpList = Me.expLV
        Me.ExpListColumn6.Text = "Path"
        Me.ExpListColumn6.Width = 563
        '
        'FrmExplorer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(693, 422)
        Me.Controls.Add(Me.expLV)
        Me.Controls.Add(Me.ExpTree1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmExplorer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pro Pro Explorer"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ExpTree1 As ExplorerControls.ExpTree
    Friend WithEvents expLV As ExplorerControls.ExpList
    Friend WithEvents ExpListColumn1 As ExplorerControls.ExpListColumn
    Friend WithEvents ExpListColumn2 As ExplorerControls.ExpListColumn
    Friend WithEvents ExpListColumn3 As ExplorerControls.ExpListColumn
    Friend WithEvents ExpListColumn4 As ExplorerControls.ExpListColumn
    Friend WithEvents ExpListColumn5 As ExplorerControls.ExpListColumn
    Friend WithEvents ExpListColumn6 As ExplorerControls.ExpListColumn
End Class
