<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmImageProperty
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents textFieldName As System.Windows.Forms.TextBox
	Public WithEvents _optionFieldType_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optionFieldType_1 As System.Windows.Forms.RadioButton
	Public WithEvents _frameFieldType_0 As System.Windows.Forms.GroupBox
	Public WithEvents labelFieldName As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Picture2 As System.Windows.Forms.PictureBox
	Public WithEvents Picture1 As System.Windows.Forms.PictureBox
	Public WithEvents textFieldNumber As System.Windows.Forms.TextBox
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
	Public dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents checkCentering As System.Windows.Forms.CheckBox
	Public WithEvents checkUpdate As System.Windows.Forms.CheckBox
	Public WithEvents comboImageDir As System.Windows.Forms.ComboBox
	Public WithEvents commandFileDialog As System.Windows.Forms.Button
	Public WithEvents textFileName As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents labelFileName As System.Windows.Forms.Label
	Public WithEvents frameImageData As System.Windows.Forms.GroupBox
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents frameFieldType As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents optionFieldType As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.textFieldName = New System.Windows.Forms.TextBox
        Me._frameFieldType_0 = New System.Windows.Forms.GroupBox
        Me._optionFieldType_0 = New System.Windows.Forms.RadioButton
        Me._optionFieldType_1 = New System.Windows.Forms.RadioButton
        Me.labelFieldName = New System.Windows.Forms.Label
        Me.Picture2 = New System.Windows.Forms.PictureBox
        Me.Picture1 = New System.Windows.Forms.PictureBox
        Me.textFieldNumber = New System.Windows.Forms.TextBox
        Me.Command1 = New System.Windows.Forms.Button
        Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
        Me.frameImageData = New System.Windows.Forms.GroupBox
        Me.checkCentering = New System.Windows.Forms.CheckBox
        Me.checkUpdate = New System.Windows.Forms.CheckBox
        Me.comboImageDir = New System.Windows.Forms.ComboBox
        Me.commandFileDialog = New System.Windows.Forms.Button
        Me.textFileName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.labelFileName = New System.Windows.Forms.Label
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.frameFieldType = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.optionFieldType = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.Frame2.SuspendLayout()
        Me._frameFieldType_0.SuspendLayout()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frameImageData.SuspendLayout()
        CType(Me.frameFieldType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optionFieldType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.textFieldName)
        Me.Frame2.Controls.Add(Me._frameFieldType_0)
        Me.Frame2.Controls.Add(Me.labelFieldName)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(12, 4)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(476, 69)
        Me.Frame2.TabIndex = 0
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "2102"
        '
        'textFieldName
        '
        Me.textFieldName.AcceptsReturn = True
        Me.textFieldName.BackColor = System.Drawing.SystemColors.Window
        Me.textFieldName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.textFieldName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.textFieldName.Location = New System.Drawing.Point(116, 28)
        Me.textFieldName.MaxLength = 20
        Me.textFieldName.Name = "textFieldName"
        Me.textFieldName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.textFieldName.Size = New System.Drawing.Size(134, 18)
        Me.textFieldName.TabIndex = 2
        '
        '_frameFieldType_0
        '
        Me._frameFieldType_0.BackColor = System.Drawing.SystemColors.Control
        Me._frameFieldType_0.Controls.Add(Me._optionFieldType_0)
        Me._frameFieldType_0.Controls.Add(Me._optionFieldType_1)
        Me._frameFieldType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameFieldType.SetIndex(Me._frameFieldType_0, CType(0, Short))
        Me._frameFieldType_0.Location = New System.Drawing.Point(288, 12)
        Me._frameFieldType_0.Name = "_frameFieldType_0"
        Me._frameFieldType_0.Padding = New System.Windows.Forms.Padding(0)
        Me._frameFieldType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frameFieldType_0.Size = New System.Drawing.Size(167, 45)
        Me._frameFieldType_0.TabIndex = 3
        Me._frameFieldType_0.TabStop = False
        Me._frameFieldType_0.Text = "2104"
        '
        '_optionFieldType_0
        '
        Me._optionFieldType_0.BackColor = System.Drawing.SystemColors.Control
        Me._optionFieldType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optionFieldType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionFieldType.SetIndex(Me._optionFieldType_0, CType(0, Short))
        Me._optionFieldType_0.Location = New System.Drawing.Point(11, 14)
        Me._optionFieldType_0.Name = "_optionFieldType_0"
        Me._optionFieldType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optionFieldType_0.Size = New System.Drawing.Size(63, 22)
        Me._optionFieldType_0.TabIndex = 4
        Me._optionFieldType_0.TabStop = True
        Me._optionFieldType_0.Text = "2105"
        Me._optionFieldType_0.UseVisualStyleBackColor = True
        '
        '_optionFieldType_1
        '
        Me._optionFieldType_1.BackColor = System.Drawing.SystemColors.Control
        Me._optionFieldType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optionFieldType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionFieldType.SetIndex(Me._optionFieldType_1, CType(1, Short))
        Me._optionFieldType_1.Location = New System.Drawing.Point(80, 14)
        Me._optionFieldType_1.Name = "_optionFieldType_1"
        Me._optionFieldType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optionFieldType_1.Size = New System.Drawing.Size(74, 22)
        Me._optionFieldType_1.TabIndex = 5
        Me._optionFieldType_1.TabStop = True
        Me._optionFieldType_1.Text = "2106"
        Me._optionFieldType_1.UseVisualStyleBackColor = True
        '
        'labelFieldName
        '
        Me.labelFieldName.BackColor = System.Drawing.SystemColors.Control
        Me.labelFieldName.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelFieldName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelFieldName.Location = New System.Drawing.Point(16, 28)
        Me.labelFieldName.Name = "labelFieldName"
        Me.labelFieldName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelFieldName.Size = New System.Drawing.Size(97, 17)
        Me.labelFieldName.TabIndex = 1
        Me.labelFieldName.Text = "2103"
        '
        'Picture2
        '
        Me.Picture2.BackColor = System.Drawing.SystemColors.Control
        Me.Picture2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture2.Location = New System.Drawing.Point(224, 192)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture2.Size = New System.Drawing.Size(33, 25)
        Me.Picture2.TabIndex = 18
        Me.Picture2.Visible = False
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Control
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(160, 192)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(33, 25)
        Me.Picture1.TabIndex = 17
        Me.Picture1.Visible = False
        '
        'textFieldNumber
        '
        Me.textFieldNumber.AcceptsReturn = True
        Me.textFieldNumber.BackColor = System.Drawing.SystemColors.Window
        Me.textFieldNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.textFieldNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.textFieldNumber.Location = New System.Drawing.Point(134, 254)
        Me.textFieldNumber.MaxLength = 0
        Me.textFieldNumber.Name = "textFieldNumber"
        Me.textFieldNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.textFieldNumber.Size = New System.Drawing.Size(134, 18)
        Me.textFieldNumber.TabIndex = 20
        Me.textFieldNumber.Visible = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(24, 192)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(100, 26)
        Me.Command1.TabIndex = 13
        Me.Command1.Text = "2207"
        Me.Command1.UseVisualStyleBackColor = True
        '
        'frameImageData
        '
        Me.frameImageData.BackColor = System.Drawing.SystemColors.Control
        Me.frameImageData.Controls.Add(Me.checkCentering)
        Me.frameImageData.Controls.Add(Me.checkUpdate)
        Me.frameImageData.Controls.Add(Me.comboImageDir)
        Me.frameImageData.Controls.Add(Me.commandFileDialog)
        Me.frameImageData.Controls.Add(Me.textFileName)
        Me.frameImageData.Controls.Add(Me.Label3)
        Me.frameImageData.Controls.Add(Me.labelFileName)
        Me.frameImageData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameImageData.Location = New System.Drawing.Point(12, 76)
        Me.frameImageData.Name = "frameImageData"
        Me.frameImageData.Padding = New System.Windows.Forms.Padding(0)
        Me.frameImageData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameImageData.Size = New System.Drawing.Size(476, 100)
        Me.frameImageData.TabIndex = 6
        Me.frameImageData.TabStop = False
        Me.frameImageData.Text = "2201"
        '
        'checkCentering
        '
        Me.checkCentering.BackColor = System.Drawing.SystemColors.Control
        Me.checkCentering.Cursor = System.Windows.Forms.Cursors.Default
        Me.checkCentering.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkCentering.Location = New System.Drawing.Point(216, 52)
        Me.checkCentering.Name = "checkCentering"
        Me.checkCentering.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.checkCentering.Size = New System.Drawing.Size(240, 14)
        Me.checkCentering.TabIndex = 12
        Me.checkCentering.Text = "2206"
        Me.checkCentering.UseVisualStyleBackColor = True
        Me.checkCentering.Visible = False
        '
        'checkUpdate
        '
        Me.checkUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.checkUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.checkUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkUpdate.Location = New System.Drawing.Point(216, 72)
        Me.checkUpdate.Name = "checkUpdate"
        Me.checkUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.checkUpdate.Size = New System.Drawing.Size(240, 13)
        Me.checkUpdate.TabIndex = 16
        Me.checkUpdate.Text = "2205"
        Me.checkUpdate.UseVisualStyleBackColor = True
        Me.checkUpdate.Visible = False
        '
        'comboImageDir
        '
        Me.comboImageDir.BackColor = System.Drawing.SystemColors.Window
        Me.comboImageDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboImageDir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboImageDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboImageDir.Location = New System.Drawing.Point(112, 48)
        Me.comboImageDir.Name = "comboImageDir"
        Me.comboImageDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboImageDir.Size = New System.Drawing.Size(82, 20)
        Me.comboImageDir.TabIndex = 11
        '
        'commandFileDialog
        '
        Me.commandFileDialog.BackColor = System.Drawing.SystemColors.Control
        Me.commandFileDialog.Cursor = System.Windows.Forms.Cursors.Default
        Me.commandFileDialog.ForeColor = System.Drawing.SystemColors.ControlText
        Me.commandFileDialog.Location = New System.Drawing.Point(368, 20)
        Me.commandFileDialog.Name = "commandFileDialog"
        Me.commandFileDialog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.commandFileDialog.Size = New System.Drawing.Size(64, 28)
        Me.commandFileDialog.TabIndex = 9
        Me.commandFileDialog.Text = "2203"
        Me.commandFileDialog.UseVisualStyleBackColor = True
        Me.commandFileDialog.Visible = False
        '
        'textFileName
        '
        Me.textFileName.AcceptsReturn = True
        Me.textFileName.BackColor = System.Drawing.SystemColors.Window
        Me.textFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.textFileName.Enabled = False
        Me.textFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.textFileName.Location = New System.Drawing.Point(112, 24)
        Me.textFileName.MaxLength = 0
        Me.textFileName.Name = "textFileName"
        Me.textFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.textFileName.Size = New System.Drawing.Size(224, 18)
        Me.textFileName.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "2204"
        '
        'labelFileName
        '
        Me.labelFileName.BackColor = System.Drawing.SystemColors.Control
        Me.labelFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelFileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelFileName.Location = New System.Drawing.Point(16, 24)
        Me.labelFileName.Name = "labelFileName"
        Me.labelFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelFileName.Size = New System.Drawing.Size(89, 17)
        Me.labelFileName.TabIndex = 7
        Me.labelFileName.Text = "2202"
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(316, 192)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(76, 26)
        Me.cmdOk.TabIndex = 14
        Me.cmdOk.Text = "2050"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(408, 192)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(76, 26)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "2051"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 256)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(106, 17)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "2115"
        Me.Label1.Visible = False
        '
        'frmImageProperty
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(498, 227)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Picture2)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.textFieldNumber)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.frameImageData)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImageProperty"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "2200"
        Me.Frame2.ResumeLayout(False)
        Me._frameFieldType_0.ResumeLayout(False)
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frameImageData.ResumeLayout(False)
        CType(Me.frameFieldType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optionFieldType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
