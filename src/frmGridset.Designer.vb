<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGridset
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
	Public WithEvents _optionGridHeight_4 As System.Windows.Forms.RadioButton
	Public WithEvents _optionGridHeight_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optionGridHeight_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optionGridHeight_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optionGridHeight_0 As System.Windows.Forms.RadioButton
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents _optionGridWidth_4 As System.Windows.Forms.RadioButton
	Public WithEvents _optionGridWidth_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optionGridWidth_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optionGridWidth_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optionGridWidth_0 As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents optionGridHeight As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optionGridWidth As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me._optionGridHeight_4 = New System.Windows.Forms.RadioButton
        Me._optionGridHeight_3 = New System.Windows.Forms.RadioButton
        Me._optionGridHeight_2 = New System.Windows.Forms.RadioButton
        Me._optionGridHeight_1 = New System.Windows.Forms.RadioButton
        Me._optionGridHeight_0 = New System.Windows.Forms.RadioButton
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me._optionGridWidth_4 = New System.Windows.Forms.RadioButton
        Me._optionGridWidth_3 = New System.Windows.Forms.RadioButton
        Me._optionGridWidth_2 = New System.Windows.Forms.RadioButton
        Me._optionGridWidth_1 = New System.Windows.Forms.RadioButton
        Me._optionGridWidth_0 = New System.Windows.Forms.RadioButton
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.optionGridHeight = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optionGridWidth = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.optionGridHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optionGridWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me._optionGridHeight_4)
        Me.Frame2.Controls.Add(Me._optionGridHeight_3)
        Me.Frame2.Controls.Add(Me._optionGridHeight_2)
        Me.Frame2.Controls.Add(Me._optionGridHeight_1)
        Me.Frame2.Controls.Add(Me._optionGridHeight_0)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(16, 104)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(289, 87)
        Me.Frame2.TabIndex = 6
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "2008"
        '
        '_optionGridHeight_4
        '
        Me._optionGridHeight_4.BackColor = System.Drawing.SystemColors.Control
        Me._optionGridHeight_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optionGridHeight_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionGridHeight.SetIndex(Me._optionGridHeight_4, CType(4, Short))
        Me._optionGridHeight_4.Location = New System.Drawing.Point(216, 40)
        Me._optionGridHeight_4.Name = "_optionGridHeight_4"
        Me._optionGridHeight_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optionGridHeight_4.Size = New System.Drawing.Size(49, 17)
        Me._optionGridHeight_4.TabIndex = 11
        Me._optionGridHeight_4.TabStop = True
        Me._optionGridHeight_4.Text = "5"
        Me._optionGridHeight_4.UseVisualStyleBackColor = False
        '
        '_optionGridHeight_3
        '
        Me._optionGridHeight_3.BackColor = System.Drawing.SystemColors.Control
        Me._optionGridHeight_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optionGridHeight_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionGridHeight.SetIndex(Me._optionGridHeight_3, CType(3, Short))
        Me._optionGridHeight_3.Location = New System.Drawing.Point(168, 40)
        Me._optionGridHeight_3.Name = "_optionGridHeight_3"
        Me._optionGridHeight_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optionGridHeight_3.Size = New System.Drawing.Size(49, 17)
        Me._optionGridHeight_3.TabIndex = 10
        Me._optionGridHeight_3.TabStop = True
        Me._optionGridHeight_3.Text = "3"
        Me._optionGridHeight_3.UseVisualStyleBackColor = False
        '
        '_optionGridHeight_2
        '
        Me._optionGridHeight_2.BackColor = System.Drawing.SystemColors.Control
        Me._optionGridHeight_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optionGridHeight_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionGridHeight.SetIndex(Me._optionGridHeight_2, CType(2, Short))
        Me._optionGridHeight_2.Location = New System.Drawing.Point(120, 40)
        Me._optionGridHeight_2.Name = "_optionGridHeight_2"
        Me._optionGridHeight_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optionGridHeight_2.Size = New System.Drawing.Size(49, 17)
        Me._optionGridHeight_2.TabIndex = 9
        Me._optionGridHeight_2.TabStop = True
        Me._optionGridHeight_2.Text = "1"
        Me._optionGridHeight_2.UseVisualStyleBackColor = False
        '
        '_optionGridHeight_1
        '
        Me._optionGridHeight_1.BackColor = System.Drawing.SystemColors.Control
        Me._optionGridHeight_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optionGridHeight_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionGridHeight.SetIndex(Me._optionGridHeight_1, CType(1, Short))
        Me._optionGridHeight_1.Location = New System.Drawing.Point(72, 40)
        Me._optionGridHeight_1.Name = "_optionGridHeight_1"
        Me._optionGridHeight_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optionGridHeight_1.Size = New System.Drawing.Size(49, 17)
        Me._optionGridHeight_1.TabIndex = 8
        Me._optionGridHeight_1.TabStop = True
        Me._optionGridHeight_1.Text = "0.5"
        Me._optionGridHeight_1.UseVisualStyleBackColor = False
        '
        '_optionGridHeight_0
        '
        Me._optionGridHeight_0.BackColor = System.Drawing.SystemColors.Control
        Me._optionGridHeight_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optionGridHeight_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionGridHeight.SetIndex(Me._optionGridHeight_0, CType(0, Short))
        Me._optionGridHeight_0.Location = New System.Drawing.Point(24, 40)
        Me._optionGridHeight_0.Name = "_optionGridHeight_0"
        Me._optionGridHeight_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optionGridHeight_0.Size = New System.Drawing.Size(49, 17)
        Me._optionGridHeight_0.TabIndex = 7
        Me._optionGridHeight_0.TabStop = True
        Me._optionGridHeight_0.Text = "0.1"
        Me._optionGridHeight_0.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me._optionGridWidth_4)
        Me.Frame1.Controls.Add(Me._optionGridWidth_3)
        Me.Frame1.Controls.Add(Me._optionGridWidth_2)
        Me.Frame1.Controls.Add(Me._optionGridWidth_1)
        Me.Frame1.Controls.Add(Me._optionGridWidth_0)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(16, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(289, 87)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "2009"
        '
        '_optionGridWidth_4
        '
        Me._optionGridWidth_4.BackColor = System.Drawing.SystemColors.Control
        Me._optionGridWidth_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optionGridWidth_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionGridWidth.SetIndex(Me._optionGridWidth_4, CType(4, Short))
        Me._optionGridWidth_4.Location = New System.Drawing.Point(216, 40)
        Me._optionGridWidth_4.Name = "_optionGridWidth_4"
        Me._optionGridWidth_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optionGridWidth_4.Size = New System.Drawing.Size(49, 19)
        Me._optionGridWidth_4.TabIndex = 5
        Me._optionGridWidth_4.TabStop = True
        Me._optionGridWidth_4.Text = "5"
        Me._optionGridWidth_4.UseVisualStyleBackColor = False
        '
        '_optionGridWidth_3
        '
        Me._optionGridWidth_3.BackColor = System.Drawing.SystemColors.Control
        Me._optionGridWidth_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optionGridWidth_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionGridWidth.SetIndex(Me._optionGridWidth_3, CType(3, Short))
        Me._optionGridWidth_3.Location = New System.Drawing.Point(168, 40)
        Me._optionGridWidth_3.Name = "_optionGridWidth_3"
        Me._optionGridWidth_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optionGridWidth_3.Size = New System.Drawing.Size(49, 19)
        Me._optionGridWidth_3.TabIndex = 4
        Me._optionGridWidth_3.TabStop = True
        Me._optionGridWidth_3.Text = "3"
        Me._optionGridWidth_3.UseVisualStyleBackColor = False
        '
        '_optionGridWidth_2
        '
        Me._optionGridWidth_2.BackColor = System.Drawing.SystemColors.Control
        Me._optionGridWidth_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optionGridWidth_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionGridWidth.SetIndex(Me._optionGridWidth_2, CType(2, Short))
        Me._optionGridWidth_2.Location = New System.Drawing.Point(120, 40)
        Me._optionGridWidth_2.Name = "_optionGridWidth_2"
        Me._optionGridWidth_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optionGridWidth_2.Size = New System.Drawing.Size(49, 19)
        Me._optionGridWidth_2.TabIndex = 3
        Me._optionGridWidth_2.TabStop = True
        Me._optionGridWidth_2.Text = "1"
        Me._optionGridWidth_2.UseVisualStyleBackColor = False
        '
        '_optionGridWidth_1
        '
        Me._optionGridWidth_1.BackColor = System.Drawing.SystemColors.Control
        Me._optionGridWidth_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optionGridWidth_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionGridWidth.SetIndex(Me._optionGridWidth_1, CType(1, Short))
        Me._optionGridWidth_1.Location = New System.Drawing.Point(72, 40)
        Me._optionGridWidth_1.Name = "_optionGridWidth_1"
        Me._optionGridWidth_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optionGridWidth_1.Size = New System.Drawing.Size(49, 19)
        Me._optionGridWidth_1.TabIndex = 2
        Me._optionGridWidth_1.TabStop = True
        Me._optionGridWidth_1.Text = "0.5"
        Me._optionGridWidth_1.UseVisualStyleBackColor = False
        '
        '_optionGridWidth_0
        '
        Me._optionGridWidth_0.BackColor = System.Drawing.SystemColors.Control
        Me._optionGridWidth_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optionGridWidth_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionGridWidth.SetIndex(Me._optionGridWidth_0, CType(0, Short))
        Me._optionGridWidth_0.Location = New System.Drawing.Point(24, 40)
        Me._optionGridWidth_0.Name = "_optionGridWidth_0"
        Me._optionGridWidth_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optionGridWidth_0.Size = New System.Drawing.Size(49, 19)
        Me._optionGridWidth_0.TabIndex = 1
        Me._optionGridWidth_0.TabStop = True
        Me._optionGridWidth_0.Text = "0.1"
        Me._optionGridWidth_0.UseVisualStyleBackColor = False
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(136, 208)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(73, 28)
        Me.cmdOk.TabIndex = 12
        Me.cmdOk.Text = "2050"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(232, 208)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(73, 28)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "2051"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmGridset
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(321, 248)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGridset"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "2600"
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        CType(Me.optionGridHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optionGridWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
