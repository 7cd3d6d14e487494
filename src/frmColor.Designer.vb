Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmColor
#Region "Windows フォーム デザイナによって生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents _cmd_1 As System.Windows.Forms.Button
	Public WithEvents _cmd_0 As System.Windows.Forms.Button
    Public WithEvents _Picture1_0 As System.Windows.Forms.PictureBox
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Public WithEvents Picture1 As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
    Public WithEvents cmd As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmColor))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me._cmd_1 = New System.Windows.Forms.Button
        Me._cmd_0 = New System.Windows.Forms.Button
        Me._Picture1_0 = New System.Windows.Forms.PictureBox
        Me.Picture1 = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
        Me.cmd = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "1200"
        Me.ClientSize = New System.Drawing.Size(312, 213)
        Me.Location = New System.Drawing.Point(4, 24)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmColor"
        Me._cmd_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmd_1.Text = "2051"
        Me._cmd_1.Size = New System.Drawing.Size(81, 33)
        Me._cmd_1.Location = New System.Drawing.Point(208, 152)
        Me._cmd_1.TabIndex = 2
        Me._cmd_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_1.CausesValidation = True
        Me._cmd_1.Enabled = True
        Me._cmd_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_1.TabStop = True
        Me._cmd_1.Name = "_cmd_1"
        Me._cmd_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmd_0.Text = "2050"
        Me._cmd_0.Size = New System.Drawing.Size(81, 33)
        Me._cmd_0.Location = New System.Drawing.Point(208, 112)
        Me._cmd_0.TabIndex = 1
        Me._cmd_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_0.CausesValidation = True
        Me._cmd_0.Enabled = True
        Me._cmd_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_0.TabStop = True
        Me._cmd_0.Name = "_cmd_0"
        Me._Picture1_0.Size = New System.Drawing.Size(81, 33)
        Me._Picture1_0.Location = New System.Drawing.Point(120, 88)
        Me._Picture1_0.TabIndex = 0
        Me._Picture1_0.Dock = System.Windows.Forms.DockStyle.None
        Me._Picture1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Picture1_0.CausesValidation = True
        Me._Picture1_0.Enabled = True
        Me._Picture1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Picture1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Picture1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Picture1_0.TabStop = True
        Me._Picture1_0.Visible = True
        Me._Picture1_0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
        Me._Picture1_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Picture1_0.Name = "_Picture1_0"
        Me.Controls.Add(_cmd_1)
        Me.Controls.Add(_cmd_0)
        Me.Controls.Add(_Picture1_0)
        Me.Picture1.SetIndex(_Picture1_0, CType(0, Short))
        Me.cmd.SetIndex(_cmd_1, CType(1, Short))
        Me.cmd.SetIndex(_cmd_0, CType(0, Short))
        CType(Me.cmd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
