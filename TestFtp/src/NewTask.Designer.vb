<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewTask
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewTask))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtTaskName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.radDownload = New System.Windows.Forms.RadioButton
        Me.btnNext = New System.Windows.Forms.Button
        Me.radUpload = New System.Windows.Forms.RadioButton
        Me.txtRDir = New UIComponents.XPTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.txtLDir = New UIComponents.XPTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbSiteName = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkShut = New System.Windows.Forms.CheckBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.cmbDay = New System.Windows.Forms.ComboBox
        Me.dtpTime = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.radSelDay = New System.Windows.Forms.RadioButton
        Me.dtpSelDate = New System.Windows.Forms.DateTimePicker
        Me.cmbMonthly = New System.Windows.Forms.ComboBox
        Me.radSelDate = New System.Windows.Forms.RadioButton
        Me.cmbWeekly = New System.Windows.Forms.ComboBox
        Me.radMonthly = New System.Windows.Forms.RadioButton
        Me.radWeekly = New System.Windows.Forms.RadioButton
        Me.radDaily = New System.Windows.Forms.RadioButton
        Me.FBD1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtTaskName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(522, 50)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtTaskName
        '
        Me.txtTaskName.Location = New System.Drawing.Point(217, 22)
        Me.txtTaskName.Name = "txtTaskName"
        Me.txtTaskName.Size = New System.Drawing.Size(184, 20)
        Me.txtTaskName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(121, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Task Name:-"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TabControl1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 50)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(522, 300)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(516, 281)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.radDownload)
        Me.TabPage1.Controls.Add(Me.btnNext)
        Me.TabPage1.Controls.Add(Me.radUpload)
        Me.TabPage1.Controls.Add(Me.txtRDir)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.btnBrowse)
        Me.TabPage1.Controls.Add(Me.txtLDir)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.cmbSiteName)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.ForeColor = System.Drawing.Color.Black
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(508, 255)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Connection Info"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImage = My.Resources.Resources.Open
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Location = New System.Drawing.Point(469, 134)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(28, 23)
        Me.Button1.TabIndex = 29
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(188, 159)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(275, 13)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "(""/""  Stands for Root Directory of Remote Site)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 191)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 13)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Mode"
        '
        'radDownload
        '
        Me.radDownload.AutoSize = True
        Me.radDownload.BackColor = System.Drawing.Color.Transparent
        Me.radDownload.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radDownload.Location = New System.Drawing.Point(284, 191)
        Me.radDownload.Name = "radDownload"
        Me.radDownload.Size = New System.Drawing.Size(81, 17)
        Me.radDownload.TabIndex = 1
        Me.radDownload.Text = "Download"
        Me.radDownload.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.Transparent
        Me.btnNext.BackgroundImage = CType(resources.GetObject("btnNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnNext.FlatAppearance.BorderSize = 0
        Me.btnNext.Location = New System.Drawing.Point(468, 181)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(28, 23)
        Me.btnNext.TabIndex = 26
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'radUpload
        '
        Me.radUpload.AutoSize = True
        Me.radUpload.BackColor = System.Drawing.Color.Transparent
        Me.radUpload.Checked = True
        Me.radUpload.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radUpload.Location = New System.Drawing.Point(188, 191)
        Me.radUpload.Name = "radUpload"
        Me.radUpload.Size = New System.Drawing.Size(64, 17)
        Me.radUpload.TabIndex = 0
        Me.radUpload.TabStop = True
        Me.radUpload.Text = "Upload"
        Me.radUpload.UseVisualStyleBackColor = False
        '
        'txtRDir
        '
        Me.txtRDir.BackColor = System.Drawing.SystemColors.Window
        Me.txtRDir.BorderColor = System.Drawing.Color.Black
        Me.txtRDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRDir.Location = New System.Drawing.Point(188, 133)
        Me.txtRDir.Multiline = False
        Me.txtRDir.Name = "txtRDir"
        Me.txtRDir.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRDir.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtRDir.Size = New System.Drawing.Size(277, 23)
        Me.txtRDir.TabIndex = 24
        Me.txtRDir.Text = "/"
        Me.txtRDir.UnderlineColor = System.Drawing.Color.Orange
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 117)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(173, 69)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Please Select/Enter A Folder Or File in Remote Machine where You want to Upload Or Download" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'btnBrowse
        '
        Me.btnBrowse.BackColor = System.Drawing.Color.Transparent
        Me.btnBrowse.BackgroundImage = My.Resources.Resources.Open
        Me.btnBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnBrowse.FlatAppearance.BorderSize = 0
        Me.btnBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBrowse.Location = New System.Drawing.Point(468, 60)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(28, 23)
        Me.btnBrowse.TabIndex = 22
        Me.btnBrowse.UseVisualStyleBackColor = False
        '
        'txtLDir
        '
        Me.txtLDir.BackColor = System.Drawing.SystemColors.Window
        Me.txtLDir.BorderColor = System.Drawing.Color.Black
        Me.txtLDir.Enabled = False
        Me.txtLDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLDir.Location = New System.Drawing.Point(188, 60)
        Me.txtLDir.Multiline = False
        Me.txtLDir.Name = "txtLDir"
        Me.txtLDir.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtLDir.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtLDir.Size = New System.Drawing.Size(277, 23)
        Me.txtLDir.TabIndex = 21
        Me.txtLDir.UnderlineColor = System.Drawing.Color.Orange
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(173, 53)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Please Select A Folder Or File in Local Machine where You want to Upload Or Download" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cmbSiteName
        '
        Me.cmbSiteName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSiteName.FormattingEnabled = True
        Me.cmbSiteName.Location = New System.Drawing.Point(188, 19)
        Me.cmbSiteName.Name = "cmbSiteName"
        Me.cmbSiteName.Size = New System.Drawing.Size(277, 21)
        Me.cmbSiteName.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(163, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Please Select A Connection"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(508, 255)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Setting"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(502, 249)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.White
        Me.GroupBox5.Controls.Add(Me.chkShut)
        Me.GroupBox5.Controls.Add(Me.btnSave)
        Me.GroupBox5.Controls.Add(Me.cmbDay)
        Me.GroupBox5.Controls.Add(Me.dtpTime)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.radSelDay)
        Me.GroupBox5.Controls.Add(Me.dtpSelDate)
        Me.GroupBox5.Controls.Add(Me.cmbMonthly)
        Me.GroupBox5.Controls.Add(Me.radSelDate)
        Me.GroupBox5.Controls.Add(Me.cmbWeekly)
        Me.GroupBox5.Controls.Add(Me.radMonthly)
        Me.GroupBox5.Controls.Add(Me.radWeekly)
        Me.GroupBox5.Controls.Add(Me.radDaily)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox5.Location = New System.Drawing.Point(3, 17)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(496, 229)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Select Date && Time"
        '
        'chkShut
        '
        Me.chkShut.AutoSize = True
        Me.chkShut.Location = New System.Drawing.Point(9, 179)
        Me.chkShut.Name = "chkShut"
        Me.chkShut.Size = New System.Drawing.Size(300, 17)
        Me.chkShut.TabIndex = 11
        Me.chkShut.Text = "Shut down system after schedule task complete"
        Me.chkShut.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(420, 179)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(48, 26)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'cmbDay
        '
        Me.cmbDay.Enabled = False
        Me.cmbDay.FormattingEnabled = True
        Me.cmbDay.Location = New System.Drawing.Point(161, 91)
        Me.cmbDay.Name = "cmbDay"
        Me.cmbDay.Size = New System.Drawing.Size(153, 21)
        Me.cmbDay.TabIndex = 9
        '
        'dtpTime
        '
        Me.dtpTime.CustomFormat = "HH:mm"
        Me.dtpTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTime.Location = New System.Drawing.Point(161, 144)
        Me.dtpTime.Name = "dtpTime"
        Me.dtpTime.ShowUpDown = True
        Me.dtpTime.Size = New System.Drawing.Size(153, 21)
        Me.dtpTime.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 148)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Time"
        '
        'radSelDay
        '
        Me.radSelDay.AutoSize = True
        Me.radSelDay.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radSelDay.Location = New System.Drawing.Point(6, 91)
        Me.radSelDay.Name = "radSelDay"
        Me.radSelDay.Size = New System.Drawing.Size(150, 17)
        Me.radSelDay.TabIndex = 8
        Me.radSelDay.Text = "After Each Select Day"
        Me.radSelDay.UseVisualStyleBackColor = True
        '
        'dtpSelDate
        '
        Me.dtpSelDate.Enabled = False
        Me.dtpSelDate.Location = New System.Drawing.Point(161, 118)
        Me.dtpSelDate.Name = "dtpSelDate"
        Me.dtpSelDate.Size = New System.Drawing.Size(153, 21)
        Me.dtpSelDate.TabIndex = 7
        '
        'cmbMonthly
        '
        Me.cmbMonthly.Enabled = False
        Me.cmbMonthly.FormattingEnabled = True
        Me.cmbMonthly.Location = New System.Drawing.Point(161, 65)
        Me.cmbMonthly.Name = "cmbMonthly"
        Me.cmbMonthly.Size = New System.Drawing.Size(153, 21)
        Me.cmbMonthly.TabIndex = 6
        '
        'radSelDate
        '
        Me.radSelDate.AutoSize = True
        Me.radSelDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radSelDate.Location = New System.Drawing.Point(6, 120)
        Me.radSelDate.Name = "radSelDate"
        Me.radSelDate.Size = New System.Drawing.Size(135, 17)
        Me.radSelDate.TabIndex = 5
        Me.radSelDate.Text = "Only Selected Date"
        Me.radSelDate.UseVisualStyleBackColor = True
        '
        'cmbWeekly
        '
        Me.cmbWeekly.Enabled = False
        Me.cmbWeekly.FormattingEnabled = True
        Me.cmbWeekly.Items.AddRange(New Object() {"Sunday", "Monday", "Tuesday", "WednesDay", "Thrusday", "Friday", "Saturday"})
        Me.cmbWeekly.Location = New System.Drawing.Point(161, 41)
        Me.cmbWeekly.Name = "cmbWeekly"
        Me.cmbWeekly.Size = New System.Drawing.Size(153, 21)
        Me.cmbWeekly.TabIndex = 4
        '
        'radMonthly
        '
        Me.radMonthly.AutoSize = True
        Me.radMonthly.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radMonthly.Location = New System.Drawing.Point(6, 65)
        Me.radMonthly.Name = "radMonthly"
        Me.radMonthly.Size = New System.Drawing.Size(69, 17)
        Me.radMonthly.TabIndex = 3
        Me.radMonthly.Text = "Monthly"
        Me.radMonthly.UseVisualStyleBackColor = True
        '
        'radWeekly
        '
        Me.radWeekly.AutoSize = True
        Me.radWeekly.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radWeekly.Location = New System.Drawing.Point(6, 42)
        Me.radWeekly.Name = "radWeekly"
        Me.radWeekly.Size = New System.Drawing.Size(67, 17)
        Me.radWeekly.TabIndex = 1
        Me.radWeekly.Text = "Weekly"
        Me.radWeekly.UseVisualStyleBackColor = True
        '
        'radDaily
        '
        Me.radDaily.AutoSize = True
        Me.radDaily.Checked = True
        Me.radDaily.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radDaily.Location = New System.Drawing.Point(6, 19)
        Me.radDaily.Name = "radDaily"
        Me.radDaily.Size = New System.Drawing.Size(54, 17)
        Me.radDaily.TabIndex = 0
        Me.radDaily.TabStop = True
        Me.radDaily.Text = "Daily"
        Me.radDaily.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 60000
        '
        'NewTask
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(522, 350)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NewTask"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Task"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTaskName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents cmbSiteName As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtLDir As UIComponents.XPTextBox
    Friend WithEvents txtRDir As UIComponents.XPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents radDownload As System.Windows.Forms.RadioButton
    Friend WithEvents radUpload As System.Windows.Forms.RadioButton
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents radWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents radDaily As System.Windows.Forms.RadioButton
    Friend WithEvents dtpSelDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbMonthly As System.Windows.Forms.ComboBox
    Friend WithEvents radSelDate As System.Windows.Forms.RadioButton
    Friend WithEvents cmbWeekly As System.Windows.Forms.ComboBox
    Friend WithEvents radMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtpTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbDay As System.Windows.Forms.ComboBox
    Friend WithEvents radSelDay As System.Windows.Forms.RadioButton
    Friend WithEvents FBD1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkShut As System.Windows.Forms.CheckBox
End Class
