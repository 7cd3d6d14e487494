Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmGraphicsProperty
	Inherits System.Windows.Forms.Form
	' The colours shown for the line (0) and the fill (1): the number stored in penColor /
	' brushColor (0-7 colorTable, 8 = the RGB value beside it) and that RGB value.
	Private colorNo(1) As Byte
	Private colorRGB(1) As Integer

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	' The width in printer dots. One dot is the width GraphicsAdd gives a new line,
	' PixelToTwips(1, PrinterDpiX * 10).
	Private Function PenWidthText(ByVal penWidth As Integer) As String
		PenWidthText = VB6.Format(penWidth / PixelToTwips(1, PrinterDpiX * 10), "##0")
	End Function

	' The corner size in mm, as the barcode height is shown.
	Private Function CornerSizeText(ByVal size As Short) As String
		CornerSizeText = VB6.Format(TwipsToMM(size), "##0.0")
	End Function

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Close()
	End Sub

	'causes modify flag to be set
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		Dim i As Short
		Dim objtype As Byte
		Dim penColor As Integer
		Dim bPen As Boolean
		Dim bBrush As Boolean
		Dim lb As LOGBRUSH
		Dim result As Integer

		i = objectindex(currentindex).objno
		objtype = objectindex(currentindex).objtype
		' Every check comes before any write, so a refused value leaves the object, its field
		' type and the undo history as they were. A line needs a width; a rectangle or ellipse
		' of width 0 gets a PS_NULL pen and no outline.
		If objtype = LINEOBJECT1 Or objtype = LINEOBJECT2 Then
			If CheckData(textPenWidth, 1, 99) = False Then Exit Sub
		Else
			If CheckData(textPenWidth, 0, 99) = False Then Exit Sub
		End If
		' A corner size of 0 draws square corners.
		If objtype = RECTOBJECT And checkRoundRect.Checked Then
			If CheckData2(textCornerSize, 0, 999) = False Then Exit Sub
		End If
		' FieldInfoGet sets bChange for the field alone, so it comes before the changes below.
		If FieldInfoGet(optionFieldType, textFieldName) = False Then Exit Sub
		UndoInfoClear()

		' Values are compared as shown, so an untouched box changes nothing.
		If Val(textPenWidth.Text) <> Val(PenWidthText(obj(i).penWidth)) Then
			' MarkSet repaints a line that got thinner by the old width.
			oldPenWith = obj(i).penWidth
			obj(i).penWidth = PixelToTwips(Val(textPenWidth.Text), PrinterDpiX * 10)
			tempObj.penWidth = obj(i).penWidth
			bPen = True
		End If
		If obj(i).penColor <> colorNo(0) Or (colorNo(0) = 8 And obj(i).windowsFontColor <> colorRGB(0)) Then
			obj(i).penColor = colorNo(0)
			tempObj.penColor = colorNo(0)
			' GraphicsAdd takes windowsFontColor only for colour 8.
			If colorNo(0) = 8 Then tempObj.windowsFontColor = colorRGB(0)
			bPen = True
		End If
		If bPen Then
			obj(i).windowsFontColor = colorRGB(0)
			If obj(i).penColor = 8 Then
				penColor = obj(i).windowsFontColor
			Else
				penColor = colorTable(obj(i).penColor)
			End If
			result = DeleteObject(obj(i).hpen)
			If obj(i).penWidth <> 0 Then
				obj(i).hpen = CreatePen(PS_INSIDEFRAME, obj(i).penWidth, penColor)
			Else
				obj(i).hpen = CreatePen(PS_NULL, obj(i).penWidth, penColor)
			End If
			bChange = True
		End If

		If objtype = RECTOBJECT Or objtype = CIRCLEOBJECT Then
			If obj(i).brushStyle <> comboBrushStyle.SelectedIndex Then
				obj(i).brushStyle = comboBrushStyle.SelectedIndex
				tempObj.brushStyle = obj(i).brushStyle
				bBrush = True
			End If
			If obj(i).brushColor <> colorNo(1) Or (colorNo(1) = 8 And obj(i).windowsFontBackColor <> colorRGB(1)) Then
				obj(i).brushColor = colorNo(1)
				tempObj.brushColor = colorNo(1)
				If colorNo(1) = 8 Then tempObj.windowsFontBackColor = colorRGB(1)
				bBrush = True
			End If
			If bBrush Then
				' GraphicsPaint draws patterns and hatches in windowsFontBackColor (the text
				' colour), so it holds the chosen colour whatever its number.
				obj(i).windowsFontBackColor = colorRGB(1)
				If obj(i).brushColor = 8 Then
					lb.lbColor = obj(i).windowsFontBackColor
				Else
					lb.lbColor = colorTable(obj(i).brushColor)
				End If
				BrushStyleSet(lb, obj(i).brushStyle)
				result = DeleteObject(obj(i).hbrush)
				obj(i).hbrush = CreateBrushIndirect(lb)
				bChange = True
			End If
			' Rounded corners: roundRectMode 1, the corner size in reserve(0) (GraphicsPaint).
			If objtype = RECTOBJECT Then
				If (obj(i).roundRectMode = 1) <> checkRoundRect.Checked Then
					obj(i).roundRectMode = checkRoundRect.CheckState
					tempRoundRectMode = obj(i).roundRectMode
					bChange = True
				End If
				If checkRoundRect.Checked And Val(textCornerSize.Text) <> Val(CornerSizeText(obj(i).reserve(0))) Then
					obj(i).reserve(0) = MMToTwips(Val(textCornerSize.Text) * 10)
					tempObj.reserve(0) = obj(i).reserve(0)
					bChange = True
				End If
			End If
		Else
			' For lines, roundRectMode carries the line type.
			If obj(i).roundRectMode <> comboLineType.SelectedIndex Then
				obj(i).roundRectMode = comboLineType.SelectedIndex
				tempLineType = obj(i).roundRectMode
				bChange = True
			End If
		End If
		Close()
	End Sub

	' Opens the colour table (frmColor) for the line (0) or the fill (1).
	Private Sub cmdColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdColor.Click
		Dim Index As Short = cmdColor.GetIndex(eventSender)
		Dim f As frmColor

		' The 128-colour table: swatches 0-7 are the colorTable numbers, any other is kept as RGB
		' (8). colorIndex stays 255 when OK is pressed with no swatch clicked.
		ColorFlg = 1
		bOk = False
		colorIndex = 255
		f = New frmColor
		f.ShowDialog()
		If bOk And colorIndex <> 255 Then
			If colorIndex < 8 Then
				colorNo(Index) = colorIndex
			Else
				colorNo(Index) = 8
			End If
			colorRGB(Index) = colorset
			pictureColor(Index).BackColor = System.Drawing.ColorTranslator.FromOle(colorset)
		End If
	End Sub

	Private Sub checkRoundRect_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles checkRoundRect.CheckedChanged
		textCornerSize.Enabled = checkRoundRect.Checked
	End Sub

	Private Sub frmGraphicsProperty_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Short
		Dim k As Short

		LoadCtrlStrings(Me)
		' The items must stay in this order, so that SelectedIndex equals brushStyle and the line
		' type.
		comboBrushStyle.Items.Add(My.Resources.str2811)
		comboBrushStyle.Items.Add(My.Resources.str2812)
		For k = 1 To 5
			comboBrushStyle.Items.Add(My.Resources.str2813 & " " & k)
		Next k
		comboBrushStyle.Items.Add(My.Resources.str2814)
		comboBrushStyle.Items.Add(My.Resources.str2815)
		comboBrushStyle.Items.Add(My.Resources.str2816)
		comboBrushStyle.Items.Add(My.Resources.str2817)
		comboBrushStyle.Items.Add(My.Resources.str2818)
		comboBrushStyle.Items.Add(My.Resources.str2819)
		comboLineType.Items.Add(My.Resources.str2812)
		comboLineType.Items.Add(My.Resources.str2820)
		comboLineType.Items.Add(My.Resources.str2821)
		comboLineType.Items.Add(My.Resources.str2822)
		comboLineType.Items.Add(My.Resources.str2823)

		i = objectindex(currentindex).objno
		FieldInfoSet(optionFieldType, textFieldName)
		textPenWidth.Text = PenWidthText(obj(i).penWidth)
		colorNo(0) = obj(i).penColor
		colorRGB(0) = IIf(obj(i).penColor = 8, obj(i).windowsFontColor, colorTable(obj(i).penColor))
		colorNo(1) = obj(i).brushColor
		colorRGB(1) = IIf(obj(i).brushColor = 8, obj(i).windowsFontBackColor, colorTable(obj(i).brushColor))
		For k = 0 To 1
			pictureColor(k).BackColor = System.Drawing.ColorTranslator.FromOle(colorRGB(k))
		Next k

		Select Case objectindex(currentindex).objtype
			Case RECTOBJECT, CIRCLEOBJECT
				labelLineType.Enabled = False
				comboLineType.Enabled = False
				comboBrushStyle.SelectedIndex = obj(i).brushStyle
				If objectindex(currentindex).objtype = RECTOBJECT Then
					checkRoundRect.Checked = (obj(i).roundRectMode = 1)
					textCornerSize.Text = CornerSizeText(obj(i).reserve(0))
				Else
					checkRoundRect.Enabled = False
					labelCornerSize.Enabled = False
				End If
				textCornerSize.Enabled = checkRoundRect.Checked
			Case Else
				frameFill.Enabled = False
				comboLineType.SelectedIndex = obj(i).roundRectMode
		End Select
	End Sub
End Class
