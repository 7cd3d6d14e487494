<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmTextProperty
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
	Public WithEvents _frameFieldType_0 As System.Windows.Forms.GroupBox
	Public WithEvents labelFieldName As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents textData As System.Windows.Forms.TextBox
	Public WithEvents frameText As System.Windows.Forms.GroupBox
	Public WithEvents _optionFont_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optionFont_1 As System.Windows.Forms.RadioButton
	Public WithEvents labelFontName As System.Windows.Forms.Label
	Public WithEvents comboFontName1 As System.Windows.Forms.ComboBox
	Public WithEvents labelFontSize As System.Windows.Forms.Label
	Public WithEvents comboFontSize1 As System.Windows.Forms.ComboBox
	Public WithEvents labelFontName2 As System.Windows.Forms.Label
	Public WithEvents comboFontName2 As System.Windows.Forms.ComboBox
	Public WithEvents labelFontSize2 As System.Windows.Forms.Label
	Public WithEvents comboFontSize2 As System.Windows.Forms.ComboBox
	Public WithEvents checkBold As System.Windows.Forms.CheckBox
	Public WithEvents checkUnderline As System.Windows.Forms.CheckBox
	Public WithEvents checkItalic As System.Windows.Forms.CheckBox
	Public WithEvents cmdTextColor As System.Windows.Forms.Button
	Public WithEvents labelTextColor As System.Windows.Forms.Label
	Public WithEvents frameFont As System.Windows.Forms.GroupBox
	Public WithEvents checkBackColor As System.Windows.Forms.CheckBox
	Public WithEvents cmdBackColor As System.Windows.Forms.Button
	Public WithEvents labelBackColor As System.Windows.Forms.Label
	Public WithEvents labelBrushStyle As System.Windows.Forms.Label
	Public WithEvents comboBrushStyle As System.Windows.Forms.ComboBox
	Public WithEvents frameBack As System.Windows.Forms.GroupBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents comboTextPos As System.Windows.Forms.ComboBox
	Public WithEvents checkVertCentering As System.Windows.Forms.CheckBox
	Public WithEvents labelDirection As System.Windows.Forms.Label
	Public WithEvents comboDirection As System.Windows.Forms.ComboBox
	Public WithEvents labelWriting As System.Windows.Forms.Label
	Public WithEvents comboWriting As System.Windows.Forms.ComboBox
	Public WithEvents frameCharPitch As System.Windows.Forms.GroupBox
	Public WithEvents labelLeftCharPitch As System.Windows.Forms.Label
	Public WithEvents textLeftCharPitch As System.Windows.Forms.TextBox
	Public WithEvents labelRightCharPitch As System.Windows.Forms.Label
	Public WithEvents textRightCharPitch As System.Windows.Forms.TextBox
	Public WithEvents labelLinePitch As System.Windows.Forms.Label
	Public WithEvents textLinePitch As System.Windows.Forms.TextBox
	Public WithEvents frameLayout As System.Windows.Forms.GroupBox
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents frameFieldType As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents optionFieldType As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optionFont As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.textFieldName = New System.Windows.Forms.TextBox
		Me._frameFieldType_0 = New System.Windows.Forms.GroupBox
		Me._optionFieldType_0 = New System.Windows.Forms.RadioButton
		Me._optionFieldType_1 = New System.Windows.Forms.RadioButton
		Me.labelFieldName = New System.Windows.Forms.Label
		Me.frameText = New System.Windows.Forms.GroupBox
		Me.textData = New System.Windows.Forms.TextBox
		Me.frameFont = New System.Windows.Forms.GroupBox
		Me._optionFont_0 = New System.Windows.Forms.RadioButton
		Me._optionFont_1 = New System.Windows.Forms.RadioButton
		Me.labelFontName = New System.Windows.Forms.Label
		Me.comboFontName1 = New System.Windows.Forms.ComboBox
		Me.labelFontSize = New System.Windows.Forms.Label
		Me.comboFontSize1 = New System.Windows.Forms.ComboBox
		Me.labelFontName2 = New System.Windows.Forms.Label
		Me.comboFontName2 = New System.Windows.Forms.ComboBox
		Me.labelFontSize2 = New System.Windows.Forms.Label
		Me.comboFontSize2 = New System.Windows.Forms.ComboBox
		Me.checkBold = New System.Windows.Forms.CheckBox
		Me.checkUnderline = New System.Windows.Forms.CheckBox
		Me.checkItalic = New System.Windows.Forms.CheckBox
		Me.cmdTextColor = New System.Windows.Forms.Button
		Me.labelTextColor = New System.Windows.Forms.Label
		Me.frameBack = New System.Windows.Forms.GroupBox
		Me.checkBackColor = New System.Windows.Forms.CheckBox
		Me.cmdBackColor = New System.Windows.Forms.Button
		Me.labelBackColor = New System.Windows.Forms.Label
		Me.labelBrushStyle = New System.Windows.Forms.Label
		Me.comboBrushStyle = New System.Windows.Forms.ComboBox
		Me.frameLayout = New System.Windows.Forms.GroupBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.comboTextPos = New System.Windows.Forms.ComboBox
		Me.checkVertCentering = New System.Windows.Forms.CheckBox
		Me.labelDirection = New System.Windows.Forms.Label
		Me.comboDirection = New System.Windows.Forms.ComboBox
		Me.labelWriting = New System.Windows.Forms.Label
		Me.comboWriting = New System.Windows.Forms.ComboBox
		Me.frameCharPitch = New System.Windows.Forms.GroupBox
		Me.labelLeftCharPitch = New System.Windows.Forms.Label
		Me.textLeftCharPitch = New System.Windows.Forms.TextBox
		Me.labelRightCharPitch = New System.Windows.Forms.Label
		Me.textRightCharPitch = New System.Windows.Forms.TextBox
		Me.labelLinePitch = New System.Windows.Forms.Label
		Me.textLinePitch = New System.Windows.Forms.TextBox
		Me.cmdOk = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.frameFieldType = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me.optionFieldType = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.optionFont = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.Frame2.SuspendLayout()
		Me._frameFieldType_0.SuspendLayout()
		Me.frameText.SuspendLayout()
		Me.frameFont.SuspendLayout()
		Me.frameBack.SuspendLayout()
		Me.frameLayout.SuspendLayout()
		Me.frameCharPitch.SuspendLayout()
		CType(Me.frameFieldType, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optionFieldType, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optionFont, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Frame2
		'
		Me.Frame2.Controls.Add(Me.textFieldName)
		Me.Frame2.Controls.Add(Me._frameFieldType_0)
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
		'_frameFieldType_0
		'
		Me._frameFieldType_0.Controls.Add(Me._optionFieldType_0)
		Me._frameFieldType_0.Controls.Add(Me._optionFieldType_1)
		Me.frameFieldType.SetIndex(Me._frameFieldType_0, CType(0, Short))
		Me._frameFieldType_0.Location = New System.Drawing.Point(288, 12)
		Me._frameFieldType_0.Name = "_frameFieldType_0"
		Me._frameFieldType_0.Size = New System.Drawing.Size(167, 45)
		Me._frameFieldType_0.TabIndex = 3
		Me._frameFieldType_0.TabStop = False
		Me._frameFieldType_0.Text = "2104"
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
		'frameText
		'
		Me.frameText.Controls.Add(Me.textData)
		Me.frameText.Location = New System.Drawing.Point(12, 76)
		Me.frameText.Name = "frameText"
		Me.frameText.Size = New System.Drawing.Size(476, 88)
		Me.frameText.TabIndex = 6
		Me.frameText.TabStop = False
		Me.frameText.Text = "2470"
		'
		'textData
		'
		Me.textData.AcceptsReturn = True
		Me.textData.Location = New System.Drawing.Point(12, 18)
		Me.textData.MaxLength = 1000
		Me.textData.Multiline = True
		Me.textData.Name = "textData"
		Me.textData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.textData.Size = New System.Drawing.Size(452, 60)
		Me.textData.TabIndex = 7
		'
		'frameFont
		'
		Me.frameFont.Controls.Add(Me._optionFont_0)
		Me.frameFont.Controls.Add(Me._optionFont_1)
		Me.frameFont.Controls.Add(Me.labelFontName)
		Me.frameFont.Controls.Add(Me.comboFontName1)
		Me.frameFont.Controls.Add(Me.labelFontSize)
		Me.frameFont.Controls.Add(Me.comboFontSize1)
		Me.frameFont.Controls.Add(Me.labelFontName2)
		Me.frameFont.Controls.Add(Me.comboFontName2)
		Me.frameFont.Controls.Add(Me.labelFontSize2)
		Me.frameFont.Controls.Add(Me.comboFontSize2)
		Me.frameFont.Controls.Add(Me.checkBold)
		Me.frameFont.Controls.Add(Me.checkUnderline)
		Me.frameFont.Controls.Add(Me.checkItalic)
		Me.frameFont.Controls.Add(Me.cmdTextColor)
		Me.frameFont.Controls.Add(Me.labelTextColor)
		Me.frameFont.Location = New System.Drawing.Point(12, 168)
		Me.frameFont.Name = "frameFont"
		Me.frameFont.Size = New System.Drawing.Size(476, 148)
		Me.frameFont.TabIndex = 8
		Me.frameFont.TabStop = False
		Me.frameFont.Text = "2311"
		'
		'_optionFont_0
		'
		Me.optionFont.SetIndex(Me._optionFont_0, CType(0, Short))
		Me._optionFont_0.Location = New System.Drawing.Point(12, 16)
		Me._optionFont_0.Name = "_optionFont_0"
		Me._optionFont_0.Size = New System.Drawing.Size(212, 20)
		Me._optionFont_0.TabIndex = 9
		Me._optionFont_0.TabStop = True
		Me._optionFont_0.Text = "2471"
		'
		'_optionFont_1
		'
		Me.optionFont.SetIndex(Me._optionFont_1, CType(1, Short))
		Me._optionFont_1.Location = New System.Drawing.Point(240, 16)
		Me._optionFont_1.Name = "_optionFont_1"
		Me._optionFont_1.Size = New System.Drawing.Size(224, 20)
		Me._optionFont_1.TabIndex = 14
		Me._optionFont_1.TabStop = True
		Me._optionFont_1.Text = "2472"
		'
		'labelFontName
		'
		Me.labelFontName.Location = New System.Drawing.Point(12, 42)
		Me.labelFontName.Name = "labelFontName"
		Me.labelFontName.Size = New System.Drawing.Size(88, 17)
		Me.labelFontName.TabIndex = 10
		Me.labelFontName.Text = "2312"
		'
		'comboFontName1
		'
		Me.comboFontName1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboFontName1.Location = New System.Drawing.Point(100, 40)
		Me.comboFontName1.Name = "comboFontName1"
		Me.comboFontName1.Size = New System.Drawing.Size(124, 20)
		Me.comboFontName1.TabIndex = 11
		'
		'labelFontSize
		'
		Me.labelFontSize.Location = New System.Drawing.Point(12, 66)
		Me.labelFontSize.Name = "labelFontSize"
		Me.labelFontSize.Size = New System.Drawing.Size(88, 17)
		Me.labelFontSize.TabIndex = 12
		Me.labelFontSize.Text = "2313"
		'
		'comboFontSize1
		'
		Me.comboFontSize1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboFontSize1.Location = New System.Drawing.Point(100, 64)
		Me.comboFontSize1.Name = "comboFontSize1"
		Me.comboFontSize1.Size = New System.Drawing.Size(124, 20)
		Me.comboFontSize1.TabIndex = 13
		'
		'labelFontName2
		'
		Me.labelFontName2.Location = New System.Drawing.Point(240, 42)
		Me.labelFontName2.Name = "labelFontName2"
		Me.labelFontName2.Size = New System.Drawing.Size(92, 17)
		Me.labelFontName2.TabIndex = 15
		Me.labelFontName2.Text = "2427"
		'
		'comboFontName2
		'
		Me.comboFontName2.Location = New System.Drawing.Point(332, 40)
		Me.comboFontName2.Name = "comboFontName2"
		Me.comboFontName2.Size = New System.Drawing.Size(132, 20)
		Me.comboFontName2.TabIndex = 16
		'
		'labelFontSize2
		'
		Me.labelFontSize2.Location = New System.Drawing.Point(240, 66)
		Me.labelFontSize2.Name = "labelFontSize2"
		Me.labelFontSize2.Size = New System.Drawing.Size(92, 17)
		Me.labelFontSize2.TabIndex = 17
		Me.labelFontSize2.Text = "2405"
		'
		'comboFontSize2
		'
		Me.comboFontSize2.Location = New System.Drawing.Point(332, 64)
		Me.comboFontSize2.Name = "comboFontSize2"
		Me.comboFontSize2.Size = New System.Drawing.Size(132, 20)
		Me.comboFontSize2.TabIndex = 18
		'
		'checkBold
		'
		Me.checkBold.Location = New System.Drawing.Point(12, 92)
		Me.checkBold.Name = "checkBold"
		Me.checkBold.Size = New System.Drawing.Size(96, 18)
		Me.checkBold.TabIndex = 19
		Me.checkBold.Text = "2478"
		'
		'checkUnderline
		'
		Me.checkUnderline.Location = New System.Drawing.Point(112, 92)
		Me.checkUnderline.Name = "checkUnderline"
		Me.checkUnderline.Size = New System.Drawing.Size(112, 18)
		Me.checkUnderline.TabIndex = 20
		Me.checkUnderline.Text = "2479"
		'
		'checkItalic
		'
		Me.checkItalic.Location = New System.Drawing.Point(240, 92)
		Me.checkItalic.Name = "checkItalic"
		Me.checkItalic.Size = New System.Drawing.Size(96, 18)
		Me.checkItalic.TabIndex = 21
		Me.checkItalic.Text = "2480"
		'
		'cmdTextColor
		'
		Me.cmdTextColor.Location = New System.Drawing.Point(12, 114)
		Me.cmdTextColor.Name = "cmdTextColor"
		Me.cmdTextColor.Size = New System.Drawing.Size(160, 26)
		Me.cmdTextColor.TabIndex = 22
		Me.cmdTextColor.Text = "2481"
		'
		'labelTextColor
		'
		Me.labelTextColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.labelTextColor.Location = New System.Drawing.Point(180, 118)
		Me.labelTextColor.Name = "labelTextColor"
		Me.labelTextColor.Size = New System.Drawing.Size(44, 18)
		'
		'frameBack
		'
		Me.frameBack.Controls.Add(Me.checkBackColor)
		Me.frameBack.Controls.Add(Me.cmdBackColor)
		Me.frameBack.Controls.Add(Me.labelBackColor)
		Me.frameBack.Controls.Add(Me.labelBrushStyle)
		Me.frameBack.Controls.Add(Me.comboBrushStyle)
		Me.frameBack.Location = New System.Drawing.Point(12, 320)
		Me.frameBack.Name = "frameBack"
		Me.frameBack.Size = New System.Drawing.Size(476, 76)
		Me.frameBack.TabIndex = 23
		Me.frameBack.TabStop = False
		'
		'checkBackColor
		'
		Me.checkBackColor.Location = New System.Drawing.Point(12, 18)
		Me.checkBackColor.Name = "checkBackColor"
		Me.checkBackColor.Size = New System.Drawing.Size(212, 20)
		Me.checkBackColor.TabIndex = 24
		Me.checkBackColor.Text = "2483"
		'
		'cmdBackColor
		'
		Me.cmdBackColor.Location = New System.Drawing.Point(240, 14)
		Me.cmdBackColor.Name = "cmdBackColor"
		Me.cmdBackColor.Size = New System.Drawing.Size(160, 26)
		Me.cmdBackColor.TabIndex = 25
		Me.cmdBackColor.Text = "2482"
		'
		'labelBackColor
		'
		Me.labelBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.labelBackColor.Location = New System.Drawing.Point(408, 18)
		Me.labelBackColor.Name = "labelBackColor"
		Me.labelBackColor.Size = New System.Drawing.Size(44, 18)
		'
		'labelBrushStyle
		'
		Me.labelBrushStyle.Location = New System.Drawing.Point(12, 48)
		Me.labelBrushStyle.Name = "labelBrushStyle"
		Me.labelBrushStyle.Size = New System.Drawing.Size(88, 17)
		Me.labelBrushStyle.TabIndex = 26
		Me.labelBrushStyle.Text = "2484"
		'
		'comboBrushStyle
		'
		Me.comboBrushStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboBrushStyle.Location = New System.Drawing.Point(100, 46)
		Me.comboBrushStyle.Name = "comboBrushStyle"
		Me.comboBrushStyle.Size = New System.Drawing.Size(180, 20)
		Me.comboBrushStyle.TabIndex = 27
		'
		'frameLayout
		'
		Me.frameLayout.Controls.Add(Me.Label4)
		Me.frameLayout.Controls.Add(Me.comboTextPos)
		Me.frameLayout.Controls.Add(Me.checkVertCentering)
		Me.frameLayout.Controls.Add(Me.labelDirection)
		Me.frameLayout.Controls.Add(Me.comboDirection)
		Me.frameLayout.Controls.Add(Me.labelWriting)
		Me.frameLayout.Controls.Add(Me.comboWriting)
		Me.frameLayout.Controls.Add(Me.frameCharPitch)
		Me.frameLayout.Controls.Add(Me.labelLinePitch)
		Me.frameLayout.Controls.Add(Me.textLinePitch)
		Me.frameLayout.Location = New System.Drawing.Point(12, 400)
		Me.frameLayout.Name = "frameLayout"
		Me.frameLayout.Size = New System.Drawing.Size(476, 124)
		Me.frameLayout.TabIndex = 28
		Me.frameLayout.TabStop = False
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(12, 20)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(88, 17)
		Me.Label4.TabIndex = 29
		Me.Label4.Text = "2418"
		'
		'comboTextPos
		'
		Me.comboTextPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboTextPos.Location = New System.Drawing.Point(100, 18)
		Me.comboTextPos.Name = "comboTextPos"
		Me.comboTextPos.Size = New System.Drawing.Size(124, 20)
		Me.comboTextPos.TabIndex = 30
		'
		'checkVertCentering
		'
		Me.checkVertCentering.Location = New System.Drawing.Point(240, 18)
		Me.checkVertCentering.Name = "checkVertCentering"
		Me.checkVertCentering.Size = New System.Drawing.Size(224, 20)
		Me.checkVertCentering.TabIndex = 31
		Me.checkVertCentering.Text = "2494"
		'
		'labelDirection
		'
		Me.labelDirection.Location = New System.Drawing.Point(12, 46)
		Me.labelDirection.Name = "labelDirection"
		Me.labelDirection.Size = New System.Drawing.Size(88, 17)
		Me.labelDirection.TabIndex = 32
		Me.labelDirection.Text = "2496"
		'
		'comboDirection
		'
		Me.comboDirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboDirection.Location = New System.Drawing.Point(100, 44)
		Me.comboDirection.Name = "comboDirection"
		Me.comboDirection.Size = New System.Drawing.Size(124, 20)
		Me.comboDirection.TabIndex = 33
		'
		'labelWriting
		'
		Me.labelWriting.Location = New System.Drawing.Point(240, 46)
		Me.labelWriting.Name = "labelWriting"
		Me.labelWriting.Size = New System.Drawing.Size(92, 17)
		Me.labelWriting.TabIndex = 34
		Me.labelWriting.Text = "2497"
		'
		'comboWriting
		'
		Me.comboWriting.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboWriting.Location = New System.Drawing.Point(332, 44)
		Me.comboWriting.Name = "comboWriting"
		Me.comboWriting.Size = New System.Drawing.Size(132, 20)
		Me.comboWriting.TabIndex = 35
		'
		'frameCharPitch
		'
		Me.frameCharPitch.Controls.Add(Me.labelLeftCharPitch)
		Me.frameCharPitch.Controls.Add(Me.textLeftCharPitch)
		Me.frameCharPitch.Controls.Add(Me.labelRightCharPitch)
		Me.frameCharPitch.Controls.Add(Me.textRightCharPitch)
		Me.frameCharPitch.Location = New System.Drawing.Point(6, 68)
		Me.frameCharPitch.Name = "frameCharPitch"
		Me.frameCharPitch.Size = New System.Drawing.Size(224, 48)
		Me.frameCharPitch.TabIndex = 36
		Me.frameCharPitch.TabStop = False
		Me.frameCharPitch.Text = "2314"
		'
		'labelLeftCharPitch
		'
		Me.labelLeftCharPitch.Location = New System.Drawing.Point(6, 22)
		Me.labelLeftCharPitch.Name = "labelLeftCharPitch"
		Me.labelLeftCharPitch.Size = New System.Drawing.Size(48, 17)
		Me.labelLeftCharPitch.TabIndex = 37
		Me.labelLeftCharPitch.Text = "2315"
		'
		'textLeftCharPitch
		'
		Me.textLeftCharPitch.Location = New System.Drawing.Point(54, 20)
		Me.textLeftCharPitch.MaxLength = 5
		Me.textLeftCharPitch.Name = "textLeftCharPitch"
		Me.textLeftCharPitch.Size = New System.Drawing.Size(50, 18)
		Me.textLeftCharPitch.TabIndex = 38
		'
		'labelRightCharPitch
		'
		Me.labelRightCharPitch.Location = New System.Drawing.Point(114, 22)
		Me.labelRightCharPitch.Name = "labelRightCharPitch"
		Me.labelRightCharPitch.Size = New System.Drawing.Size(48, 17)
		Me.labelRightCharPitch.TabIndex = 39
		Me.labelRightCharPitch.Text = "2316"
		'
		'textRightCharPitch
		'
		Me.textRightCharPitch.Location = New System.Drawing.Point(162, 20)
		Me.textRightCharPitch.MaxLength = 5
		Me.textRightCharPitch.Name = "textRightCharPitch"
		Me.textRightCharPitch.Size = New System.Drawing.Size(50, 18)
		Me.textRightCharPitch.TabIndex = 40
		'
		'labelLinePitch
		'
		Me.labelLinePitch.Location = New System.Drawing.Point(240, 90)
		Me.labelLinePitch.Name = "labelLinePitch"
		Me.labelLinePitch.Size = New System.Drawing.Size(164, 17)
		Me.labelLinePitch.TabIndex = 41
		Me.labelLinePitch.Text = "2495"
		'
		'textLinePitch
		'
		Me.textLinePitch.Location = New System.Drawing.Point(412, 88)
		Me.textLinePitch.MaxLength = 5
		Me.textLinePitch.Name = "textLinePitch"
		Me.textLinePitch.Size = New System.Drawing.Size(52, 18)
		Me.textLinePitch.TabIndex = 42
		'
		'cmdOk
		'
		Me.cmdOk.Location = New System.Drawing.Point(316, 532)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.Size = New System.Drawing.Size(76, 26)
		Me.cmdOk.TabIndex = 43
		Me.cmdOk.Text = "2050"
		'
		'cmdCancel
		'
		Me.cmdCancel.Location = New System.Drawing.Point(408, 532)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(76, 26)
		Me.cmdCancel.TabIndex = 44
		Me.cmdCancel.Text = "2051"
		'
		'frmTextProperty
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(498, 568)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.frameText)
		Me.Controls.Add(Me.frameFont)
		Me.Controls.Add(Me.frameBack)
		Me.Controls.Add(Me.frameLayout)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.cmdCancel)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmTextProperty"
		Me.ShowInTaskbar = False
		Me.Text = "2469"
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me._frameFieldType_0.ResumeLayout(False)
		Me.frameText.ResumeLayout(False)
		Me.frameText.PerformLayout()
		Me.frameFont.ResumeLayout(False)
		Me.frameBack.ResumeLayout(False)
		Me.frameLayout.ResumeLayout(False)
		Me.frameLayout.PerformLayout()
		Me.frameCharPitch.ResumeLayout(False)
		Me.frameCharPitch.PerformLayout()
		CType(Me.frameFieldType, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optionFieldType, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optionFont, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
End Class
