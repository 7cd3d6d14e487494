<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintAdjust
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
	Public WithEvents textHorzAdjust As System.Windows.Forms.TextBox
	Public WithEvents textVertAdjust As System.Windows.Forms.TextBox
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPrintAdjust))
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.textHorzAdjust = New System.Windows.Forms.TextBox
		Me.textVertAdjust = New System.Windows.Forms.TextBox
		Me.cmdOk = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Text = "2950"
		Me.ClientSize = New System.Drawing.Size(239, 185)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmPrintAdjust"
		Me.textHorzAdjust.AutoSize = False
		Me.textHorzAdjust.Size = New System.Drawing.Size(75, 21)
		Me.textHorzAdjust.Location = New System.Drawing.Point(102, 68)
		Me.textHorzAdjust.TabIndex = 3
		Me.textHorzAdjust.Text = "Text2"
		Me.textHorzAdjust.AcceptsReturn = True
		Me.textHorzAdjust.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.textHorzAdjust.BackColor = System.Drawing.SystemColors.Window
		Me.textHorzAdjust.CausesValidation = True
		Me.textHorzAdjust.Enabled = True
		Me.textHorzAdjust.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textHorzAdjust.HideSelection = True
		Me.textHorzAdjust.ReadOnly = False
		Me.textHorzAdjust.Maxlength = 0
		Me.textHorzAdjust.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textHorzAdjust.MultiLine = False
		Me.textHorzAdjust.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textHorzAdjust.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.textHorzAdjust.TabStop = True
		Me.textHorzAdjust.Visible = True
		Me.textHorzAdjust.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.textHorzAdjust.Name = "textHorzAdjust"
		Me.textVertAdjust.AutoSize = False
		Me.textVertAdjust.Size = New System.Drawing.Size(75, 23)
		Me.textVertAdjust.Location = New System.Drawing.Point(102, 26)
		Me.textVertAdjust.TabIndex = 1
		Me.textVertAdjust.Text = "Text1"
		Me.textVertAdjust.AcceptsReturn = True
		Me.textVertAdjust.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.textVertAdjust.BackColor = System.Drawing.SystemColors.Window
		Me.textVertAdjust.CausesValidation = True
		Me.textVertAdjust.Enabled = True
		Me.textVertAdjust.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textVertAdjust.HideSelection = True
		Me.textVertAdjust.ReadOnly = False
		Me.textVertAdjust.Maxlength = 0
		Me.textVertAdjust.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textVertAdjust.MultiLine = False
		Me.textVertAdjust.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textVertAdjust.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.textVertAdjust.TabStop = True
		Me.textVertAdjust.Visible = True
		Me.textVertAdjust.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.textVertAdjust.Name = "textVertAdjust"
		Me.cmdOk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdOk.Text = "2050"
		Me.cmdOk.Size = New System.Drawing.Size(73, 28)
		Me.cmdOk.Location = New System.Drawing.Point(34, 126)
		Me.cmdOk.TabIndex = 4
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.CausesValidation = True
		Me.cmdOk.Enabled = True
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.TabStop = True
		Me.cmdOk.Name = "cmdOk"
		Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdCancel.Text = "2051"
		Me.cmdCancel.Size = New System.Drawing.Size(73, 28)
		Me.cmdCancel.Location = New System.Drawing.Point(130, 126)
		Me.cmdCancel.TabIndex = 5
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.CausesValidation = True
		Me.cmdCancel.Enabled = True
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.TabStop = True
		Me.cmdCancel.Name = "cmdCancel"
		Me.Label2.Text = "2009"
		Me.Label2.Size = New System.Drawing.Size(67, 21)
		Me.Label2.Location = New System.Drawing.Point(32, 70)
		Me.Label2.TabIndex = 2
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Enabled = True
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.UseMnemonic = True
		Me.Label2.Visible = True
		Me.Label2.AutoSize = False
		Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label2.Name = "Label2"
		Me.Label1.Text = "2008"
		Me.Label1.Size = New System.Drawing.Size(67, 21)
		Me.Label1.Location = New System.Drawing.Point(32, 28)
		Me.Label1.TabIndex = 0
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Enabled = True
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.UseMnemonic = True
		Me.Label1.Visible = True
		Me.Label1.AutoSize = False
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label1.Name = "Label1"
		Me.Controls.Add(textHorzAdjust)
		Me.Controls.Add(textVertAdjust)
		Me.Controls.Add(cmdOk)
		Me.Controls.Add(cmdCancel)
		Me.Controls.Add(Label2)
		Me.Controls.Add(Label1)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
