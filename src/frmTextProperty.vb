Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Properties of the current text object (objtype 60), opened modally by Picture1_DoubleClick.
''' OK writes the changed values to obj and tempObj, rebuilds the font, pen and brush, and sets
''' bChange only when something changed; Cancel writes nothing.
''' </summary>
Friend Class frmTextProperty
	' Colours chosen in frmColor until OK. Index 0 is the printer font's colorTable index, index 1
	' the Windows font's RGB value, as TextPaint reads them.
	Private textColor(1) As Integer
	Private paperColor(1) As Integer

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	''' <summary>
	''' The stored text up to its Chr(0) terminator; Nothing gives "".
	''' </summary>
	Private Function CString(ByVal s As String) As String
		CString = Strings.Left(s, InStr(s & Chr(0), Chr(0)) - 1)
	End Function

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Close()
	End Sub

	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		Dim i As Short
		Dim kind As Byte
		Dim value As Integer
		Dim fontChange As Boolean
		Dim brushChange As Boolean
		Dim lf As LOGFONT
		Dim lb As LOGBRUSH
		Dim g As System.Drawing.Graphics
		Dim hDC As System.IntPtr

		' Every check comes before any write, so a refused entry leaves the object as it was. The
		' field check comes last because FieldInfoGet already writes the type and name.
		If optionFont(1).Checked Then
			If CheckDataCombo(comboFontSize2, 1, 300) = False Then Exit Sub
		End If
		If CheckData(textLeftCharPitch, 0, 99) = False Then Exit Sub
		If CheckData(textRightCharPitch, 0, 99) = False Then Exit Sub
		If CheckData(textLinePitch, 0, 99) = False Then Exit Sub
		If FieldInfoGet(optionFieldType, textFieldName) = False Then Exit Sub
		UndoInfoClear()

		i = objectindex(currentindex).objno
		If CString(obj(i).s) <> textData.Text Then
			obj(i).s = textData.Text & Chr(0)
			bChange = True
		End If

		kind = IIf(optionFont(0).Checked, 0, 1)
		If obj(i).windowsFont <> kind Then
			obj(i).windowsFont = kind
			tempObj.windowsFont = kind
			fontChange = True
			brushChange = True
		End If
		If obj(i).deviceFontNumber <> comboFontName1.SelectedIndex Then
			obj(i).deviceFontNumber = comboFontName1.SelectedIndex
			tempObj.deviceFontNumber = obj(i).deviceFontNumber
			' Font cards (8 to 12) are drawn at their INI size, read as TextAdd does.
			If obj(i).deviceFontNumber >= 8 Then
				If lstrcmp(New String(fCard(obj(i).deviceFontNumber - 8).font), "NULL") <> 0 Then
					obj(i).fontBaseSize = fCard(obj(i).deviceFontNumber - 8).fSize
				Else
					obj(i).fontBaseSize = 48
				End If
			End If
			fontChange = True
		End If
		If obj(i).deviceFontSize <> comboFontSize1.SelectedIndex Then
			obj(i).deviceFontSize = comboFontSize1.SelectedIndex
			tempObj.deviceFontSize = obj(i).deviceFontSize
			fontChange = True
		End If
		' The face matters only to a Windows font; CreateUseFont trims it, so it must not stay
		' Nothing there.
		If kind = 1 And (CString(obj(i).windowsFontFaceName).Trim <> comboFontName2.Text Or obj(i).windowsFontFaceName Is Nothing) Then
			obj(i).windowsFontFaceName = comboFontName2.Text & Chr(0)
			tempObj.windowsFontFaceName = obj(i).windowsFontFaceName
			' Charset and pitch follow the face only when GetFontInfo knows it.
			g = System.Drawing.Graphics.FromHwnd(comboFontName2.Handle)
			hDC = g.GetHdc()
			If GetFontInfo(CInt(hDC), obj(i).windowsFontFaceName, lf) Then
				obj(i).windowsFontCharSet = lf.lfCharSet
				tempObj.windowsFontCharSet = lf.lfCharSet
				obj(i).windowsFontPitchAndFamily = lf.lfPitchAndFamily
				tempObj.windowsFontPitchAndFamily = lf.lfPitchAndFamily
			End If
			g.ReleaseHdc(hDC)
			g.Dispose()
			fontChange = True
		End If
		value = Val(comboFontSize2.Text) * 20 'pt*20
		If obj(i).windowsFontHeight <> value Then
			obj(i).windowsFontHeight = value
			tempObj.windowsFontHeight = value
			fontChange = True
		End If

		' Only bold (1), underline (4) and italic (16) are edited; other bits stay.
		value = obj(i).fontType And Not 21
		If checkBold.Checked Then value = value Or 1
		If checkUnderline.Checked Then value = value Or 4
		If checkItalic.Checked Then value = value Or 16
		If obj(i).fontType <> value Then
			obj(i).fontType = value
			tempObj.fontType = value
			fontChange = True
		End If
		If obj(i).fontOrientation <> comboDirection.SelectedIndex Then
			obj(i).fontOrientation = comboDirection.SelectedIndex
			tempObj.fontOrientation = obj(i).fontOrientation
			fontChange = True
		End If
		' Escapements 0 and 1 write horizontally and 2 and 3 vertically (CreateUseFont,
		' TextPaint), so a stored value is kept while its kind is unchanged.
		If (obj(i).fontEscapement > 1) <> (comboWriting.SelectedIndex = 1) Then
			obj(i).fontEscapement = comboWriting.SelectedIndex * 2
			tempObj.fontEscapement = obj(i).fontEscapement
			fontChange = True
		End If

		If obj(i).deviceFontColor <> textColor(0) Or obj(i).windowsFontColor <> textColor(1) Then
			obj(i).deviceFontColor = textColor(0)
			tempObj.deviceFontColor = obj(i).deviceFontColor
			obj(i).windowsFontColor = textColor(1)
			tempObj.windowsFontColor = obj(i).windowsFontColor
			bChange = True
		End If
		If obj(i).deviceFontBackColor <> paperColor(0) Or obj(i).windowsFontBackColor <> paperColor(1) Then
			obj(i).deviceFontBackColor = paperColor(0)
			tempObj.deviceFontBackColor = obj(i).deviceFontBackColor
			obj(i).windowsFontBackColor = paperColor(1)
			tempObj.windowsFontBackColor = obj(i).windowsFontBackColor
			brushChange = True
		End If
		If obj(i).usedBackColor <> checkBackColor.CheckState Then
			obj(i).usedBackColor = checkBackColor.CheckState
			tempObj.usedBackColor = obj(i).usedBackColor
			brushChange = True
		End If
		If obj(i).brushStyle <> comboBrushStyle.SelectedIndex Then
			obj(i).brushStyle = comboBrushStyle.SelectedIndex
			tempObj.brushStyle = obj(i).brushStyle
			brushChange = True
		End If

		If obj(i).textPos <> comboTextPos.SelectedIndex Then
			obj(i).textPos = comboTextPos.SelectedIndex
			tempObj.textPos = obj(i).textPos
			bChange = True
		End If
		If obj(i).textVertCentering <> checkVertCentering.CheckState Then
			obj(i).textVertCentering = checkVertCentering.CheckState
			tempObj.textVertCentering = obj(i).textVertCentering
			bChange = True
		End If
		' The pitches are shown in mm and stored in twips, converted as frmBarcodeProperty does.
		value = MMToTwips(Val(textLeftCharPitch.Text) * 10) 'mm/10
		If obj(i).leftCharPitch <> value Then
			obj(i).leftCharPitch = value
			tempObj.leftCharPitch = value
			bChange = True
		End If
		value = MMToTwips(Val(textRightCharPitch.Text) * 10) 'mm/10
		If obj(i).rightCharPitch <> value Then
			obj(i).rightCharPitch = value
			tempObj.rightCharPitch = value
			bChange = True
		End If
		value = MMToTwips(Val(textLinePitch.Text) * 10) 'mm/10
		If obj(i).linePitch <> value Then
			obj(i).linePitch = value
			tempObj.linePitch = value
			bChange = True
		End If

		' Pen and brush as TextAdd makes them, in the back colour that TextPaint and
		' CreateResource2 use: a colorTable index for a printer font, RGB for a Windows font.
		If brushChange Then
			If obj(i).hpen <> 0 Then DeleteObject(obj(i).hpen)
			If obj(i).hbrush <> 0 Then DeleteObject(obj(i).hbrush)
			If obj(i).windowsFont = 0 Then
				lb.lbColor = colorTable(obj(i).deviceFontBackColor)
			Else
				lb.lbColor = obj(i).windowsFontBackColor
			End If
			If obj(i).usedBackColor = 0 Then
				obj(i).hpen = 0
				obj(i).hbrush = 0
			Else
				obj(i).hpen = CreatePen(PS_SOLID, 4, lb.lbColor)
				BrushStyleSet(lb, obj(i).brushStyle)
				obj(i).hbrush = CreateBrushIndirect(lb)
			End If
			bChange = True
		End If
		If fontChange Or obj(i).hfont = 0 Then
			If obj(i).hfont <> 0 Then DeleteObject(obj(i).hfont)
			' The extra parentheses pass currentindex by value, so CreateUseFont cannot change it.
			CreateUseFont((currentindex))
		End If
		If fontChange Then bChange = True
		Close()
	End Sub

	''' <summary>
	''' Opens frmColor with the 128 colours of colorTable. A printer font keeps the swatch's
	''' index, a Windows font the RGB value of the chosen colour.
	''' </summary>
	Private Sub cmdColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTextColor.Click, cmdBackColor.Click
		Dim f As frmColor
		Dim colors() As Integer

		colors = IIf(eventSender Is cmdTextColor, textColor, paperColor)
		' OK without a click then keeps the printer font's colour.
		colorIndex = colors(0)
		ColorFlg = 1
		f = New frmColor
		f.ShowDialog()
		If bOk = False Then Exit Sub
		' Index 128 is frmColor's preview box, not a swatch.
		If optionFont(0).Checked And colorIndex < 128 Then colors(0) = colorIndex
		If optionFont(1).Checked Then colors(1) = colorset
		ColorShow()
	End Sub

	''' <summary>
	''' Shows the colours that the chosen kind of font uses.
	''' </summary>
	Private Sub ColorShow()
		If optionFont(0).Checked Then
			labelTextColor.BackColor = System.Drawing.ColorTranslator.FromOle(colorTable(textColor(0)))
			labelBackColor.BackColor = System.Drawing.ColorTranslator.FromOle(colorTable(paperColor(0)))
		Else
			labelTextColor.BackColor = System.Drawing.ColorTranslator.FromOle(textColor(1))
			labelBackColor.BackColor = System.Drawing.ColorTranslator.FromOle(paperColor(1))
		End If
	End Sub

	Private Sub frmTextProperty_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		textData.SelectAll()
		textData.Focus()
	End Sub

	Private Sub frmTextProperty_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Short
		Dim n As Short
		Dim face As String

		LoadCtrlStrings(Me)

		' The list positions are the stored values: device fonts 0 to 7 and the font cards 1 to 5
		' as 8 to 12, device sizes 0 to 10 (deviceFontSizeSet), brush styles 0 to 12, text
		' positions 0 to 3 and directions 0 to 3 in 90-degree steps.
		For n = 2450 To 2457
			comboFontName1.Items.Add(My.Resources.ResourceManager.GetString("str" & n))
		Next n
		For n = 1 To 5
			comboFontName1.Items.Add(My.Resources.ResourceManager.GetString("str2477") & " " & n)
		Next n
		For n = 2458 To 2468
			comboFontSize1.Items.Add(My.Resources.ResourceManager.GetString("str" & n))
		Next n
		For n = 0 To nFont - 1
			comboFontName2.Items.Add(fontFaceName(n))
		Next n
		comboFontSize2.Items.AddRange(New Object() {"5.0", "6.0", "7.0", "8.0", "9.0", "10.0", "12.0", "14.0", "16.0", "18.0", "20.0", "24.0", "36.0", "48.0"})
		comboBrushStyle.Items.Add(My.Resources.ResourceManager.GetString("str2485"))
		comboBrushStyle.Items.Add(My.Resources.ResourceManager.GetString("str2486"))
		For n = 1 To 5
			comboBrushStyle.Items.Add(My.Resources.ResourceManager.GetString("str2487") & " " & n)
		Next n
		For n = 2488 To 2493
			comboBrushStyle.Items.Add(My.Resources.ResourceManager.GetString("str" & n))
		Next n
		For n = 2473 To 2476
			comboTextPos.Items.Add(My.Resources.ResourceManager.GetString("str" & n))
		Next n
		For n = 0 To 3
			comboDirection.Items.Add(n * 90 & " " & My.Resources.str2250)
		Next n
		comboWriting.Items.Add(My.Resources.ResourceManager.GetString("str2498"))
		comboWriting.Items.Add(My.Resources.ResourceManager.GetString("str2499"))

		i = objectindex(currentindex).objno
		FieldInfoSet(optionFieldType, textFieldName)
		textData.Text = CString(obj(i).s)
		textColor(0) = obj(i).deviceFontColor
		textColor(1) = obj(i).windowsFontColor
		paperColor(0) = obj(i).deviceFontBackColor
		paperColor(1) = obj(i).windowsFontBackColor
		optionFont(IIf(obj(i).windowsFont = 0, 0, 1)).Checked = True
		comboFontName1.SelectedIndex = obj(i).deviceFontNumber
		comboFontSize1.SelectedIndex = obj(i).deviceFontSize
		' With no face yet, the one last used (tempObj) is offered, as frmBarcodeProperty does.
		face = CString(obj(i).windowsFontFaceName).Trim
		If face = "" Then face = CString(tempObj.windowsFontFaceName).Trim
		comboFontName2.Text = face
		comboFontSize2.Text = Val(obj(i).windowsFontHeight / 20) 'pt*20
		checkBold.Checked = (obj(i).fontType And 1) <> 0
		checkUnderline.Checked = (obj(i).fontType And 4) <> 0
		checkItalic.Checked = (obj(i).fontType And 16) <> 0
		checkBackColor.CheckState = IIf(obj(i).usedBackColor = 0, 0, 1)
		comboBrushStyle.SelectedIndex = obj(i).brushStyle
		' TextAdd lets only 0 to 3 through.
		comboTextPos.SelectedIndex = IIf(obj(i).textPos > 3, 0, obj(i).textPos)
		checkVertCentering.CheckState = IIf(obj(i).textVertCentering = 0, 0, 1)
		textLeftCharPitch.Text = VB6.Format(TwipsToMM(obj(i).leftCharPitch * 10) / 10, "##0.0") 'mm/10
		textRightCharPitch.Text = VB6.Format(TwipsToMM(obj(i).rightCharPitch * 10) / 10, "##0.0")
		textLinePitch.Text = VB6.Format(TwipsToMM(obj(i).linePitch * 10) / 10, "##0.0")
		comboDirection.SelectedIndex = obj(i).fontOrientation
		comboWriting.SelectedIndex = IIf(obj(i).fontEscapement > 1, 1, 0)
		ColorShow()
		' The dialog is centred on the primary screen.
		Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Width)) / 2)
		Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Height)) / 2)
	End Sub

	''' <summary>
	''' Printer font or Windows font: only the chosen kind's name and size can be changed.
	''' </summary>
	Private Sub optionFont_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optionFont.CheckedChanged
		If eventSender.Checked Then
			Dim index As Short = optionFont.GetIndex(eventSender)
			comboFontName1.Enabled = (index = 0)
			comboFontSize1.Enabled = (index = 0)
			comboFontName2.Enabled = (index = 1)
			comboFontSize2.Enabled = (index = 1)
			ColorShow()
		End If
	End Sub
End Class
