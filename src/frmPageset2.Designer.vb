Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPageset2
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents comboPrinter As System.Windows.Forms.ComboBox
	Public WithEvents Label18 As System.Windows.Forms.Label
	Public WithEvents _optionOrientation_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optionOrientation_0 As System.Windows.Forms.RadioButton
	Public WithEvents Frame8 As System.Windows.Forms.GroupBox
	Public WithEvents Text6 As System.Windows.Forms.TextBox
	Public WithEvents Label17 As System.Windows.Forms.Label
	Public WithEvents Text5 As System.Windows.Forms.TextBox
	Public WithEvents Label16 As System.Windows.Forms.Label
	Public WithEvents Text4 As System.Windows.Forms.TextBox
	Public WithEvents Label15 As System.Windows.Forms.Label
	Public WithEvents Text3 As System.Windows.Forms.TextBox
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents Frame7 As System.Windows.Forms.GroupBox
	Public WithEvents Text2 As System.Windows.Forms.TextBox
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents Frame6 As System.Windows.Forms.GroupBox
	Public WithEvents textPaperGap As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents textPaperWidth As System.Windows.Forms.TextBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents textPaperHeight As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents cmdEdit As System.Windows.Forms.Button
	Public WithEvents comboPaper As System.Windows.Forms.ComboBox
	Public WithEvents Label21 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents _optionPaperType_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optionPaperType_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optionPaperType_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optionPaperType_0 As System.Windows.Forms.RadioButton
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents optionPaperType As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optionOrientation As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me._optionPaperType_0 = New System.Windows.Forms.RadioButton
		Me._optionPaperType_1 = New System.Windows.Forms.RadioButton
		Me._optionPaperType_2 = New System.Windows.Forms.RadioButton
		Me._optionPaperType_3 = New System.Windows.Forms.RadioButton
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.Label21 = New System.Windows.Forms.Label
		Me.comboPaper = New System.Windows.Forms.ComboBox
		Me.cmdEdit = New System.Windows.Forms.Button
		Me.Label3 = New System.Windows.Forms.Label
		Me.textPaperHeight = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.textPaperWidth = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.textPaperGap = New System.Windows.Forms.TextBox
		Me.Frame6 = New System.Windows.Forms.GroupBox
		Me.Label12 = New System.Windows.Forms.Label
		Me.Text1 = New System.Windows.Forms.TextBox
		Me.Label13 = New System.Windows.Forms.Label
		Me.Text2 = New System.Windows.Forms.TextBox
		Me.Frame7 = New System.Windows.Forms.GroupBox
		Me.Label14 = New System.Windows.Forms.Label
		Me.Text3 = New System.Windows.Forms.TextBox
		Me.Label15 = New System.Windows.Forms.Label
		Me.Text4 = New System.Windows.Forms.TextBox
		Me.Label16 = New System.Windows.Forms.Label
		Me.Text5 = New System.Windows.Forms.TextBox
		Me.Label17 = New System.Windows.Forms.Label
		Me.Text6 = New System.Windows.Forms.TextBox
		Me.Frame8 = New System.Windows.Forms.GroupBox
		Me._optionOrientation_0 = New System.Windows.Forms.RadioButton
		Me._optionOrientation_1 = New System.Windows.Forms.RadioButton
		Me.Label18 = New System.Windows.Forms.Label
		Me.comboPrinter = New System.Windows.Forms.ComboBox
		Me.cmdOk = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.optionPaperType = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.optionOrientation = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.Frame1.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.Frame6.SuspendLayout()
		Me.Frame7.SuspendLayout()
		Me.Frame8.SuspendLayout()
		CType(Me.optionPaperType, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optionOrientation, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Frame1
		'
		Me.Frame1.Controls.Add(Me.Frame2)
		Me.Frame1.Controls.Add(Me.Frame3)
		Me.Frame1.Controls.Add(Me.Frame6)
		Me.Frame1.Controls.Add(Me.Frame7)
		Me.Frame1.Location = New System.Drawing.Point(12, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Size = New System.Drawing.Size(517, 219)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "2001"
		'
		'Frame2
		'
		Me.Frame2.Controls.Add(Me._optionPaperType_0)
		Me.Frame2.Controls.Add(Me._optionPaperType_1)
		Me.Frame2.Controls.Add(Me._optionPaperType_2)
		Me.Frame2.Controls.Add(Me._optionPaperType_3)
		Me.Frame2.Location = New System.Drawing.Point(20, 18)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Size = New System.Drawing.Size(153, 107)
		Me.Frame2.TabIndex = 1
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "2002"
		'
		'_optionPaperType_0
		'
		Me.optionPaperType.SetIndex(Me._optionPaperType_0, CType(0, Short))
		Me._optionPaperType_0.Location = New System.Drawing.Point(12, 24)
		Me._optionPaperType_0.Name = "_optionPaperType_0"
		Me._optionPaperType_0.Size = New System.Drawing.Size(133, 16)
		Me._optionPaperType_0.TabIndex = 2
		Me._optionPaperType_0.Text = "2003"
		'
		'_optionPaperType_1
		'
		Me.optionPaperType.SetIndex(Me._optionPaperType_1, CType(1, Short))
		Me._optionPaperType_1.Location = New System.Drawing.Point(12, 42)
		Me._optionPaperType_1.Name = "_optionPaperType_1"
		Me._optionPaperType_1.Size = New System.Drawing.Size(133, 16)
		Me._optionPaperType_1.TabIndex = 3
		Me._optionPaperType_1.Text = "2004"
		'
		'_optionPaperType_2
		'
		Me.optionPaperType.SetIndex(Me._optionPaperType_2, CType(2, Short))
		Me._optionPaperType_2.Location = New System.Drawing.Point(12, 60)
		Me._optionPaperType_2.Name = "_optionPaperType_2"
		Me._optionPaperType_2.Size = New System.Drawing.Size(133, 16)
		Me._optionPaperType_2.TabIndex = 4
		Me._optionPaperType_2.Text = "2005"
		'
		'_optionPaperType_3
		'
		Me.optionPaperType.SetIndex(Me._optionPaperType_3, CType(3, Short))
		Me._optionPaperType_3.Location = New System.Drawing.Point(12, 80)
		Me._optionPaperType_3.Name = "_optionPaperType_3"
		Me._optionPaperType_3.Size = New System.Drawing.Size(133, 16)
		Me._optionPaperType_3.TabIndex = 5
		Me._optionPaperType_3.Text = "2006"
		Me._optionPaperType_3.Visible = False
		'
		'Frame3
		'
		Me.Frame3.Controls.Add(Me.Label21)
		Me.Frame3.Controls.Add(Me.comboPaper)
		Me.Frame3.Controls.Add(Me.cmdEdit)
		Me.Frame3.Controls.Add(Me.Label3)
		Me.Frame3.Controls.Add(Me.textPaperHeight)
		Me.Frame3.Controls.Add(Me.Label4)
		Me.Frame3.Controls.Add(Me.textPaperWidth)
		Me.Frame3.Controls.Add(Me.Label1)
		Me.Frame3.Controls.Add(Me.textPaperGap)
		Me.Frame3.Location = New System.Drawing.Point(200, 18)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Size = New System.Drawing.Size(296, 107)
		Me.Frame3.TabIndex = 6
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "2007"
		'
		'Label21
		'
		Me.Label21.Location = New System.Drawing.Point(16, 18)
		Me.Label21.Name = "Label21"
		Me.Label21.Size = New System.Drawing.Size(76, 17)
		Me.Label21.TabIndex = 7
		Me.Label21.Text = "2052"
		'
		'comboPaper
		'
		Me.comboPaper.Location = New System.Drawing.Point(94, 14)
		Me.comboPaper.Name = "comboPaper"
		Me.comboPaper.Size = New System.Drawing.Size(130, 20)
		Me.comboPaper.TabIndex = 8
		Me.comboPaper.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		'
		'cmdEdit
		'
		Me.cmdEdit.Location = New System.Drawing.Point(230, 13)
		Me.cmdEdit.Name = "cmdEdit"
		Me.cmdEdit.Size = New System.Drawing.Size(58, 23)
		Me.cmdEdit.TabIndex = 9
		Me.cmdEdit.Text = "2701"
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(16, 40)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(104, 16)
		Me.Label3.TabIndex = 10
		Me.Label3.Text = "2008"
		'
		'textPaperHeight
		'
		Me.textPaperHeight.Location = New System.Drawing.Point(132, 40)
		Me.textPaperHeight.Name = "textPaperHeight"
		Me.textPaperHeight.Size = New System.Drawing.Size(50, 18)
		Me.textPaperHeight.TabIndex = 11
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(16, 62)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(104, 16)
		Me.Label4.TabIndex = 12
		Me.Label4.Text = "2009"
		'
		'textPaperWidth
		'
		Me.textPaperWidth.Location = New System.Drawing.Point(132, 62)
		Me.textPaperWidth.Name = "textPaperWidth"
		Me.textPaperWidth.Size = New System.Drawing.Size(50, 18)
		Me.textPaperWidth.TabIndex = 13
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(16, 84)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(104, 16)
		Me.Label1.TabIndex = 14
		Me.Label1.Text = "2010"
		'
		'textPaperGap
		'
		Me.textPaperGap.Location = New System.Drawing.Point(132, 84)
		Me.textPaperGap.Name = "textPaperGap"
		Me.textPaperGap.Size = New System.Drawing.Size(50, 18)
		Me.textPaperGap.TabIndex = 15
		'
		'Frame6
		'
		Me.Frame6.Controls.Add(Me.Label12)
		Me.Frame6.Controls.Add(Me.Text1)
		Me.Frame6.Controls.Add(Me.Label13)
		Me.Frame6.Controls.Add(Me.Text2)
		Me.Frame6.Location = New System.Drawing.Point(20, 134)
		Me.Frame6.Name = "Frame6"
		Me.Frame6.Size = New System.Drawing.Size(153, 67)
		Me.Frame6.TabIndex = 16
		Me.Frame6.TabStop = False
		Me.Frame6.Text = "6000"
		'
		'Label12
		'
		Me.Label12.Location = New System.Drawing.Point(14, 22)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(45, 17)
		Me.Label12.TabIndex = 17
		Me.Label12.Text = "6002"
		'
		'Text1
		'
		Me.Text1.Location = New System.Drawing.Point(72, 20)
		Me.Text1.Name = "Text1"
		Me.Text1.Size = New System.Drawing.Size(53, 18)
		Me.Text1.TabIndex = 18
		'
		'Label13
		'
		Me.Label13.Location = New System.Drawing.Point(14, 42)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(49, 13)
		Me.Label13.TabIndex = 19
		Me.Label13.Text = "6003"
		'
		'Text2
		'
		Me.Text2.Location = New System.Drawing.Point(72, 40)
		Me.Text2.Name = "Text2"
		Me.Text2.Size = New System.Drawing.Size(53, 18)
		Me.Text2.TabIndex = 20
		'
		'Frame7
		'
		Me.Frame7.Controls.Add(Me.Label14)
		Me.Frame7.Controls.Add(Me.Text3)
		Me.Frame7.Controls.Add(Me.Label15)
		Me.Frame7.Controls.Add(Me.Text4)
		Me.Frame7.Controls.Add(Me.Label16)
		Me.Frame7.Controls.Add(Me.Text5)
		Me.Frame7.Controls.Add(Me.Label17)
		Me.Frame7.Controls.Add(Me.Text6)
		Me.Frame7.Location = New System.Drawing.Point(200, 134)
		Me.Frame7.Name = "Frame7"
		Me.Frame7.Size = New System.Drawing.Size(296, 69)
		Me.Frame7.TabIndex = 21
		Me.Frame7.TabStop = False
		Me.Frame7.Text = "6001"
		'
		'Label14
		'
		Me.Label14.Location = New System.Drawing.Point(14, 22)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(60, 13)
		Me.Label14.TabIndex = 22
		Me.Label14.Text = "6002"
		'
		'Text3
		'
		Me.Text3.Location = New System.Drawing.Point(80, 20)
		Me.Text3.Name = "Text3"
		Me.Text3.Size = New System.Drawing.Size(53, 18)
		Me.Text3.TabIndex = 23
		'
		'Label15
		'
		Me.Label15.Location = New System.Drawing.Point(14, 44)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(60, 13)
		Me.Label15.TabIndex = 24
		Me.Label15.Text = "6003"
		'
		'Text4
		'
		Me.Text4.Location = New System.Drawing.Point(80, 44)
		Me.Text4.Name = "Text4"
		Me.Text4.Size = New System.Drawing.Size(53, 18)
		Me.Text4.TabIndex = 25
		'
		'Label16
		'
		Me.Label16.Location = New System.Drawing.Point(156, 24)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(60, 13)
		Me.Label16.TabIndex = 26
		Me.Label16.Text = "6004"
		'
		'Text5
		'
		Me.Text5.Location = New System.Drawing.Point(222, 22)
		Me.Text5.Name = "Text5"
		Me.Text5.Size = New System.Drawing.Size(53, 18)
		Me.Text5.TabIndex = 27
		'
		'Label17
		'
		Me.Label17.Location = New System.Drawing.Point(156, 46)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(60, 13)
		Me.Label17.TabIndex = 28
		Me.Label17.Text = "6005"
		'
		'Text6
		'
		Me.Text6.Location = New System.Drawing.Point(222, 44)
		Me.Text6.Name = "Text6"
		Me.Text6.Size = New System.Drawing.Size(53, 18)
		Me.Text6.TabIndex = 29
		'
		'Frame8
		'
		Me.Frame8.Controls.Add(Me._optionOrientation_0)
		Me.Frame8.Controls.Add(Me._optionOrientation_1)
		Me.Frame8.Location = New System.Drawing.Point(12, 234)
		Me.Frame8.Name = "Frame8"
		Me.Frame8.Size = New System.Drawing.Size(200, 45)
		Me.Frame8.TabIndex = 30
		Me.Frame8.TabStop = False
		Me.Frame8.Text = "2702"
		'
		'_optionOrientation_0
		'
		Me.optionOrientation.SetIndex(Me._optionOrientation_0, CType(0, Short))
		Me._optionOrientation_0.Location = New System.Drawing.Point(12, 18)
		Me._optionOrientation_0.Name = "_optionOrientation_0"
		Me._optionOrientation_0.Size = New System.Drawing.Size(84, 16)
		Me._optionOrientation_0.TabIndex = 31
		Me._optionOrientation_0.Text = "2703"
		'
		'_optionOrientation_1
		'
		Me.optionOrientation.SetIndex(Me._optionOrientation_1, CType(1, Short))
		Me._optionOrientation_1.Location = New System.Drawing.Point(100, 18)
		Me._optionOrientation_1.Name = "_optionOrientation_1"
		Me._optionOrientation_1.Size = New System.Drawing.Size(92, 16)
		Me._optionOrientation_1.TabIndex = 32
		Me._optionOrientation_1.Text = "2704"
		'
		'Label18
		'
		Me.Label18.Location = New System.Drawing.Point(224, 238)
		Me.Label18.Name = "Label18"
		Me.Label18.Size = New System.Drawing.Size(300, 16)
		Me.Label18.TabIndex = 33
		Me.Label18.Text = "2705"
		'
		'comboPrinter
		'
		Me.comboPrinter.Location = New System.Drawing.Point(224, 256)
		Me.comboPrinter.Name = "comboPrinter"
		Me.comboPrinter.Size = New System.Drawing.Size(305, 20)
		Me.comboPrinter.TabIndex = 34
		Me.comboPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		'
		'cmdOk
		'
		Me.cmdOk.Location = New System.Drawing.Point(364, 290)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.Size = New System.Drawing.Size(73, 25)
		Me.cmdOk.TabIndex = 35
		Me.cmdOk.Text = "2050"
		'
		'cmdCancel
		'
		Me.cmdCancel.Location = New System.Drawing.Point(456, 290)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
		Me.cmdCancel.TabIndex = 36
		Me.cmdCancel.Text = "2051"
		'
		'frmPageset2
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(542, 328)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Frame8)
		Me.Controls.Add(Me.Label18)
		Me.Controls.Add(Me.comboPrinter)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.cmdCancel)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPageset2"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "2700"
		Me.Frame8.ResumeLayout(False)
		Me.Frame7.ResumeLayout(False)
		Me.Frame6.ResumeLayout(False)
		Me.Frame3.ResumeLayout(False)
		Me.Frame2.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		CType(Me.optionPaperType, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optionOrientation, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
