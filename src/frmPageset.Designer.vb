Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPageset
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
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents checkLabelLayout As System.Windows.Forms.CheckBox
	Public WithEvents textVertPitch As System.Windows.Forms.TextBox
	Public WithEvents textHorzPitch As System.Windows.Forms.TextBox
	Public WithEvents textLabelHeight As System.Windows.Forms.TextBox
	Public WithEvents textLabelWidth As System.Windows.Forms.TextBox
	Public WithEvents textNumVertSheet As System.Windows.Forms.TextBox
	Public WithEvents textNumHorzSheet As System.Windows.Forms.TextBox
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
	Public WithEvents Text6 As System.Windows.Forms.TextBox
	Public WithEvents Text5 As System.Windows.Forms.TextBox
	Public WithEvents Text4 As System.Windows.Forms.TextBox
	Public WithEvents Text3 As System.Windows.Forms.TextBox
	Public WithEvents Label17 As System.Windows.Forms.Label
	Public WithEvents Label16 As System.Windows.Forms.Label
	Public WithEvents Label15 As System.Windows.Forms.Label
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents Frame7 As System.Windows.Forms.GroupBox
	Public WithEvents Text2 As System.Windows.Forms.TextBox
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents Frame6 As System.Windows.Forms.GroupBox
	Public WithEvents PaperName As System.Windows.Forms.TextBox
	Public WithEvents textPaperGap As System.Windows.Forms.TextBox
	Public WithEvents textPaperWidth As System.Windows.Forms.TextBox
	Public WithEvents textPaperHeight As System.Windows.Forms.TextBox
	Public WithEvents Label21 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents _optionPaperType_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optionPaperType_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optionPaperType_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optionPaperType_0 As System.Windows.Forms.RadioButton
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents optionPaperType As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Command1 = New System.Windows.Forms.Button
		Me.Frame4 = New System.Windows.Forms.GroupBox
		Me.checkLabelLayout = New System.Windows.Forms.CheckBox
		Me.textVertPitch = New System.Windows.Forms.TextBox
		Me.textHorzPitch = New System.Windows.Forms.TextBox
		Me.textLabelHeight = New System.Windows.Forms.TextBox
		Me.textLabelWidth = New System.Windows.Forms.TextBox
		Me.textNumVertSheet = New System.Windows.Forms.TextBox
		Me.textNumHorzSheet = New System.Windows.Forms.TextBox
		Me.Label11 = New System.Windows.Forms.Label
		Me.Label10 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Frame7 = New System.Windows.Forms.GroupBox
		Me.Text6 = New System.Windows.Forms.TextBox
		Me.Text5 = New System.Windows.Forms.TextBox
		Me.Text4 = New System.Windows.Forms.TextBox
		Me.Text3 = New System.Windows.Forms.TextBox
		Me.Label17 = New System.Windows.Forms.Label
		Me.Label16 = New System.Windows.Forms.Label
		Me.Label15 = New System.Windows.Forms.Label
		Me.Label14 = New System.Windows.Forms.Label
		Me.Frame6 = New System.Windows.Forms.GroupBox
		Me.Text2 = New System.Windows.Forms.TextBox
		Me.Text1 = New System.Windows.Forms.TextBox
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label12 = New System.Windows.Forms.Label
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.PaperName = New System.Windows.Forms.TextBox
		Me.textPaperGap = New System.Windows.Forms.TextBox
		Me.textPaperWidth = New System.Windows.Forms.TextBox
		Me.textPaperHeight = New System.Windows.Forms.TextBox
		Me.Label21 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me._optionPaperType_3 = New System.Windows.Forms.RadioButton
		Me._optionPaperType_2 = New System.Windows.Forms.RadioButton
		Me._optionPaperType_1 = New System.Windows.Forms.RadioButton
		Me._optionPaperType_0 = New System.Windows.Forms.RadioButton
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOk = New System.Windows.Forms.Button
		Me.optionPaperType = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.Frame4.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.Frame7.SuspendLayout()
		Me.Frame6.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.Frame2.SuspendLayout()
		CType(Me.optionPaperType, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Command1
		'
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(232, 240)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(105, 25)
		Me.Command1.TabIndex = 34
		Me.Command1.Text = "6020"
		Me.Command1.UseVisualStyleBackColor = True
		'
		'Frame4
		'
		Me.Frame4.BackColor = System.Drawing.SystemColors.Control
		Me.Frame4.Controls.Add(Me.checkLabelLayout)
		Me.Frame4.Controls.Add(Me.textVertPitch)
		Me.Frame4.Controls.Add(Me.textHorzPitch)
		Me.Frame4.Controls.Add(Me.textLabelHeight)
		Me.Frame4.Controls.Add(Me.textLabelWidth)
		Me.Frame4.Controls.Add(Me.textNumVertSheet)
		Me.Frame4.Controls.Add(Me.textNumHorzSheet)
		Me.Frame4.Controls.Add(Me.Label11)
		Me.Frame4.Controls.Add(Me.Label10)
		Me.Frame4.Controls.Add(Me.Label9)
		Me.Frame4.Controls.Add(Me.Label8)
		Me.Frame4.Controls.Add(Me.Label7)
		Me.Frame4.Controls.Add(Me.Label6)
		Me.Frame4.Controls.Add(Me.Label5)
		Me.Frame4.Controls.Add(Me.Label2)
		Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame4.Location = New System.Drawing.Point(18, 342)
		Me.Frame4.Name = "Frame4"
		Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame4.Size = New System.Drawing.Size(481, 81)
		Me.Frame4.TabIndex = 0
		Me.Frame4.TabStop = False
		'
		'checkLabelLayout
		'
		Me.checkLabelLayout.BackColor = System.Drawing.SystemColors.Control
		Me.checkLabelLayout.Cursor = System.Windows.Forms.Cursors.Default
		Me.checkLabelLayout.ForeColor = System.Drawing.SystemColors.ControlText
		Me.checkLabelLayout.Location = New System.Drawing.Point(16, 0)
		Me.checkLabelLayout.Name = "checkLabelLayout"
		Me.checkLabelLayout.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.checkLabelLayout.Size = New System.Drawing.Size(97, 17)
		Me.checkLabelLayout.TabIndex = 1
		Me.checkLabelLayout.Text = "2014"
		Me.checkLabelLayout.UseVisualStyleBackColor = False
		'
		'textVertPitch
		'
		Me.textVertPitch.AcceptsReturn = True
		Me.textVertPitch.BackColor = System.Drawing.SystemColors.Window
		Me.textVertPitch.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textVertPitch.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textVertPitch.Location = New System.Drawing.Point(400, 48)
		Me.textVertPitch.MaxLength = 0
		Me.textVertPitch.Name = "textVertPitch"
		Me.textVertPitch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textVertPitch.Size = New System.Drawing.Size(47, 20)
		Me.textVertPitch.TabIndex = 47
		'
		'textHorzPitch
		'
		Me.textHorzPitch.AcceptsReturn = True
		Me.textHorzPitch.BackColor = System.Drawing.SystemColors.Window
		Me.textHorzPitch.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textHorzPitch.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textHorzPitch.Location = New System.Drawing.Point(400, 23)
		Me.textHorzPitch.MaxLength = 0
		Me.textHorzPitch.Name = "textHorzPitch"
		Me.textHorzPitch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textHorzPitch.Size = New System.Drawing.Size(47, 20)
		Me.textHorzPitch.TabIndex = 40
		'
		'textLabelHeight
		'
		Me.textLabelHeight.AcceptsReturn = True
		Me.textLabelHeight.BackColor = System.Drawing.SystemColors.Window
		Me.textLabelHeight.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textLabelHeight.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textLabelHeight.Location = New System.Drawing.Point(264, 48)
		Me.textLabelHeight.MaxLength = 0
		Me.textLabelHeight.Name = "textLabelHeight"
		Me.textLabelHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textLabelHeight.Size = New System.Drawing.Size(47, 20)
		Me.textLabelHeight.TabIndex = 45
		'
		'textLabelWidth
		'
		Me.textLabelWidth.AcceptsReturn = True
		Me.textLabelWidth.BackColor = System.Drawing.SystemColors.Window
		Me.textLabelWidth.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textLabelWidth.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textLabelWidth.Location = New System.Drawing.Point(264, 24)
		Me.textLabelWidth.MaxLength = 0
		Me.textLabelWidth.Name = "textLabelWidth"
		Me.textLabelWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textLabelWidth.Size = New System.Drawing.Size(47, 20)
		Me.textLabelWidth.TabIndex = 38
		'
		'textNumVertSheet
		'
		Me.textNumVertSheet.AcceptsReturn = True
		Me.textNumVertSheet.BackColor = System.Drawing.SystemColors.Window
		Me.textNumVertSheet.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textNumVertSheet.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textNumVertSheet.Location = New System.Drawing.Point(140, 48)
		Me.textNumVertSheet.MaxLength = 0
		Me.textNumVertSheet.Name = "textNumVertSheet"
		Me.textNumVertSheet.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textNumVertSheet.Size = New System.Drawing.Size(25, 20)
		Me.textNumVertSheet.TabIndex = 43
		'
		'textNumHorzSheet
		'
		Me.textNumHorzSheet.AcceptsReturn = True
		Me.textNumHorzSheet.BackColor = System.Drawing.SystemColors.Window
		Me.textNumHorzSheet.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textNumHorzSheet.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textNumHorzSheet.Location = New System.Drawing.Point(140, 24)
		Me.textNumHorzSheet.MaxLength = 0
		Me.textNumHorzSheet.Name = "textNumHorzSheet"
		Me.textNumHorzSheet.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textNumHorzSheet.Size = New System.Drawing.Size(25, 20)
		Me.textNumHorzSheet.TabIndex = 36
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(316, 48)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(80, 17)
		Me.Label11.TabIndex = 46
		Me.Label11.Text = "2022"
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(316, 24)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(80, 16)
		Me.Label10.TabIndex = 39
		Me.Label10.Text = "2018"
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(176, 52)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(82, 16)
		Me.Label9.TabIndex = 44
		Me.Label9.Text = "2021"
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(176, 24)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(82, 16)
		Me.Label8.TabIndex = 37
		Me.Label8.Text = "2017"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(88, 48)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(49, 16)
		Me.Label7.TabIndex = 42
		Me.Label7.Text = "2020"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(88, 24)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(49, 16)
		Me.Label6.TabIndex = 35
		Me.Label6.Text = "2016"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(12, 48)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(68, 17)
		Me.Label5.TabIndex = 41
		Me.Label5.Text = "2019"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(12, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(68, 16)
		Me.Label2.TabIndex = 18
		Me.Label2.Text = "2015"
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.Frame7)
		Me.Frame1.Controls.Add(Me.Frame6)
		Me.Frame1.Controls.Add(Me.Frame3)
		Me.Frame1.Controls.Add(Me.Frame2)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(12, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(517, 219)
		Me.Frame1.TabIndex = 2
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "2001"
		'
		'Frame7
		'
		Me.Frame7.BackColor = System.Drawing.SystemColors.Control
		Me.Frame7.Controls.Add(Me.Text6)
		Me.Frame7.Controls.Add(Me.Text5)
		Me.Frame7.Controls.Add(Me.Text4)
		Me.Frame7.Controls.Add(Me.Text3)
		Me.Frame7.Controls.Add(Me.Label17)
		Me.Frame7.Controls.Add(Me.Label16)
		Me.Frame7.Controls.Add(Me.Label15)
		Me.Frame7.Controls.Add(Me.Label14)
		Me.Frame7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame7.Location = New System.Drawing.Point(200, 134)
		Me.Frame7.Name = "Frame7"
		Me.Frame7.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame7.Size = New System.Drawing.Size(296, 69)
		Me.Frame7.TabIndex = 23
		Me.Frame7.TabStop = False
		Me.Frame7.Text = "6001"
		'
		'Text6
		'
		Me.Text6.AcceptsReturn = True
		Me.Text6.BackColor = System.Drawing.SystemColors.Window
		Me.Text6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text6.Location = New System.Drawing.Point(222, 44)
		Me.Text6.MaxLength = 0
		Me.Text6.Name = "Text6"
		Me.Text6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text6.Size = New System.Drawing.Size(53, 18)
		Me.Text6.TabIndex = 31
		Me.Text6.Text = "Text6"
		'
		'Text5
		'
		Me.Text5.AcceptsReturn = True
		Me.Text5.BackColor = System.Drawing.SystemColors.Window
		Me.Text5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text5.Location = New System.Drawing.Point(222, 22)
		Me.Text5.MaxLength = 0
		Me.Text5.Name = "Text5"
		Me.Text5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text5.Size = New System.Drawing.Size(53, 18)
		Me.Text5.TabIndex = 29
		Me.Text5.Text = "Text5"
		'
		'Text4
		'
		Me.Text4.AcceptsReturn = True
		Me.Text4.BackColor = System.Drawing.SystemColors.Window
		Me.Text4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text4.Location = New System.Drawing.Point(80, 44)
		Me.Text4.MaxLength = 0
		Me.Text4.Name = "Text4"
		Me.Text4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text4.Size = New System.Drawing.Size(53, 18)
		Me.Text4.TabIndex = 27
		Me.Text4.Text = "Text4"
		'
		'Text3
		'
		Me.Text3.AcceptsReturn = True
		Me.Text3.BackColor = System.Drawing.SystemColors.Window
		Me.Text3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text3.Location = New System.Drawing.Point(80, 20)
		Me.Text3.MaxLength = 0
		Me.Text3.Name = "Text3"
		Me.Text3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text3.Size = New System.Drawing.Size(53, 19)
		Me.Text3.TabIndex = 25
		Me.Text3.Text = "Text3"
		'
		'Label17
		'
		Me.Label17.BackColor = System.Drawing.SystemColors.Control
		Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label17.Location = New System.Drawing.Point(156, 46)
		Me.Label17.Name = "Label17"
		Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label17.Size = New System.Drawing.Size(51, 13)
		Me.Label17.TabIndex = 30
		Me.Label17.Text = "6005"
		'
		'Label16
		'
		Me.Label16.BackColor = System.Drawing.SystemColors.Control
		Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label16.Location = New System.Drawing.Point(156, 24)
		Me.Label16.Name = "Label16"
		Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label16.Size = New System.Drawing.Size(43, 13)
		Me.Label16.TabIndex = 28
		Me.Label16.Text = "6004"
		'
		'Label15
		'
		Me.Label15.BackColor = System.Drawing.SystemColors.Control
		Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label15.Location = New System.Drawing.Point(14, 44)
		Me.Label15.Name = "Label15"
		Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label15.Size = New System.Drawing.Size(53, 13)
		Me.Label15.TabIndex = 26
		Me.Label15.Text = "6003"
		'
		'Label14
		'
		Me.Label14.BackColor = System.Drawing.SystemColors.Control
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(14, 22)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(47, 11)
		Me.Label14.TabIndex = 24
		Me.Label14.Text = "6002"
		'
		'Frame6
		'
		Me.Frame6.BackColor = System.Drawing.SystemColors.Control
		Me.Frame6.Controls.Add(Me.Text2)
		Me.Frame6.Controls.Add(Me.Text1)
		Me.Frame6.Controls.Add(Me.Label13)
		Me.Frame6.Controls.Add(Me.Label12)
		Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame6.Location = New System.Drawing.Point(20, 134)
		Me.Frame6.Name = "Frame6"
		Me.Frame6.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame6.Size = New System.Drawing.Size(153, 67)
		Me.Frame6.TabIndex = 17
		Me.Frame6.TabStop = False
		Me.Frame6.Text = "6000"
		'
		'Text2
		'
		Me.Text2.AcceptsReturn = True
		Me.Text2.BackColor = System.Drawing.SystemColors.Window
		Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text2.Location = New System.Drawing.Point(72, 40)
		Me.Text2.MaxLength = 0
		Me.Text2.Name = "Text2"
		Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text2.Size = New System.Drawing.Size(53, 18)
		Me.Text2.TabIndex = 22
		Me.Text2.Text = "Text2"
		'
		'Text1
		'
		Me.Text1.AcceptsReturn = True
		Me.Text1.BackColor = System.Drawing.SystemColors.Window
		Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text1.Location = New System.Drawing.Point(72, 20)
		Me.Text1.MaxLength = 0
		Me.Text1.Name = "Text1"
		Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text1.Size = New System.Drawing.Size(53, 18)
		Me.Text1.TabIndex = 20
		Me.Text1.Text = "Text1"
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.SystemColors.Control
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(14, 42)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(49, 13)
		Me.Label13.TabIndex = 21
		Me.Label13.Text = "6003"
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(14, 22)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(45, 17)
		Me.Label12.TabIndex = 19
		Me.Label12.Text = "6002"
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.PaperName)
		Me.Frame3.Controls.Add(Me.textPaperGap)
		Me.Frame3.Controls.Add(Me.textPaperWidth)
		Me.Frame3.Controls.Add(Me.textPaperHeight)
		Me.Frame3.Controls.Add(Me.Label21)
		Me.Frame3.Controls.Add(Me.Label1)
		Me.Frame3.Controls.Add(Me.Label4)
		Me.Frame3.Controls.Add(Me.Label3)
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(200, 18)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(296, 107)
		Me.Frame3.TabIndex = 16
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "2007"
		'
		'PaperName
		'
		Me.PaperName.AcceptsReturn = True
		Me.PaperName.BackColor = System.Drawing.SystemColors.Window
		Me.PaperName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.PaperName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PaperName.Location = New System.Drawing.Point(94, 16)
		Me.PaperName.MaxLength = 0
		Me.PaperName.Name = "PaperName"
		Me.PaperName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PaperName.Size = New System.Drawing.Size(187, 19)
		Me.PaperName.TabIndex = 9
		Me.PaperName.Text = "PaperName"
		'
		'textPaperGap
		'
		Me.textPaperGap.AcceptsReturn = True
		Me.textPaperGap.BackColor = System.Drawing.SystemColors.Window
		Me.textPaperGap.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textPaperGap.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textPaperGap.Location = New System.Drawing.Point(132, 84)
		Me.textPaperGap.MaxLength = 0
		Me.textPaperGap.Name = "textPaperGap"
		Me.textPaperGap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textPaperGap.Size = New System.Drawing.Size(50, 18)
		Me.textPaperGap.TabIndex = 15
		'
		'textPaperWidth
		'
		Me.textPaperWidth.AcceptsReturn = True
		Me.textPaperWidth.BackColor = System.Drawing.SystemColors.Window
		Me.textPaperWidth.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textPaperWidth.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textPaperWidth.Location = New System.Drawing.Point(132, 62)
		Me.textPaperWidth.MaxLength = 0
		Me.textPaperWidth.Name = "textPaperWidth"
		Me.textPaperWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textPaperWidth.Size = New System.Drawing.Size(50, 18)
		Me.textPaperWidth.TabIndex = 13
		'
		'textPaperHeight
		'
		Me.textPaperHeight.AcceptsReturn = True
		Me.textPaperHeight.BackColor = System.Drawing.SystemColors.Window
		Me.textPaperHeight.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.textPaperHeight.ForeColor = System.Drawing.SystemColors.WindowText
		Me.textPaperHeight.Location = New System.Drawing.Point(132, 40)
		Me.textPaperHeight.MaxLength = 0
		Me.textPaperHeight.Name = "textPaperHeight"
		Me.textPaperHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.textPaperHeight.Size = New System.Drawing.Size(50, 18)
		Me.textPaperHeight.TabIndex = 11
		'
		'Label21
		'
		Me.Label21.BackColor = System.Drawing.SystemColors.Control
		Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label21.Location = New System.Drawing.Point(16, 18)
		Me.Label21.Name = "Label21"
		Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label21.Size = New System.Drawing.Size(80, 17)
		Me.Label21.TabIndex = 8
		Me.Label21.Text = "2052"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 84)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(104, 16)
		Me.Label1.TabIndex = 14
		Me.Label1.Text = "2010"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(16, 62)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(104, 16)
		Me.Label4.TabIndex = 12
		Me.Label4.Text = "2009"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 40)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(104, 16)
		Me.Label3.TabIndex = 10
		Me.Label3.Text = "2008"
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me._optionPaperType_3)
		Me.Frame2.Controls.Add(Me._optionPaperType_2)
		Me.Frame2.Controls.Add(Me._optionPaperType_1)
		Me.Frame2.Controls.Add(Me._optionPaperType_0)
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(20, 18)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(153, 107)
		Me.Frame2.TabIndex = 3
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "2002"
		'
		'_optionPaperType_3
		'
		Me._optionPaperType_3.BackColor = System.Drawing.SystemColors.Control
		Me._optionPaperType_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optionPaperType_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optionPaperType.SetIndex(Me._optionPaperType_3, CType(3, Short))
		Me._optionPaperType_3.Location = New System.Drawing.Point(12, 80)
		Me._optionPaperType_3.Name = "_optionPaperType_3"
		Me._optionPaperType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optionPaperType_3.Size = New System.Drawing.Size(133, 16)
		Me._optionPaperType_3.TabIndex = 7
		Me._optionPaperType_3.TabStop = True
		Me._optionPaperType_3.Text = "2006"
		Me._optionPaperType_3.UseVisualStyleBackColor = False
		Me._optionPaperType_3.Visible = False
		'
		'_optionPaperType_2
		'
		Me._optionPaperType_2.BackColor = System.Drawing.SystemColors.Control
		Me._optionPaperType_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optionPaperType_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optionPaperType.SetIndex(Me._optionPaperType_2, CType(2, Short))
		Me._optionPaperType_2.Location = New System.Drawing.Point(12, 60)
		Me._optionPaperType_2.Name = "_optionPaperType_2"
		Me._optionPaperType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optionPaperType_2.Size = New System.Drawing.Size(133, 16)
		Me._optionPaperType_2.TabIndex = 6
		Me._optionPaperType_2.TabStop = True
		Me._optionPaperType_2.Text = "2005"
		Me._optionPaperType_2.UseVisualStyleBackColor = False
		'
		'_optionPaperType_1
		'
		Me._optionPaperType_1.BackColor = System.Drawing.SystemColors.Control
		Me._optionPaperType_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optionPaperType_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optionPaperType.SetIndex(Me._optionPaperType_1, CType(1, Short))
		Me._optionPaperType_1.Location = New System.Drawing.Point(12, 42)
		Me._optionPaperType_1.Name = "_optionPaperType_1"
		Me._optionPaperType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optionPaperType_1.Size = New System.Drawing.Size(133, 16)
		Me._optionPaperType_1.TabIndex = 5
		Me._optionPaperType_1.TabStop = True
		Me._optionPaperType_1.Text = "2004"
		Me._optionPaperType_1.UseVisualStyleBackColor = False
		'
		'_optionPaperType_0
		'
		Me._optionPaperType_0.BackColor = System.Drawing.SystemColors.Control
		Me._optionPaperType_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optionPaperType_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optionPaperType.SetIndex(Me._optionPaperType_0, CType(0, Short))
		Me._optionPaperType_0.Location = New System.Drawing.Point(12, 24)
		Me._optionPaperType_0.Name = "_optionPaperType_0"
		Me._optionPaperType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optionPaperType_0.Size = New System.Drawing.Size(133, 16)
		Me._optionPaperType_0.TabIndex = 4
		Me._optionPaperType_0.TabStop = True
		Me._optionPaperType_0.Text = "2003"
		Me._optionPaperType_0.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(456, 240)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
		Me.cmdCancel.TabIndex = 33
		Me.cmdCancel.Text = "2051"
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'cmdOk
		'
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(364, 240)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(73, 25)
		Me.cmdOk.TabIndex = 32
		Me.cmdOk.Text = "2050"
		Me.cmdOk.UseVisualStyleBackColor = True
		'
		'frmPageset
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(542, 280)
		Me.Controls.Add(Me.Command1)
		Me.Controls.Add(Me.Frame4)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOk)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(44, 177)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPageset"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "2000"
		Me.Frame4.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.Frame7.ResumeLayout(False)
		Me.Frame6.ResumeLayout(False)
		Me.Frame3.ResumeLayout(False)
		Me.Frame2.ResumeLayout(False)
		CType(Me.optionPaperType, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
