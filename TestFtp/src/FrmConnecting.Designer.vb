<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConnecting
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
        Me.lblConnecting = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblConnecting
        '
        Me.lblConnecting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblConnecting.Name = "lblConnecting"
        Me.lblConnecting.TabIndex = 0
        Me.lblConnecting.Text = "Connecting to the server, please wait..."
        Me.lblConnecting.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmConnecting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 60)
        Me.Controls.Add(Me.lblConnecting)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmConnecting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Connecting"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblConnecting As System.Windows.Forms.Label
End Class
