<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmGraphicsProperty
	Inherits System.Windows.Forms.Form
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
	Public WithEvents textFieldName As System.Windows.Forms.TextBox
	Public WithEvents _optionFieldType_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optionFieldType_1 As System.Windows.Forms.RadioButton
	Public WithEvents frameFieldType As System.Windows.Forms.GroupBox
	Public WithEvents labelFieldName As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents labelPenWidth As System.Windows.Forms.Label
	Public WithEvents textPenWidth As System.Windows.Forms.TextBox
	Public WithEvents labelLineType As System.Windows.Forms.Label
	Public WithEvents comboLineType As System.Windows.Forms.ComboBox
	Public WithEvents labelPenColor As System.Windows.Forms.Label
	Public WithEvents _pictureColor_0 As System.Windows.Forms.PictureBox
	Public WithEvents _cmdColor_0 As System.Windows.Forms.Button
	Public WithEvents frameLine As System.Windows.Forms.GroupBox
	Public WithEvents labelBrushStyle As System.Windows.Forms.Label
	Public WithEvents comboBrushStyle As System.Windows.Forms.ComboBox
	Public WithEvents labelBrushColor As System.Windows.Forms.Label
	Public WithEvents _pictureColor_1 As System.Windows.Forms.PictureBox
	Public WithEvents _cmdColor_1 As System.Windows.Forms.Button
	Public WithEvents checkRoundRect As System.Windows.Forms.CheckBox
	Public WithEvents labelCornerSize As System.Windows.Forms.Label
	Public WithEvents textCornerSize As System.Windows.Forms.TextBox
	Public WithEvents frameFill As System.Windows.Forms.GroupBox
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents optionFieldType As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents pictureColor As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
	Public WithEvents cmdColor As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.textFieldName = New System.Windows.Forms.TextBox
        Me.frameFieldType = New System.Windows.Forms.GroupBox
        Me._optionFieldType_0 = New System.Windows.Forms.RadioButton
        Me._optionFieldType_1 = New System.Windows.Forms.RadioButton
        Me.labelFieldName = New System.Windows.Forms.Label
        Me.frameLine = New System.Windows.Forms.GroupBox
        Me.labelPenWidth = New System.Windows.Forms.Label
        Me.textPenWidth = New System.Windows.Forms.TextBox
        Me.labelLineType = New System.Windows.Forms.Label
        Me.comboLineType = New System.Windows.Forms.ComboBox
        Me.labelPenColor = New System.Windows.Forms.Label
        Me._pictureColor_0 = New System.Windows.Forms.PictureBox
        Me._cmdColor_0 = New System.Windows.Forms.Button
        Me.frameFill = New System.Windows.Forms.GroupBox
        Me.labelBrushStyle = New System.Windows.Forms.Label
        Me.comboBrushStyle = New System.Windows.Forms.ComboBox
        Me.labelBrushColor = New System.Windows.Forms.Label
        Me._pictureColor_1 = New System.Windows.Forms.PictureBox
        Me._cmdColor_1 = New System.Windows.Forms.Button
        Me.checkRoundRect = New System.Windows.Forms.CheckBox
        Me.labelCornerSize = New System.Windows.Forms.Label
        Me.textCornerSize = New System.Windows.Forms.TextBox
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.optionFieldType = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.pictureColor = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
        Me.cmdColor = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.Frame2.SuspendLayout()
        Me.frameFieldType.SuspendLayout()
        Me.frameLine.SuspendLayout()
        Me.frameFill.SuspendLayout()
        CType(Me._pictureColor_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._pictureColor_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optionFieldType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.textFieldName)
        Me.Frame2.Controls.Add(Me.frameFieldType)
        Me.Frame2.Controls.Add(Me.labelFieldName)
        Me.Frame2.Location = New System.Drawing.Point(12, 4)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(476, 69)
        Me.Frame2.TabIndex = 0
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "2102"
        '
        'textFieldName
        '
        Me.textFieldName.Location = New System.Drawing.Point(116, 28)
        Me.textFieldName.MaxLength = 20
        Me.textFieldName.Name = "textFieldName"
        Me.textFieldName.Size = New System.Drawing.Size(134, 18)
        Me.textFieldName.TabIndex = 2
        '
        'frameFieldType
        '
        Me.frameFieldType.Controls.Add(Me._optionFieldType_0)
        Me.frameFieldType.Controls.Add(Me._optionFieldType_1)
        Me.frameFieldType.Location = New System.Drawing.Point(288, 12)
        Me.frameFieldType.Name = "frameFieldType"
        Me.frameFieldType.Size = New System.Drawing.Size(167, 45)
        Me.frameFieldType.TabIndex = 3
        Me.frameFieldType.TabStop = False
        Me.frameFieldType.Text = "2104"
        '
        '_optionFieldType_0
        '
        Me.optionFieldType.SetIndex(Me._optionFieldType_0, CType(0, Short))
        Me._optionFieldType_0.Location = New System.Drawing.Point(11, 14)
        Me._optionFieldType_0.Name = "_optionFieldType_0"
        Me._optionFieldType_0.Size = New System.Drawing.Size(63, 22)
        Me._optionFieldType_0.TabIndex = 4
        Me._optionFieldType_0.TabStop = True
        Me._optionFieldType_0.Text = "2105"
        '
        '_optionFieldType_1
        '
        Me.optionFieldType.SetIndex(Me._optionFieldType_1, CType(1, Short))
        Me._optionFieldType_1.Location = New System.Drawing.Point(80, 14)
        Me._optionFieldType_1.Name = "_optionFieldType_1"
        Me._optionFieldType_1.Size = New System.Drawing.Size(74, 22)
        Me._optionFieldType_1.TabIndex = 5
        Me._optionFieldType_1.TabStop = True
        Me._optionFieldType_1.Text = "2106"
        '
        'labelFieldName
        '
        Me.labelFieldName.Location = New System.Drawing.Point(16, 28)
        Me.labelFieldName.Name = "labelFieldName"
        Me.labelFieldName.Size = New System.Drawing.Size(97, 17)
        Me.labelFieldName.TabIndex = 1
        Me.labelFieldName.Text = "2103"
        '
        'frameLine
        '
        Me.frameLine.Controls.Add(Me.labelPenWidth)
        Me.frameLine.Controls.Add(Me.textPenWidth)
        Me.frameLine.Controls.Add(Me.labelLineType)
        Me.frameLine.Controls.Add(Me.comboLineType)
        Me.frameLine.Controls.Add(Me.labelPenColor)
        Me.frameLine.Controls.Add(Me._pictureColor_0)
        Me.frameLine.Controls.Add(Me._cmdColor_0)
        Me.frameLine.Location = New System.Drawing.Point(12, 76)
        Me.frameLine.Name = "frameLine"
        Me.frameLine.Size = New System.Drawing.Size(476, 84)
        Me.frameLine.TabIndex = 6
        Me.frameLine.TabStop = False
        Me.frameLine.Text = "2801"
        '
        'labelPenWidth
        '
        Me.labelPenWidth.Location = New System.Drawing.Point(16, 24)
        Me.labelPenWidth.Name = "labelPenWidth"
        Me.labelPenWidth.Size = New System.Drawing.Size(120, 17)
        Me.labelPenWidth.TabIndex = 7
        Me.labelPenWidth.Text = "2802"
        '
        'textPenWidth
        '
        Me.textPenWidth.Location = New System.Drawing.Point(140, 22)
        Me.textPenWidth.MaxLength = 2
        Me.textPenWidth.Name = "textPenWidth"
        Me.textPenWidth.Size = New System.Drawing.Size(40, 18)
        Me.textPenWidth.TabIndex = 8
        '
        'labelLineType
        '
        Me.labelLineType.Location = New System.Drawing.Point(232, 24)
        Me.labelLineType.Name = "labelLineType"
        Me.labelLineType.Size = New System.Drawing.Size(84, 17)
        Me.labelLineType.TabIndex = 9
        Me.labelLineType.Text = "2805"
        '
        'comboLineType
        '
        Me.comboLineType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboLineType.Location = New System.Drawing.Point(320, 20)
        Me.comboLineType.Name = "comboLineType"
        Me.comboLineType.Size = New System.Drawing.Size(136, 20)
        Me.comboLineType.TabIndex = 10
        '
        'labelPenColor
        '
        Me.labelPenColor.Location = New System.Drawing.Point(16, 52)
        Me.labelPenColor.Name = "labelPenColor"
        Me.labelPenColor.Size = New System.Drawing.Size(120, 17)
        Me.labelPenColor.TabIndex = 11
        Me.labelPenColor.Text = "2803"
        '
        '_pictureColor_0
        '
        Me._pictureColor_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pictureColor.SetIndex(Me._pictureColor_0, CType(0, Short))
        Me._pictureColor_0.Location = New System.Drawing.Point(140, 48)
        Me._pictureColor_0.Name = "_pictureColor_0"
        Me._pictureColor_0.Size = New System.Drawing.Size(40, 24)
        Me._pictureColor_0.TabStop = False
        '
        '_cmdColor_0
        '
        Me.cmdColor.SetIndex(Me._cmdColor_0, CType(0, Short))
        Me._cmdColor_0.Location = New System.Drawing.Point(192, 47)
        Me._cmdColor_0.Name = "_cmdColor_0"
        Me._cmdColor_0.Size = New System.Drawing.Size(90, 26)
        Me._cmdColor_0.TabIndex = 12
        Me._cmdColor_0.Text = "2804"
        '
        'frameFill
        '
        Me.frameFill.Controls.Add(Me.labelBrushStyle)
        Me.frameFill.Controls.Add(Me.comboBrushStyle)
        Me.frameFill.Controls.Add(Me.labelBrushColor)
        Me.frameFill.Controls.Add(Me._pictureColor_1)
        Me.frameFill.Controls.Add(Me._cmdColor_1)
        Me.frameFill.Controls.Add(Me.checkRoundRect)
        Me.frameFill.Controls.Add(Me.labelCornerSize)
        Me.frameFill.Controls.Add(Me.textCornerSize)
        Me.frameFill.Location = New System.Drawing.Point(12, 164)
        Me.frameFill.Name = "frameFill"
        Me.frameFill.Size = New System.Drawing.Size(476, 112)
        Me.frameFill.TabIndex = 13
        Me.frameFill.TabStop = False
        Me.frameFill.Text = "2806"
        '
        'labelBrushStyle
        '
        Me.labelBrushStyle.Location = New System.Drawing.Point(16, 24)
        Me.labelBrushStyle.Name = "labelBrushStyle"
        Me.labelBrushStyle.Size = New System.Drawing.Size(120, 17)
        Me.labelBrushStyle.TabIndex = 14
        Me.labelBrushStyle.Text = "2807"
        '
        'comboBrushStyle
        '
        Me.comboBrushStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBrushStyle.Location = New System.Drawing.Point(140, 20)
        Me.comboBrushStyle.MaxDropDownItems = 13
        Me.comboBrushStyle.Name = "comboBrushStyle"
        Me.comboBrushStyle.Size = New System.Drawing.Size(176, 20)
        Me.comboBrushStyle.TabIndex = 15
        '
        'labelBrushColor
        '
        Me.labelBrushColor.Location = New System.Drawing.Point(16, 52)
        Me.labelBrushColor.Name = "labelBrushColor"
        Me.labelBrushColor.Size = New System.Drawing.Size(120, 17)
        Me.labelBrushColor.TabIndex = 16
        Me.labelBrushColor.Text = "2808"
        '
        '_pictureColor_1
        '
        Me._pictureColor_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pictureColor.SetIndex(Me._pictureColor_1, CType(1, Short))
        Me._pictureColor_1.Location = New System.Drawing.Point(140, 48)
        Me._pictureColor_1.Name = "_pictureColor_1"
        Me._pictureColor_1.Size = New System.Drawing.Size(40, 24)
        Me._pictureColor_1.TabStop = False
        '
        '_cmdColor_1
        '
        Me.cmdColor.SetIndex(Me._cmdColor_1, CType(1, Short))
        Me._cmdColor_1.Location = New System.Drawing.Point(192, 47)
        Me._cmdColor_1.Name = "_cmdColor_1"
        Me._cmdColor_1.Size = New System.Drawing.Size(90, 26)
        Me._cmdColor_1.TabIndex = 17
        Me._cmdColor_1.Text = "2804"
        '
        'checkRoundRect
        '
        Me.checkRoundRect.Location = New System.Drawing.Point(16, 82)
        Me.checkRoundRect.Name = "checkRoundRect"
        Me.checkRoundRect.Size = New System.Drawing.Size(200, 20)
        Me.checkRoundRect.TabIndex = 18
        Me.checkRoundRect.Text = "2809"
        '
        'labelCornerSize
        '
        Me.labelCornerSize.Location = New System.Drawing.Point(232, 84)
        Me.labelCornerSize.Name = "labelCornerSize"
        Me.labelCornerSize.Size = New System.Drawing.Size(140, 17)
        Me.labelCornerSize.TabIndex = 19
        Me.labelCornerSize.Text = "2810"
        '
        'textCornerSize
        '
        Me.textCornerSize.Location = New System.Drawing.Point(376, 82)
        Me.textCornerSize.MaxLength = 4
        Me.textCornerSize.Name = "textCornerSize"
        Me.textCornerSize.Size = New System.Drawing.Size(48, 18)
        Me.textCornerSize.TabIndex = 20
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(316, 286)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(76, 26)
        Me.cmdOk.TabIndex = 21
        Me.cmdOk.Text = "2050"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(408, 286)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(76, 26)
        Me.cmdCancel.TabIndex = 22
        Me.cmdCancel.Text = "2051"
        '
        'frmGraphicsProperty
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(498, 322)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.frameLine)
        Me.Controls.Add(Me.frameFill)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGraphicsProperty"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "2800"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.frameFieldType.ResumeLayout(False)
        Me.frameLine.ResumeLayout(False)
        Me.frameLine.PerformLayout()
        Me.frameFill.ResumeLayout(False)
        Me.frameFill.PerformLayout()
        CType(Me._pictureColor_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._pictureColor_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optionFieldType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
