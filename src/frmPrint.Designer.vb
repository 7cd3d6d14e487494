<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrint
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents _cmd_1 As System.Windows.Forms.Button
	Public WithEvents _cmd_0 As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents cmd As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
Me._cmd_1 = New System.Windows.Forms.Button
Me._cmd_0 = New System.Windows.Forms.Button
Me.Label1 = New System.Windows.Forms.Label
Me.cmd = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
CType(Me.cmd, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'_cmd_1
'
Me._cmd_1.BackColor = System.Drawing.SystemColors.Control
Me._cmd_1.Cursor = System.Windows.Forms.Cursors.Default
Me._cmd_1.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmd.SetIndex(Me._cmd_1, CType(1, Short))
Me._cmd_1.Location = New System.Drawing.Point(128, 41)
Me._cmd_1.Name = "_cmd_1"
Me._cmd_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._cmd_1.Size = New System.Drawing.Size(76, 23)
Me._cmd_1.TabIndex = 1
Me._cmd_1.Text = "2051"
Me._cmd_1.UseVisualStyleBackColor = True
'
'_cmd_0
'
Me._cmd_0.BackColor = System.Drawing.SystemColors.Control
Me._cmd_0.Cursor = System.Windows.Forms.Cursors.Default
Me._cmd_0.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmd.SetIndex(Me._cmd_0, CType(0, Short))
Me._cmd_0.Location = New System.Drawing.Point(32, 41)
Me._cmd_0.Name = "_cmd_0"
Me._cmd_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._cmd_0.Size = New System.Drawing.Size(76, 23)
Me._cmd_0.TabIndex = 0
Me._cmd_0.Text = "2050"
Me._cmd_0.UseVisualStyleBackColor = True
'
'Label1
'
Me.Label1.BackColor = System.Drawing.SystemColors.Control
Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label1.Location = New System.Drawing.Point(18, 16)
Me.Label1.Name = "Label1"
Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label1.Size = New System.Drawing.Size(200, 17)
Me.Label1.TabIndex = 2
Me.Label1.Text = "2561"
Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'frmPrint
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(237, 72)
Me.Controls.Add(Me._cmd_1)
Me.Controls.Add(Me._cmd_0)
Me.Controls.Add(Me.Label1)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.Location = New System.Drawing.Point(263, 187)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmPrint"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
Me.Text = "2560"
CType(Me.cmd, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)

End Sub
#End Region 
End Class
