<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBarcodeProperty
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
	Public WithEvents comboMAXIMode As System.Windows.Forms.ComboBox
	Public WithEvents labelMAXIMode As System.Windows.Forms.Label
	Public WithEvents frameMAXI As System.Windows.Forms.GroupBox
	Public WithEvents comboQRErrorLebel As System.Windows.Forms.ComboBox
	Public WithEvents comboQRModel As System.Windows.Forms.ComboBox
	Public WithEvents labelQRErrorLebel As System.Windows.Forms.Label
	Public WithEvents labelQRModel As System.Windows.Forms.Label
	Public WithEvents frameQR As System.Windows.Forms.GroupBox
	Public WithEvents _optionPDFError_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optionPDFError_0 As System.Windows.Forms.RadioButton
	Public WithEvents textPDFErrorPercentage As System.Windows.Forms.TextBox
	Public WithEvents comboPDFErrorLevel As System.Windows.Forms.ComboBox
	Public WithEvents framePDFError As System.Windows.Forms.GroupBox
	Public WithEvents comboPDFRow As System.Windows.Forms.ComboBox
	Public WithEvents comboPDFColumn As System.Windows.Forms.ComboBox
	Public WithEvents comboPDFAspect As System.Windows.Forms.ComboBox
	Public WithEvents comboPDFModuleAspect As System.Windows.Forms.ComboBox
	Public WithEvents checkPDFType As System.Windows.Forms.CheckBox
	Public WithEvents labelPDFModuleAspect As System.Windows.Forms.Label
	Public WithEvents labelPDFAspect As System.Windows.Forms.Label
	Public WithEvents labelPDFColumn As System.Windows.Forms.Label
	Public WithEvents labelPDFRow As System.Windows.Forms.Label
	Public WithEvents framePDF As System.Windows.Forms.GroupBox
	Public WithEvents textFieldName As System.Windows.Forms.TextBox
	Public WithEvents _optionFieldType_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optionFieldType_1 As System.Windows.Forms.RadioButton
	Public WithEvents _frameFieldType_0 As System.Windows.Forms.GroupBox
	Public WithEvents labelFieldName As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents comboReferenceField As System.Windows.Forms.ComboBox
	Public WithEvents textFieldNumber As System.Windows.Forms.TextBox
	Public WithEvents textBarcodeData As System.Windows.Forms.TextBox
	Public WithEvents comboBarcodeDir As System.Windows.Forms.ComboBox
	Public WithEvents checkEAN128 As System.Windows.Forms.CheckBox
	Public WithEvents comboC128StartCode As System.Windows.Forms.ComboBox
	Public WithEvents checkCheckPrint As System.Windows.Forms.CheckBox
	Public WithEvents comboPointSize As System.Windows.Forms.ComboBox
	Public WithEvents comboNarrowPerWide As System.Windows.Forms.ComboBox
	Public WithEvents checkAddText As System.Windows.Forms.CheckBox
	Public WithEvents checkCheckDigit As System.Windows.Forms.CheckBox
	Public WithEvents textBarcodeHeight As System.Windows.Forms.TextBox
	Public WithEvents textNarrowBar As System.Windows.Forms.TextBox
	Public WithEvents comboBarcodeType As System.Windows.Forms.ComboBox
	Public WithEvents comboTextPos As System.Windows.Forms.ComboBox
	Public WithEvents labelBarcodeDir As System.Windows.Forms.Label
	Public WithEvents labelWidePerNarrow As System.Windows.Forms.Label
	Public WithEvents labelBarcodeHeight As System.Windows.Forms.Label
	Public WithEvents labelNarrowBar As System.Windows.Forms.Label
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents frameBarcode As System.Windows.Forms.GroupBox
	Public WithEvents textRightCharPitch As System.Windows.Forms.TextBox
	Public WithEvents comboFontName2 As System.Windows.Forms.ComboBox
	Public WithEvents comboFontSize2 As System.Windows.Forms.ComboBox
	Public WithEvents textLeftCharPitch As System.Windows.Forms.TextBox
	Public WithEvents labelRightCharPitch As System.Windows.Forms.Label
	Public WithEvents labelLeftCharPitch As System.Windows.Forms.Label
	Public WithEvents frameCharPitch As System.Windows.Forms.GroupBox
	Public WithEvents comboFontName1 As System.Windows.Forms.ComboBox
	Public WithEvents comboFontSize1 As System.Windows.Forms.ComboBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents labelFontSize2 As System.Windows.Forms.Label
	Public WithEvents labelFontSize As System.Windows.Forms.Label
	Public WithEvents labelFontName As System.Windows.Forms.Label
	Public WithEvents labelFontName2 As System.Windows.Forms.Label
	Public WithEvents frameFont As System.Windows.Forms.GroupBox
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents textBarcodeData2 As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents labelReferenceField As System.Windows.Forms.Label
	Public WithEvents labelBacodeData As System.Windows.Forms.Label
	Public WithEvents frameFieldType As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents optionFieldType As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optionPDFError As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.frameMAXI = New System.Windows.Forms.GroupBox
		Me.comboMAXIMode = New System.Windows.Forms.ComboBox
		Me.labelMAXIMode = New System.Windows.Forms.Label
		Me.frameQR = New System.Windows.Forms.GroupBox
		Me.comboQRErrorLebel = New System.Windows.Forms.ComboBox
		Me.comboQRModel = New System.Windows.Forms.ComboBox
		Me.labelQRErrorLebel = New System.Windows.Forms.Label
		Me.labelQRModel = New System.Windows.Forms.Label
		Me.framePDF = New System.Windows.Forms.GroupBox
		Me.framePDFError = New System.Windows.Forms.GroupBox
		Me._optionPDFError_1 = New System.Windows.Forms.RadioButton
		Me._optionPDFError_0 = New System.Windows.Forms.RadioButton
		Me.textPDFErrorPercentage = New System.Windows.Forms.TextBox
		Me.comboPDFErrorLevel = New System.Windows.Forms.ComboBox
		Me.comboPDFRow = New System.Windows.Forms.ComboBox
		Me.comboPDFColumn = New System.Windows.Forms.ComboBox
		Me.comboPDFAspect = New System.Windows.Forms.ComboBox
		Me.comboPDFModuleAspect = New System.Windows.Forms.ComboBox
		Me.checkPDFType = New System.Windows.Forms.CheckBox
		Me.labelPDFModuleAspect = New System.Windows.Forms.Label
		Me.labelPDFAspect = New System.Windows.Forms.Label
		Me.labelPDFColumn = New System.Windows.Forms.Label
		Me.labelPDFRow = New System.Windows.Forms.Label
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.textFieldName = New System.Windows.Forms.TextBox
		Me._frameFieldType_0 = New System.Windows.Forms.GroupBox
		Me._optionFieldType_0 = New System.Windows.Forms.RadioButton
		Me._optionFieldType_1 = New System.Windows.Forms.RadioButton
		Me.labelFieldName = New System.Windows.Forms.Label
		Me.comboReferenceField = New System.Windows.Forms.ComboBox
		Me.textFieldNumber = New System.Windows.Forms.TextBox
		Me.textBarcodeData = New System.Windows.Forms.TextBox
		Me.frameBarcode = New System.Windows.Forms.GroupBox
		Me.comboBarcodeDir = New System.Windows.Forms.ComboBox
		Me.checkEAN128 = New System.Windows.Forms.CheckBox
		Me.comboC128StartCode = New System.Windows.Forms.ComboBox
		Me.checkCheckPrint = New System.Windows.Forms.CheckBox
		Me.comboPointSize = New System.Windows.Forms.ComboBox
		Me.comboNarrowPerWide = New System.Windows.Forms.ComboBox
		Me.checkAddText = New System.Windows.Forms.CheckBox
		Me.checkCheckDigit = New System.Windows.Forms.CheckBox
		Me.textBarcodeHeight = New System.Windows.Forms.TextBox
		Me.textNarrowBar = New System.Windows.Forms.TextBox
		Me.comboBarcodeType = New System.Windows.Forms.ComboBox
		Me.comboTextPos = New System.Windows.Forms.ComboBox
		Me.labelBarcodeDir = New System.Windows.Forms.Label
		Me.labelWidePerNarrow = New System.Windows.Forms.Label
		Me.labelBarcodeHeight = New System.Windows.Forms.Label
		Me.labelNarrowBar = New System.Windows.Forms.Label
		Me.Label14 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.frameFont = New System.Windows.Forms.GroupBox
		Me.textRightCharPitch = New System.Windows.Forms.TextBox
		Me.comboFontName2 = New System.Windows.Forms.ComboBox
		Me.comboFontSize2 = New System.Windows.Forms.ComboBox
		Me.frameCharPitch = New System.Windows.Forms.GroupBox
		Me.textLeftCharPitch = New System.Windows.Forms.TextBox
		Me.labelRightCharPitch = New System.Windows.Forms.Label
		Me.labelLeftCharPitch = New System.Windows.Forms.Label
		Me.comboFontName1 = New System.Windows.Forms.ComboBox
		Me.comboFontSize1 = New System.Windows.Forms.ComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.labelFontSize2 = New System.Windows.Forms.Label
		Me.labelFontSize = New System.Windows.Forms.Label
		Me.labelFontName = New System.Windows.Forms.Label
		Me.labelFontName2 = New System.Windows.Forms.Label
		Me.cmdOk = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.textBarcodeData2 = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.labelReferenceField = New System.Windows.Forms.Label
		Me.labelBacodeData = New System.Windows.Forms.Label
		Me.frameFieldType = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me.optionFieldType = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.optionPDFError = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.frameMAXI.SuspendLayout()
		Me.frameQR.SuspendLayout()
		Me.framePDF.SuspendLayout()
		Me.framePDFError.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me._frameFieldType_0.SuspendLayout()
		Me.frameBarcode.SuspendLayout()
		Me.frameFont.SuspendLayout()
		Me.frameCharPitch.SuspendLayout()
		CType(Me.frameFieldType, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optionFieldType, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optionPDFError, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'frameMAXI
		'
		Me.frameMAXI.BackColor = System.Drawing.SystemColors.Control
		Me.frameMAXI.Controls.Add(Me.comboMAXIMode)
		Me.frameMAXI.Controls.Add(Me.labelMAXIMode)
		Me.frameMAXI.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameMAXI.Location = New System.Drawing.Point(8, 624)
		Me.frameMAXI.Name = "frameMAXI"
		Me.frameMAXI.Padding = New System.Windows.Forms.Padding(0)
		Me.frameMAXI.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameMAXI.Size = New System.Drawing.Size(475, 80)
		Me.frameMAXI.TabIndex = 69
		Me.frameMAXI.TabStop = False
		Me.frameMAXI.Text = "2336"
		'
		'comboMAXIMode
		'
		Me.comboMAXIMode.BackColor = System.Drawing.SystemColors.Window
		Me.comboMAXIMode.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboMAXIMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboMAXIMode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboMAXIMode.Location = New System.Drawing.Point(80, 20)
		Me.comboMAXIMode.Name = "comboMAXIMode"
		Me.comboMAXIMode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboMAXIMode.Size = New System.Drawing.Size(80, 20)
		Me.comboMAXIMode.TabIndex = 70
		'
		'labelMAXIMode
		'
		Me.labelMAXIMode.BackColor = System.Drawing.SystemColors.Control
		Me.labelMAXIMode.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelMAXIMode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelMAXIMode.Location = New System.Drawing.Point(16, 24)
		Me.labelMAXIMode.Name = "labelMAXIMode"
		Me.labelMAXIMode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelMAXIMode.Size = New System.Drawing.Size(60, 17)
		Me.labelMAXIMode.TabIndex = 71
		Me.labelMAXIMode.Text = "2337"
		'
		'frameQR
		'
		Me.frameQR.BackColor = System.Drawing.SystemColors.Control
		Me.frameQR.Controls.Add(Me.comboQRErrorLebel)
		Me.frameQR.Controls.Add(Me.comboQRModel)
		Me.frameQR.Controls.Add(Me.labelQRErrorLebel)
		Me.frameQR.Controls.Add(Me.labelQRModel)
		Me.frameQR.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameQR.Location = New System.Drawing.Point(8, 516)
		Me.frameQR.Name = "frameQR"
		Me.frameQR.Padding = New System.Windows.Forms.Padding(0)
		Me.frameQR.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameQR.Size = New System.Drawing.Size(475, 104)
		Me.frameQR.TabIndex = 59
		Me.frameQR.TabStop = False
		Me.frameQR.Text = "2328"
        '
        'comboQRErrorLebel
        '
        Me.comboQRErrorLebel.BackColor = System.Drawing.SystemColors.Window
        Me.comboQRErrorLebel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboQRErrorLebel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboQRErrorLebel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboQRErrorLebel.Location = New System.Drawing.Point(80, 40)
        Me.comboQRErrorLebel.Name = "comboQRErrorLebel"
        Me.comboQRErrorLebel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboQRErrorLebel.Size = New System.Drawing.Size(80, 20)
        Me.comboQRErrorLebel.TabIndex = 63
        '
        'comboQRModel
        '
        Me.comboQRModel.BackColor = System.Drawing.SystemColors.Window
        Me.comboQRModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboQRModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboQRModel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboQRModel.Location = New System.Drawing.Point(80, 20)
        Me.comboQRModel.Name = "comboQRModel"
        Me.comboQRModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboQRModel.Size = New System.Drawing.Size(80, 20)
        Me.comboQRModel.TabIndex = 61
        '
        'labelQRErrorLebel
        '
        Me.labelQRErrorLebel.BackColor = System.Drawing.SystemColors.Control
        Me.labelQRErrorLebel.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelQRErrorLebel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelQRErrorLebel.Location = New System.Drawing.Point(16, 44)
        Me.labelQRErrorLebel.Name = "labelQRErrorLebel"
        Me.labelQRErrorLebel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelQRErrorLebel.Size = New System.Drawing.Size(60, 13)
        Me.labelQRErrorLebel.TabIndex = 62
        Me.labelQRErrorLebel.Text = "2330"
        '
        'labelQRModel
        '
        Me.labelQRModel.BackColor = System.Drawing.SystemColors.Control
        Me.labelQRModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelQRModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelQRModel.Location = New System.Drawing.Point(16, 24)
        Me.labelQRModel.Name = "labelQRModel"
        Me.labelQRModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelQRModel.Size = New System.Drawing.Size(60, 17)
        Me.labelQRModel.TabIndex = 60
        Me.labelQRModel.Text = "2329"
		'
		'framePDF
		'
		Me.framePDF.BackColor = System.Drawing.SystemColors.Control
		Me.framePDF.Controls.Add(Me.framePDFError)
		Me.framePDF.Controls.Add(Me.comboPDFRow)
		Me.framePDF.Controls.Add(Me.comboPDFColumn)
		Me.framePDF.Controls.Add(Me.comboPDFAspect)
		Me.framePDF.Controls.Add(Me.comboPDFModuleAspect)
		Me.framePDF.Controls.Add(Me.checkPDFType)
		Me.framePDF.Controls.Add(Me.labelPDFModuleAspect)
		Me.framePDF.Controls.Add(Me.labelPDFAspect)
		Me.framePDF.Controls.Add(Me.labelPDFColumn)
		Me.framePDF.Controls.Add(Me.labelPDFRow)
		Me.framePDF.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framePDF.Location = New System.Drawing.Point(8, 404)
		Me.framePDF.Name = "framePDF"
		Me.framePDF.Padding = New System.Windows.Forms.Padding(0)
		Me.framePDF.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framePDF.Size = New System.Drawing.Size(475, 104)
		Me.framePDF.TabIndex = 44
		Me.framePDF.TabStop = False
		Me.framePDF.Text = "2319"
		'
		'framePDFError
		'
		Me.framePDFError.BackColor = System.Drawing.SystemColors.Control
		Me.framePDFError.Controls.Add(Me._optionPDFError_1)
		Me.framePDFError.Controls.Add(Me._optionPDFError_0)
		Me.framePDFError.Controls.Add(Me.textPDFErrorPercentage)
		Me.framePDFError.Controls.Add(Me.comboPDFErrorLevel)
		Me.framePDFError.ForeColor = System.Drawing.SystemColors.ControlText
		Me.framePDFError.Location = New System.Drawing.Point(244, 32)
		Me.framePDFError.Name = "framePDFError"
		Me.framePDFError.Padding = New System.Windows.Forms.Padding(0)
		Me.framePDFError.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.framePDFError.Size = New System.Drawing.Size(213, 65)
		Me.framePDFError.TabIndex = 54
		Me.framePDFError.TabStop = False
		Me.framePDFError.Text = "2325"
		'
		'_optionPDFError_1
		'
		Me._optionPDFError_1.BackColor = System.Drawing.SystemColors.Control
		Me._optionPDFError_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optionPDFError_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optionPDFError.SetIndex(Me._optionPDFError_1, CType(1, Short))
		Me._optionPDFError_1.Location = New System.Drawing.Point(16, 40)
		Me._optionPDFError_1.Name = "_optionPDFError_1"
		Me._optionPDFError_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optionPDFError_1.Size = New System.Drawing.Size(100, 17)
		Me._optionPDFError_1.TabIndex = 57
		Me._optionPDFError_1.TabStop = True
		Me._optionPDFError_1.Text = "2327"
		Me._optionPDFError_1.UseVisualStyleBackColor = True
		'
		'_optionPDFError_0
		'
		Me._optionPDFError_0.BackColor = System.Drawing.SystemColors.Control
		Me._optionPDFError_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optionPDFError_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optionPDFError.SetIndex(Me._optionPDFError_0, CType(0, Short))
		Me._optionPDFError_0.Location = New System.Drawing.Point(16, 20)
		Me._optionPDFError_0.Name = "_optionPDFError_0"
		Me._optionPDFError_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optionPDFError_0.Size = New System.Drawing.Size(100, 17)
		Me._optionPDFError_0.TabIndex = 55
		Me._optionPDFError_0.TabStop = True
		Me._optionPDFError_0.Text = "2326"
		Me._optionPDFError_0.UseVisualStyleBackColor = True
		'
		'textPDFErrorPercentage
		'
		Me.textPDFErrorPercentage.AcceptsReturn = True
		Me.textPDFErrorPercentage.BackColor = System.Drawing.SystemColors.Window
		Me.textPDFErrorPercentage.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textPDFErrorPercentage.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textPDFErrorPercentage.Location = New System.Drawing.Point(120, 16)
		Me.textPDFErrorPercentage.MaxLength = 0
		Me.textPDFErrorPercentage.Name = "textPDFErrorPercentage"
		Me.textPDFErrorPercentage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textPDFErrorPercentage.Size = New System.Drawing.Size(80, 19)
		Me.textPDFErrorPercentage.TabIndex = 56
		Me.textPDFErrorPercentage.Text = "20"
		'
		'comboPDFErrorLevel
		'
		Me.comboPDFErrorLevel.BackColor = System.Drawing.SystemColors.Window
		Me.comboPDFErrorLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboPDFErrorLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboPDFErrorLevel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboPDFErrorLevel.Location = New System.Drawing.Point(120, 36)
		Me.comboPDFErrorLevel.Name = "comboPDFErrorLevel"
		Me.comboPDFErrorLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboPDFErrorLevel.Size = New System.Drawing.Size(80, 20)
		Me.comboPDFErrorLevel.TabIndex = 58
		'
		'comboPDFRow
		'
		Me.comboPDFRow.BackColor = System.Drawing.SystemColors.Window
		Me.comboPDFRow.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboPDFRow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboPDFRow.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboPDFRow.Location = New System.Drawing.Point(140, 76)
		Me.comboPDFRow.Name = "comboPDFRow"
		Me.comboPDFRow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboPDFRow.Size = New System.Drawing.Size(80, 20)
		Me.comboPDFRow.TabIndex = 52
		'
		'comboPDFColumn
		'
		Me.comboPDFColumn.BackColor = System.Drawing.SystemColors.Window
		Me.comboPDFColumn.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboPDFColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboPDFColumn.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboPDFColumn.Location = New System.Drawing.Point(140, 56)
		Me.comboPDFColumn.Name = "comboPDFColumn"
		Me.comboPDFColumn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboPDFColumn.Size = New System.Drawing.Size(80, 20)
		Me.comboPDFColumn.TabIndex = 50
		'
		'comboPDFAspect
		'
		Me.comboPDFAspect.BackColor = System.Drawing.SystemColors.Window
		Me.comboPDFAspect.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboPDFAspect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboPDFAspect.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboPDFAspect.Location = New System.Drawing.Point(140, 36)
		Me.comboPDFAspect.Name = "comboPDFAspect"
		Me.comboPDFAspect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboPDFAspect.Size = New System.Drawing.Size(80, 20)
		Me.comboPDFAspect.TabIndex = 48
		'
		'comboPDFModuleAspect
		'
		Me.comboPDFModuleAspect.BackColor = System.Drawing.SystemColors.Window
		Me.comboPDFModuleAspect.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboPDFModuleAspect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboPDFModuleAspect.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboPDFModuleAspect.Location = New System.Drawing.Point(140, 16)
		Me.comboPDFModuleAspect.Name = "comboPDFModuleAspect"
		Me.comboPDFModuleAspect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboPDFModuleAspect.Size = New System.Drawing.Size(80, 20)
		Me.comboPDFModuleAspect.TabIndex = 46
		'
		'checkPDFType
		'
		Me.checkPDFType.BackColor = System.Drawing.SystemColors.Control
		Me.checkPDFType.Cursor = System.Windows.Forms.Cursors.Default
		Me.checkPDFType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.checkPDFType.Location = New System.Drawing.Point(244, 12)
		Me.checkPDFType.Name = "checkPDFType"
		Me.checkPDFType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.checkPDFType.Size = New System.Drawing.Size(213, 19)
		Me.checkPDFType.TabIndex = 53
		Me.checkPDFType.Text = "2324"
		Me.checkPDFType.UseVisualStyleBackColor = True
		'
		'labelPDFModuleAspect
		'
		Me.labelPDFModuleAspect.BackColor = System.Drawing.SystemColors.Control
		Me.labelPDFModuleAspect.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelPDFModuleAspect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelPDFModuleAspect.Location = New System.Drawing.Point(16, 20)
		Me.labelPDFModuleAspect.Name = "labelPDFModuleAspect"
		Me.labelPDFModuleAspect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelPDFModuleAspect.Size = New System.Drawing.Size(124, 16)
		Me.labelPDFModuleAspect.TabIndex = 45
		Me.labelPDFModuleAspect.Text = "2320"
		'
		'labelPDFAspect
		'
		Me.labelPDFAspect.BackColor = System.Drawing.SystemColors.Control
		Me.labelPDFAspect.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelPDFAspect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelPDFAspect.Location = New System.Drawing.Point(16, 40)
		Me.labelPDFAspect.Name = "labelPDFAspect"
		Me.labelPDFAspect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelPDFAspect.Size = New System.Drawing.Size(124, 16)
		Me.labelPDFAspect.TabIndex = 47
		Me.labelPDFAspect.Text = "2321"
		'
		'labelPDFColumn
		'
		Me.labelPDFColumn.BackColor = System.Drawing.SystemColors.Control
		Me.labelPDFColumn.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelPDFColumn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelPDFColumn.Location = New System.Drawing.Point(16, 60)
		Me.labelPDFColumn.Name = "labelPDFColumn"
		Me.labelPDFColumn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelPDFColumn.Size = New System.Drawing.Size(124, 16)
		Me.labelPDFColumn.TabIndex = 49
		Me.labelPDFColumn.Text = "2322"
		'
		'labelPDFRow
		'
		Me.labelPDFRow.BackColor = System.Drawing.SystemColors.Control
		Me.labelPDFRow.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelPDFRow.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelPDFRow.Location = New System.Drawing.Point(16, 80)
		Me.labelPDFRow.Name = "labelPDFRow"
		Me.labelPDFRow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelPDFRow.Size = New System.Drawing.Size(124, 16)
		Me.labelPDFRow.TabIndex = 51
		Me.labelPDFRow.Text = "2323"
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.textFieldName)
		Me.Frame2.Controls.Add(Me._frameFieldType_0)
		Me.Frame2.Controls.Add(Me.labelFieldName)
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(8, 4)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(475, 68)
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
		Me.textFieldName.Size = New System.Drawing.Size(134, 19)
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
		Me._optionFieldType_0.Location = New System.Drawing.Point(9, 14)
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
		Me._optionFieldType_1.Location = New System.Drawing.Point(76, 16)
		Me._optionFieldType_1.Name = "_optionFieldType_1"
		Me._optionFieldType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optionFieldType_1.Size = New System.Drawing.Size(74, 18)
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
		'comboReferenceField
		'
		Me.comboReferenceField.BackColor = System.Drawing.SystemColors.Window
		Me.comboReferenceField.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboReferenceField.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboReferenceField.Location = New System.Drawing.Point(640, 32)
		Me.comboReferenceField.Name = "comboReferenceField"
		Me.comboReferenceField.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboReferenceField.Size = New System.Drawing.Size(134, 20)
		Me.comboReferenceField.TabIndex = 67
		Me.comboReferenceField.Visible = False
		'
		'textFieldNumber
		'
		Me.textFieldNumber.AcceptsReturn = True
		Me.textFieldNumber.BackColor = System.Drawing.SystemColors.Window
		Me.textFieldNumber.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textFieldNumber.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textFieldNumber.Location = New System.Drawing.Point(640, 8)
		Me.textFieldNumber.MaxLength = 0
		Me.textFieldNumber.Name = "textFieldNumber"
		Me.textFieldNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textFieldNumber.Size = New System.Drawing.Size(134, 19)
		Me.textFieldNumber.TabIndex = 65
		Me.textFieldNumber.Visible = False
		'
		'textBarcodeData
		'
		Me.textBarcodeData.AcceptsReturn = True
		Me.textBarcodeData.BackColor = System.Drawing.SystemColors.Window
		Me.textBarcodeData.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textBarcodeData.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textBarcodeData.Location = New System.Drawing.Point(84, 316)
		Me.textBarcodeData.MaxLength = 100
		Me.textBarcodeData.Name = "textBarcodeData"
		Me.textBarcodeData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textBarcodeData.Size = New System.Drawing.Size(225, 19)
		Me.textBarcodeData.TabIndex = 33
		'
		'frameBarcode
		'
		Me.frameBarcode.BackColor = System.Drawing.SystemColors.Control
		Me.frameBarcode.Controls.Add(Me.comboBarcodeDir)
		Me.frameBarcode.Controls.Add(Me.checkEAN128)
		Me.frameBarcode.Controls.Add(Me.comboC128StartCode)
		Me.frameBarcode.Controls.Add(Me.checkCheckPrint)
		Me.frameBarcode.Controls.Add(Me.comboPointSize)
		Me.frameBarcode.Controls.Add(Me.comboNarrowPerWide)
		Me.frameBarcode.Controls.Add(Me.checkAddText)
		Me.frameBarcode.Controls.Add(Me.checkCheckDigit)
		Me.frameBarcode.Controls.Add(Me.textBarcodeHeight)
		Me.frameBarcode.Controls.Add(Me.textNarrowBar)
		Me.frameBarcode.Controls.Add(Me.comboBarcodeType)
		Me.frameBarcode.Controls.Add(Me.comboTextPos)
		Me.frameBarcode.Controls.Add(Me.labelBarcodeDir)
		Me.frameBarcode.Controls.Add(Me.labelWidePerNarrow)
		Me.frameBarcode.Controls.Add(Me.labelBarcodeHeight)
		Me.frameBarcode.Controls.Add(Me.labelNarrowBar)
		Me.frameBarcode.Controls.Add(Me.Label14)
		Me.frameBarcode.Controls.Add(Me.Label4)
		Me.frameBarcode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameBarcode.Location = New System.Drawing.Point(8, 77)
		Me.frameBarcode.Name = "frameBarcode"
		Me.frameBarcode.Padding = New System.Windows.Forms.Padding(0)
		Me.frameBarcode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameBarcode.Size = New System.Drawing.Size(475, 144)
		Me.frameBarcode.TabIndex = 6
		Me.frameBarcode.TabStop = False
		Me.frameBarcode.Text = "2301"
		'
		'comboBarcodeDir
		'
		Me.comboBarcodeDir.BackColor = System.Drawing.SystemColors.Window
		Me.comboBarcodeDir.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboBarcodeDir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboBarcodeDir.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboBarcodeDir.Location = New System.Drawing.Point(332, 20)
		Me.comboBarcodeDir.Name = "comboBarcodeDir"
		Me.comboBarcodeDir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboBarcodeDir.Size = New System.Drawing.Size(86, 20)
		Me.comboBarcodeDir.TabIndex = 14
		'
		'checkEAN128
		'
		Me.checkEAN128.BackColor = System.Drawing.SystemColors.Control
		Me.checkEAN128.Cursor = System.Windows.Forms.Cursors.Default
		Me.checkEAN128.ForeColor = System.Drawing.SystemColors.ControlText
		Me.checkEAN128.Location = New System.Drawing.Point(12, 98)
		Me.checkEAN128.Name = "checkEAN128"
		Me.checkEAN128.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.checkEAN128.Size = New System.Drawing.Size(169, 16)
		Me.checkEAN128.TabIndex = 12
		Me.checkEAN128.Text = "2335"
		Me.checkEAN128.UseVisualStyleBackColor = True
		'
		'comboC128StartCode
		'
		Me.comboC128StartCode.BackColor = System.Drawing.SystemColors.Window
		Me.comboC128StartCode.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboC128StartCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboC128StartCode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboC128StartCode.Location = New System.Drawing.Point(332, 112)
		Me.comboC128StartCode.Name = "comboC128StartCode"
		Me.comboC128StartCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboC128StartCode.Size = New System.Drawing.Size(86, 20)
		Me.comboC128StartCode.TabIndex = 22
		'
		'checkCheckPrint
		'
		Me.checkCheckPrint.BackColor = System.Drawing.SystemColors.Control
		Me.checkCheckPrint.Cursor = System.Windows.Forms.Cursors.Default
		Me.checkCheckPrint.ForeColor = System.Drawing.SystemColors.ControlText
		Me.checkCheckPrint.Location = New System.Drawing.Point(12, 62)
		Me.checkCheckPrint.Name = "checkCheckPrint"
		Me.checkCheckPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.checkCheckPrint.Size = New System.Drawing.Size(151, 16)
		Me.checkCheckPrint.TabIndex = 10
		Me.checkCheckPrint.Text = "2318"
		Me.checkCheckPrint.UseVisualStyleBackColor = True
		'
		'comboPointSize
		'
		Me.comboPointSize.BackColor = System.Drawing.SystemColors.Window
		Me.comboPointSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboPointSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboPointSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboPointSize.Location = New System.Drawing.Point(332, 112)
		Me.comboPointSize.Name = "comboPointSize"
		Me.comboPointSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboPointSize.Size = New System.Drawing.Size(86, 20)
		Me.comboPointSize.TabIndex = 24
		'
		'comboNarrowPerWide
		'
		Me.comboNarrowPerWide.BackColor = System.Drawing.SystemColors.Window
		Me.comboNarrowPerWide.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboNarrowPerWide.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboNarrowPerWide.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboNarrowPerWide.Location = New System.Drawing.Point(332, 112)
		Me.comboNarrowPerWide.Name = "comboNarrowPerWide"
		Me.comboNarrowPerWide.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboNarrowPerWide.Size = New System.Drawing.Size(86, 20)
		Me.comboNarrowPerWide.TabIndex = 23
		'
		'checkAddText
		'
		Me.checkAddText.BackColor = System.Drawing.SystemColors.Control
		Me.checkAddText.Cursor = System.Windows.Forms.Cursors.Default
		Me.checkAddText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.checkAddText.Location = New System.Drawing.Point(12, 80)
		Me.checkAddText.Name = "checkAddText"
		Me.checkAddText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.checkAddText.Size = New System.Drawing.Size(169, 16)
		Me.checkAddText.TabIndex = 11
		Me.checkAddText.Text = "2306"
		Me.checkAddText.UseVisualStyleBackColor = True
		'
		'checkCheckDigit
		'
		Me.checkCheckDigit.BackColor = System.Drawing.SystemColors.Control
		Me.checkCheckDigit.Cursor = System.Windows.Forms.Cursors.Default
		Me.checkCheckDigit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.checkCheckDigit.Location = New System.Drawing.Point(12, 44)
		Me.checkCheckDigit.Name = "checkCheckDigit"
		Me.checkCheckDigit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.checkCheckDigit.Size = New System.Drawing.Size(169, 16)
		Me.checkCheckDigit.TabIndex = 9
		Me.checkCheckDigit.Text = "2303"
		Me.checkCheckDigit.UseVisualStyleBackColor = True
		'
		'textBarcodeHeight
		'
		Me.textBarcodeHeight.AcceptsReturn = True
		Me.textBarcodeHeight.BackColor = System.Drawing.SystemColors.Window
		Me.textBarcodeHeight.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textBarcodeHeight.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textBarcodeHeight.Location = New System.Drawing.Point(332, 90)
		Me.textBarcodeHeight.MaxLength = 0
		Me.textBarcodeHeight.Name = "textBarcodeHeight"
		Me.textBarcodeHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textBarcodeHeight.Size = New System.Drawing.Size(86, 19)
		Me.textBarcodeHeight.TabIndex = 20
		'
		'textNarrowBar
		'
		Me.textNarrowBar.AcceptsReturn = True
		Me.textNarrowBar.BackColor = System.Drawing.SystemColors.Window
		Me.textNarrowBar.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textNarrowBar.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textNarrowBar.Location = New System.Drawing.Point(332, 68)
		Me.textNarrowBar.MaxLength = 0
		Me.textNarrowBar.Name = "textNarrowBar"
		Me.textNarrowBar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textNarrowBar.Size = New System.Drawing.Size(86, 19)
		Me.textNarrowBar.TabIndex = 18
		'
		'comboBarcodeType
		'
		Me.comboBarcodeType.BackColor = System.Drawing.SystemColors.Window
		Me.comboBarcodeType.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboBarcodeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboBarcodeType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboBarcodeType.Location = New System.Drawing.Point(81, 20)
		Me.comboBarcodeType.Name = "comboBarcodeType"
		Me.comboBarcodeType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboBarcodeType.Size = New System.Drawing.Size(153, 20)
		Me.comboBarcodeType.TabIndex = 8
		'
		'comboTextPos
		'
		Me.comboTextPos.BackColor = System.Drawing.SystemColors.Window
		Me.comboTextPos.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboTextPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboTextPos.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboTextPos.Location = New System.Drawing.Point(332, 44)
		Me.comboTextPos.Name = "comboTextPos"
		Me.comboTextPos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboTextPos.Size = New System.Drawing.Size(86, 20)
		Me.comboTextPos.TabIndex = 16
		'
		'labelBarcodeDir
		'
		Me.labelBarcodeDir.BackColor = System.Drawing.SystemColors.Control
		Me.labelBarcodeDir.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelBarcodeDir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelBarcodeDir.Location = New System.Drawing.Point(264, 22)
		Me.labelBarcodeDir.Name = "labelBarcodeDir"
		Me.labelBarcodeDir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelBarcodeDir.Size = New System.Drawing.Size(64, 17)
		Me.labelBarcodeDir.TabIndex = 13
		Me.labelBarcodeDir.Text = "2309"
		'
		'labelWidePerNarrow
		'
		Me.labelWidePerNarrow.BackColor = System.Drawing.SystemColors.Control
		Me.labelWidePerNarrow.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelWidePerNarrow.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelWidePerNarrow.Location = New System.Drawing.Point(188, 114)
		Me.labelWidePerNarrow.Name = "labelWidePerNarrow"
		Me.labelWidePerNarrow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelWidePerNarrow.Size = New System.Drawing.Size(141, 16)
		Me.labelWidePerNarrow.TabIndex = 21
		Me.labelWidePerNarrow.Text = "2310"
		'
		'labelBarcodeHeight
		'
		Me.labelBarcodeHeight.BackColor = System.Drawing.SystemColors.Control
		Me.labelBarcodeHeight.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelBarcodeHeight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelBarcodeHeight.Location = New System.Drawing.Point(188, 92)
		Me.labelBarcodeHeight.Name = "labelBarcodeHeight"
		Me.labelBarcodeHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelBarcodeHeight.Size = New System.Drawing.Size(141, 16)
		Me.labelBarcodeHeight.TabIndex = 19
		Me.labelBarcodeHeight.Tag = "1380"
		Me.labelBarcodeHeight.Text = "2307"
		'
		'labelNarrowBar
		'
		Me.labelNarrowBar.BackColor = System.Drawing.SystemColors.Control
		Me.labelNarrowBar.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelNarrowBar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelNarrowBar.Location = New System.Drawing.Point(188, 70)
		Me.labelNarrowBar.Name = "labelNarrowBar"
		Me.labelNarrowBar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelNarrowBar.Size = New System.Drawing.Size(141, 16)
		Me.labelNarrowBar.TabIndex = 17
		Me.labelNarrowBar.Text = "2304"
		'
		'Label14
		'
		Me.Label14.BackColor = System.Drawing.SystemColors.Control
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(12, 22)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(62, 17)
		Me.Label14.TabIndex = 7
		Me.Label14.Text = "2302"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(264, 46)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(77, 13)
		Me.Label4.TabIndex = 15
		Me.Label4.Text = "2418"
		'
		'frameFont
		'
		Me.frameFont.BackColor = System.Drawing.SystemColors.Control
		Me.frameFont.Controls.Add(Me.textRightCharPitch)
		Me.frameFont.Controls.Add(Me.comboFontName2)
		Me.frameFont.Controls.Add(Me.comboFontSize2)
		Me.frameFont.Controls.Add(Me.frameCharPitch)
		Me.frameFont.Controls.Add(Me.comboFontName1)
		Me.frameFont.Controls.Add(Me.comboFontSize1)
		Me.frameFont.Controls.Add(Me.Label2)
		Me.frameFont.Controls.Add(Me.labelFontSize2)
		Me.frameFont.Controls.Add(Me.labelFontSize)
		Me.frameFont.Controls.Add(Me.labelFontName)
		Me.frameFont.Controls.Add(Me.labelFontName2)
		Me.frameFont.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameFont.Location = New System.Drawing.Point(8, 224)
		Me.frameFont.Name = "frameFont"
		Me.frameFont.Padding = New System.Windows.Forms.Padding(0)
		Me.frameFont.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameFont.Size = New System.Drawing.Size(475, 80)
		Me.frameFont.TabIndex = 25
		Me.frameFont.TabStop = False
		Me.frameFont.Text = "2311"
		'
		'textRightCharPitch
		'
		Me.textRightCharPitch.AcceptsReturn = True
		Me.textRightCharPitch.BackColor = System.Drawing.SystemColors.Window
		Me.textRightCharPitch.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textRightCharPitch.Enabled = False
		Me.textRightCharPitch.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textRightCharPitch.Location = New System.Drawing.Point(384, 32)
		Me.textRightCharPitch.MaxLength = 4
		Me.textRightCharPitch.Name = "textRightCharPitch"
		Me.textRightCharPitch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textRightCharPitch.Size = New System.Drawing.Size(73, 19)
		Me.textRightCharPitch.TabIndex = 31
		Me.textRightCharPitch.Visible = False
		'
		'comboFontName2
		'
		Me.comboFontName2.BackColor = System.Drawing.SystemColors.Window
		Me.comboFontName2.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboFontName2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboFontName2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboFontName2.Location = New System.Drawing.Point(100, 24)
		Me.comboFontName2.Name = "comboFontName2"
		Me.comboFontName2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboFontName2.Size = New System.Drawing.Size(179, 20)
		Me.comboFontName2.TabIndex = 27
		'
		'comboFontSize2
		'
		Me.comboFontSize2.BackColor = System.Drawing.SystemColors.Window
		Me.comboFontSize2.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboFontSize2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboFontSize2.Location = New System.Drawing.Point(102, 48)
		Me.comboFontSize2.Name = "comboFontSize2"
		Me.comboFontSize2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboFontSize2.Size = New System.Drawing.Size(179, 20)
		Me.comboFontSize2.TabIndex = 29
		'
		'frameCharPitch
		'
		Me.frameCharPitch.BackColor = System.Drawing.SystemColors.Control
		Me.frameCharPitch.Controls.Add(Me.textLeftCharPitch)
		Me.frameCharPitch.Controls.Add(Me.labelRightCharPitch)
		Me.frameCharPitch.Controls.Add(Me.labelLeftCharPitch)
		Me.frameCharPitch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameCharPitch.Location = New System.Drawing.Point(32, 72)
		Me.frameCharPitch.Name = "frameCharPitch"
		Me.frameCharPitch.Padding = New System.Windows.Forms.Padding(0)
		Me.frameCharPitch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameCharPitch.Size = New System.Drawing.Size(159, 72)
		Me.frameCharPitch.TabIndex = 40
		Me.frameCharPitch.TabStop = False
		Me.frameCharPitch.Text = "2314"
		'
		'textLeftCharPitch
		'
		Me.textLeftCharPitch.AcceptsReturn = True
		Me.textLeftCharPitch.BackColor = System.Drawing.SystemColors.Window
		Me.textLeftCharPitch.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textLeftCharPitch.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textLeftCharPitch.Location = New System.Drawing.Point(64, 24)
		Me.textLeftCharPitch.MaxLength = 3
		Me.textLeftCharPitch.Name = "textLeftCharPitch"
		Me.textLeftCharPitch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textLeftCharPitch.Size = New System.Drawing.Size(73, 19)
		Me.textLeftCharPitch.TabIndex = 42
		'
		'labelRightCharPitch
		'
		Me.labelRightCharPitch.BackColor = System.Drawing.SystemColors.Control
		Me.labelRightCharPitch.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelRightCharPitch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelRightCharPitch.Location = New System.Drawing.Point(16, 44)
		Me.labelRightCharPitch.Name = "labelRightCharPitch"
		Me.labelRightCharPitch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelRightCharPitch.Size = New System.Drawing.Size(48, 17)
		Me.labelRightCharPitch.TabIndex = 43
		Me.labelRightCharPitch.Text = "2316"
		Me.labelRightCharPitch.Visible = False
		'
		'labelLeftCharPitch
		'
		Me.labelLeftCharPitch.BackColor = System.Drawing.SystemColors.Control
		Me.labelLeftCharPitch.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelLeftCharPitch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelLeftCharPitch.Location = New System.Drawing.Point(16, 24)
		Me.labelLeftCharPitch.Name = "labelLeftCharPitch"
		Me.labelLeftCharPitch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelLeftCharPitch.Size = New System.Drawing.Size(43, 17)
		Me.labelLeftCharPitch.TabIndex = 41
		Me.labelLeftCharPitch.Text = "2315"
		'
		'comboFontName1
		'
		Me.comboFontName1.BackColor = System.Drawing.SystemColors.Window
		Me.comboFontName1.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboFontName1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboFontName1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboFontName1.Location = New System.Drawing.Point(116, 24)
		Me.comboFontName1.Name = "comboFontName1"
		Me.comboFontName1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboFontName1.Size = New System.Drawing.Size(179, 20)
		Me.comboFontName1.TabIndex = 37
		Me.comboFontName1.Visible = False
		'
		'comboFontSize1
		'
		Me.comboFontSize1.BackColor = System.Drawing.SystemColors.Window
		Me.comboFontSize1.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboFontSize1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboFontSize1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboFontSize1.Location = New System.Drawing.Point(116, 48)
		Me.comboFontSize1.Name = "comboFontSize1"
		Me.comboFontSize1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboFontSize1.Size = New System.Drawing.Size(179, 20)
		Me.comboFontSize1.TabIndex = 39
		Me.comboFontSize1.Visible = False
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Enabled = False
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(288, 34)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(105, 17)
		Me.Label2.TabIndex = 30
		Me.Label2.Text = "2314"
		Me.Label2.Visible = False
		'
		'labelFontSize2
		'
		Me.labelFontSize2.BackColor = System.Drawing.SystemColors.Control
		Me.labelFontSize2.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelFontSize2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelFontSize2.Location = New System.Drawing.Point(16, 50)
		Me.labelFontSize2.Name = "labelFontSize2"
		Me.labelFontSize2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelFontSize2.Size = New System.Drawing.Size(58, 17)
		Me.labelFontSize2.TabIndex = 28
		Me.labelFontSize2.Text = "2405"
		'
		'labelFontSize
		'
		Me.labelFontSize.BackColor = System.Drawing.SystemColors.Control
		Me.labelFontSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelFontSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelFontSize.Location = New System.Drawing.Point(80, 48)
		Me.labelFontSize.Name = "labelFontSize"
		Me.labelFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelFontSize.Size = New System.Drawing.Size(88, 16)
		Me.labelFontSize.TabIndex = 38
		Me.labelFontSize.Text = "2313"
		Me.labelFontSize.Visible = False
		'
		'labelFontName
		'
		Me.labelFontName.BackColor = System.Drawing.SystemColors.Control
		Me.labelFontName.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelFontName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelFontName.Location = New System.Drawing.Point(80, 24)
		Me.labelFontName.Name = "labelFontName"
		Me.labelFontName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelFontName.Size = New System.Drawing.Size(88, 16)
		Me.labelFontName.TabIndex = 36
		Me.labelFontName.Text = "2312"
		Me.labelFontName.Visible = False
		'
		'labelFontName2
		'
		Me.labelFontName2.BackColor = System.Drawing.SystemColors.Control
		Me.labelFontName2.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelFontName2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelFontName2.Location = New System.Drawing.Point(16, 26)
		Me.labelFontName2.Name = "labelFontName2"
		Me.labelFontName2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelFontName2.Size = New System.Drawing.Size(89, 17)
		Me.labelFontName2.TabIndex = 26
		Me.labelFontName2.Text = "2427"
		'
		'cmdOk
		'
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(328, 316)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(73, 29)
		Me.cmdOk.TabIndex = 34
		Me.cmdOk.Text = "2050"
		Me.cmdOk.UseVisualStyleBackColor = True
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(408, 316)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(73, 29)
		Me.cmdCancel.TabIndex = 35
		Me.cmdCancel.Text = "2051"
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'textBarcodeData2
		'
		Me.textBarcodeData2.AcceptsReturn = True
		Me.textBarcodeData2.BackColor = System.Drawing.SystemColors.Window
		Me.textBarcodeData2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textBarcodeData2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textBarcodeData2.Location = New System.Drawing.Point(84, 348)
		Me.textBarcodeData2.MaxLength = 1000
		Me.textBarcodeData2.Multiline = True
		Me.textBarcodeData2.Name = "textBarcodeData2"
		Me.textBarcodeData2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textBarcodeData2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.textBarcodeData2.Size = New System.Drawing.Size(225, 41)
		Me.textBarcodeData2.TabIndex = 68
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(520, 12)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(109, 17)
		Me.Label1.TabIndex = 64
		Me.Label1.Text = "2115"
		Me.Label1.Visible = False
		'
		'labelReferenceField
		'
		Me.labelReferenceField.BackColor = System.Drawing.SystemColors.Control
		Me.labelReferenceField.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelReferenceField.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelReferenceField.Location = New System.Drawing.Point(520, 32)
		Me.labelReferenceField.Name = "labelReferenceField"
		Me.labelReferenceField.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelReferenceField.Size = New System.Drawing.Size(109, 17)
		Me.labelReferenceField.TabIndex = 66
		Me.labelReferenceField.Text = "2116"
		Me.labelReferenceField.Visible = False
		'
		'labelBacodeData
		'
		Me.labelBacodeData.BackColor = System.Drawing.SystemColors.Control
		Me.labelBacodeData.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelBacodeData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelBacodeData.Location = New System.Drawing.Point(8, 320)
		Me.labelBacodeData.Name = "labelBacodeData"
		Me.labelBacodeData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelBacodeData.Size = New System.Drawing.Size(77, 14)
		Me.labelBacodeData.TabIndex = 32
		Me.labelBacodeData.Text = "2317"
		'
		'frmBarcodeProperty
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(492, 716)
		Me.Controls.Add(Me.frameMAXI)
		Me.Controls.Add(Me.frameQR)
		Me.Controls.Add(Me.framePDF)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.comboReferenceField)
		Me.Controls.Add(Me.textFieldNumber)
		Me.Controls.Add(Me.textBarcodeData)
		Me.Controls.Add(Me.frameBarcode)
		Me.Controls.Add(Me.frameFont)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.textBarcodeData2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.labelReferenceField)
		Me.Controls.Add(Me.labelBacodeData)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 58)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmBarcodeProperty"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "2300"
		Me.frameMAXI.ResumeLayout(False)
		Me.frameQR.ResumeLayout(False)
		Me.framePDF.ResumeLayout(False)
		Me.framePDFError.ResumeLayout(False)
		Me.framePDFError.PerformLayout()
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me._frameFieldType_0.ResumeLayout(False)
		Me.frameBarcode.ResumeLayout(False)
		Me.frameBarcode.PerformLayout()
		Me.frameFont.ResumeLayout(False)
		Me.frameFont.PerformLayout()
		Me.frameCharPitch.ResumeLayout(False)
		Me.frameCharPitch.PerformLayout()
		CType(Me.frameFieldType, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optionFieldType, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optionPDFError, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
