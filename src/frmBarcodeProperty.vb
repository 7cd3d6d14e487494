' Edits the barcode settings of the object picked by currentindex, working on the shared obj array
' through objectindex. Load fills every list, turns the stored type code into a list position and
' converts stored units into the text shown. optionDispSet then shows or hides control groups for
' the chosen position. OK validates the input, maps the position back to a type code and writes
' each differing field into obj, mirroring it into tempObj or tempBarcodeOption and setting
' modForm.bChange. Several obj fields carry PDF, QR or MAXI values for types 10, 11 and 12, so
' Load and OK must decode them the same way.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Dialog for one barcode object; nothing reaches obj until OK passes validation, while a check
''' digit click writes tempObj at once.
''' </summary>
Friend Class frmBarcodeProperty
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Font name, size and right pitch only matter when text is printed with the bars, so they are
	''' enabled only while the box is checked.
	''' </summary>
	Private Sub checkAddText_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles checkAddText.CheckedChanged
		If checkAddText.CheckState = System.Windows.Forms.CheckState.Checked Then
			fontOptionEnabled(True)
		Else
			fontOptionEnabled(False)
		End If
		
	End Sub
	
	''' <summary>
	''' Checking EAN128 forces the start code list back to position 0 (AUTO) and locks it; OK then
	''' stores 7 instead of the list's code.
	''' </summary>
	Private Sub CheckEAN128_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles checkEAN128.CheckStateChanged
		If checkEAN128.CheckState = System.Windows.Forms.CheckState.Checked Then
			comboC128StartCode.SelectedIndex = 0
			comboC128StartCode.Enabled = False
		Else
			comboC128StartCode.Enabled = True
		End If
	End Sub
	
	''' <summary>
	''' Closes without writing to obj; the only earlier write is tempObj.checkDigit from
	''' checkCheckDigit_Click, which stays changed.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	'causes modify flag to be set
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		' Runs every check before the first write, so a failed check exits with obj untouched and
		' the dialog open. After that, each field is written only when its value differs, and each
		' write sets modForm.bChange, which drives the later width and height recalculation.
		' wndChange collects changes that need the display font rebuilt.
		Dim j As Integer
		Dim height As Integer
		Dim wndChange As Boolean
		Dim barSize As Integer
		Dim windowsFontHeight As Integer
		Dim rightCharPitch As Integer
		Dim barInfo As BARCODEINFO
		Dim lf As LOGFONT
		Dim str As String
		Dim ret As Integer
        Dim g As System.Drawing.Graphics
        Dim ptr As System.IntPtr
		Dim hDC As System.IntPtr
		Dim dirColumn As Byte
		Dim barcodeStartCodeSet As Short
		Dim barcodeType As Byte
		Dim FaceName As VB6.FixedLengthString
        Dim barcodePageIdx As Short
        Dim barRight As Integer
        Dim barBottom As Integer
		
		FaceName = New VB6.FixedLengthString(LF_FACESIZE)

        ' The device context of the font combo is taken for GetFontInfo; the Finally block
        ' releases it, and Exit Sub inside Try still runs Finally.
        ptr = Me.comboFontName2.Handle
        g = System.Drawing.Graphics.FromHwnd(ptr)
        hDC = g.GetHdc()
        Try

		' FieldInfoGet is the counterpart of FieldInfoSet in Load; a False return stops here with
		' nothing saved.
		If FieldInfoGet(optionFieldType, textFieldName) = False Then Exit Sub
		
        ' Font size must lie between 1 and 200 points; the stored height is later that value times
        ' 20.
        If modForm.CheckDataCombo(Me.comboFontSize2, 1, 200) = False Then Exit Sub
		wndChange = False
		
		' List position 9 skips the narrow bar and bar height checks entirely.
		If comboBarcodeType.SelectedIndex <> 9 Then
			If comboBarcodeType.SelectedIndex = 2 Then
                If modForm.CheckData(Me.textNarrowBar, 4, 99) = False Then Exit Sub
			ElseIf comboBarcodeType.SelectedIndex = 4 Then 
                If (formheader.printOrientation = 0 And (comboBarcodeDir.SelectedIndex = 1 Or comboBarcodeDir.SelectedIndex = 3)) Or (formheader.printOrientation = 1 And (comboBarcodeDir.SelectedIndex = 0 Or comboBarcodeDir.SelectedIndex = 2)) Then
                    If modForm.CheckData(Me.textNarrowBar, 4, 99) = False Then Exit Sub
                Else
                    If modForm.CheckData(Me.textNarrowBar, 4, 99) = False Then Exit Sub
                End If
			ElseIf comboBarcodeType.SelectedIndex = 7 Then 
                ' Position 7 allows a narrow bar only from 3 to 20, a tighter range than the other
                ' types.
                If modForm.CheckData(textNarrowBar, 3, 20) = False Then Exit Sub
			ElseIf comboBarcodeType.SelectedIndex = 8 Then 
                ' lstrlen counts characters up to the first null, so fewer than 3 characters in
                ' the second data box shows a message, focuses that box and stops.
                j = lstrlen(textBarcodeData2.Text)
				If j < 3 Then
					MsgBox(My.Resources.str5123, MsgBoxStyle.Exclamation, appTitle)
					textBarcodeData2.Focus()
					Exit Sub
				End If
                If modForm.CheckData(Me.textNarrowBar, 4, 20) = False Then Exit Sub
            Else
                If comboBarcodeType.SelectedIndex = 1 Then
                    If (formheader.printOrientation = 0 And (comboBarcodeDir.SelectedIndex = 1 Or comboBarcodeDir.SelectedIndex = 3)) Or (formheader.printOrientation = 1 And (comboBarcodeDir.SelectedIndex = 0 Or comboBarcodeDir.SelectedIndex = 2)) Then
                        If modForm.CheckData(Me.textNarrowBar, 4, 99) = False Then Exit Sub
                    Else
                        If modForm.CheckData(Me.textNarrowBar, 4, 99) = False Then Exit Sub
                    End If
                Else
                    If modForm.CheckData(Me.textNarrowBar, 4, 99) = False Then Exit Sub
                End If
            End If

            If modForm.CheckData2(Me.textBarcodeHeight, 10, 5000) = False Then Exit Sub
		End If
		
        ' These three checks run for every type, even when their controls are hidden, so a hidden
        ' box with a value out of range still blocks OK.
        If modForm.CheckData(Me.textLeftCharPitch, 0, 255) <> True Then Exit Sub
        If modForm.CheckData(Me.textRightCharPitch, 0, 99) <> True Then Exit Sub
        If modForm.CheckData(Me.textPDFErrorPercentage, 0, 400) <> True Then Exit Sub

		'Set any parameters that may cause longer processing to the
		'end
		Call modForm.UndoInfoClear()
		
        ' Undo info has been cleared only now that every check passed; objectindex maps the
        ' current selection to its slot in obj.
        barcodePageIdx = objectindex(currentindex).objno

		' Positions 7 and 8 take their data from the second box, matching what optionDispSet
		' shows.
		If comboBarcodeType.SelectedIndex <> 7 And comboBarcodeType.SelectedIndex <> 8 Then
			' The appended null lets lstrcmp compare against the stored s, which keeps its
			' terminator.
			str = textBarcodeData.Text & Chr(0)
		Else
			str = textBarcodeData2.Text & Chr(0)
		End If
        ' Only a real difference sets bChange, so pressing OK with unchanged data does not mark
        ' the document changed by this step.
        If lstrcmp(str, obj(barcodePageIdx).s) <> 0 Then
            obj(barcodePageIdx).s = str
            modForm.bChange = True
        End If
		
		' Translates list position to stored type code: positions 0 to 3 keep their number, 4
		' becomes 5, 5 becomes 12, 6 becomes 9, 7 becomes 10, 8 becomes 11, 9 becomes 8. Load's
		' Select near the end performs the reverse mapping.
		Select Case comboBarcodeType.SelectedIndex
			Case 0, 1, 2, 3
				barcodeType = comboBarcodeType.SelectedIndex
			Case 4
				barcodeType = comboBarcodeType.SelectedIndex + 1
			Case 5
				barcodeType = 12
			Case 6
				barcodeType = 9
			Case 7
				barcodeType = 10
			Case 8
				barcodeType = 11
			Case 9
				barcodeType = 8
			Case Else
				barcodeType = 0
		End Select
        ' tempObj keeps a copy of the last chosen settings; Load reads it for type 10 and when the
        ' stored face name is empty.
        If obj(barcodePageIdx).barcodeType <> barcodeType Then
            obj(barcodePageIdx).barcodeType = barcodeType
            tempObj.barcodeType = obj(barcodePageIdx).barcodeType
            modForm.bChange = True
        End If

        ' checkDigit is shared: types 2, 5 and 9 force 1 without setting bChange, type 10 stores
        ' the PDF type check state and type 11 stores the QR model index.
        If obj(barcodePageIdx).barcodeType = 2 Or obj(barcodePageIdx).barcodeType = 5 Or obj(barcodePageIdx).barcodeType = 9 Then
            obj(barcodePageIdx).checkDigit = 1
        ElseIf obj(barcodePageIdx).barcodeType = 10 Then
            If obj(barcodePageIdx).checkDigit <> checkPDFType.CheckState Then
                obj(barcodePageIdx).checkDigit = checkPDFType.CheckState
                tempBarcodeOption.pdfType = checkPDFType.CheckState
                modForm.bChange = True
            End If 
        ElseIf obj(barcodePageIdx).barcodeType = 11 Then 
            If obj(barcodePageIdx).checkDigit <> comboQRModel.SelectedIndex Then
                obj(barcodePageIdx).checkDigit = comboQRModel.SelectedIndex
                tempBarcodeOption.qrType = comboQRModel.SelectedIndex
                modForm.bChange = True
            End If
        Else
            If obj(barcodePageIdx).checkDigit <> checkCheckDigit.CheckState Then
                obj(barcodePageIdx).checkDigit = checkCheckDigit.CheckState
                tempObj.checkDigit = obj(barcodePageIdx).checkDigit
                modForm.bChange = True
            End If
        End If
        ' For type 10 checkPrint holds the PDF aspect value, which is the list index plus 1
        ' because that list starts at "1"; picking "20" (index 19) stores 20.
        If obj(barcodePageIdx).barcodeType <> 10 Then
            If obj(barcodePageIdx).checkPrint <> checkCheckPrint.CheckState Then
                obj(barcodePageIdx).checkPrint = checkCheckPrint.CheckState
                tempObj.checkPrint = obj(barcodePageIdx).checkPrint
                modForm.bChange = True
            End If
        Else
            If obj(barcodePageIdx).checkPrint <> comboPDFAspect.SelectedIndex + 1 Then
                obj(barcodePageIdx).checkPrint = comboPDFAspect.SelectedIndex + 1
                tempBarcodeOption.pdfAspect = comboPDFAspect.SelectedIndex + 1
                modForm.bChange = True
            End If
        End If

        ' narrowPerWide is shared: type 10 stores the PDF error level index, 11 the QR error
        ' index, 12 the mode index.
        If obj(barcodePageIdx).barcodeType = 10 Then
            If obj(barcodePageIdx).narrowPerWide <> comboPDFErrorLevel.SelectedIndex Then
                obj(barcodePageIdx).narrowPerWide = comboPDFErrorLevel.SelectedIndex
                tempBarcodeOption.pdfErrorLevel = comboPDFErrorLevel.SelectedIndex
                modForm.bChange = True
            End If
        ElseIf obj(barcodePageIdx).barcodeType = 11 Then
            If obj(barcodePageIdx).narrowPerWide <> comboQRErrorLebel.SelectedIndex Then
                obj(barcodePageIdx).narrowPerWide = comboQRErrorLebel.SelectedIndex
                tempBarcodeOption.qrErrorLevel = comboQRErrorLebel.SelectedIndex
                modForm.bChange = True
            End If
        ElseIf obj(barcodePageIdx).barcodeType = 12 Then
            If obj(barcodePageIdx).narrowPerWide <> comboMAXIMode.SelectedIndex Then
                obj(barcodePageIdx).narrowPerWide = comboMAXIMode.SelectedIndex
                tempBarcodeOption.maxiMode = comboMAXIMode.SelectedIndex
                modForm.bChange = True
            End If
        Else
            Select Case obj(barcodePageIdx).barcodeType
                Case 0, 1, 3
                    ' Types 0, 1 and 3 store the ratio index plus 2, so "2.5" stores 2 and "3.0"
                    ' stores 4; Load subtracts 2 again.
                    If obj(barcodePageIdx).narrowPerWide <> comboNarrowPerWide.SelectedIndex + 2 Then
                        obj(barcodePageIdx).narrowPerWide = comboNarrowPerWide.SelectedIndex + 2
                        tempObj.narrowPerWide = obj(barcodePageIdx).narrowPerWide
                        modForm.bChange = True
                    End If
                Case Else
                    If obj(barcodePageIdx).narrowPerWide <> comboNarrowPerWide.SelectedIndex Then
                        obj(barcodePageIdx).narrowPerWide = comboNarrowPerWide.SelectedIndex
                        tempObj.narrowPerWide = obj(barcodePageIdx).narrowPerWide
                        modForm.bChange = True
                    End If
            End Select
        End If
		
		'Barcode height
		If obj(barcodePageIdx).barcodeType = 8 Then
			'Post Code
            If modForm.printerType = 0 Then
				' The point size index selects a fixed height, with a different table for
				' printerType 0.
				Select Case comboPointSize.SelectedIndex
					Case 0
						height = 176 'mm
					Case 1
						height = 188 'mm
					Case 2
						height = 200 'mm
					Case Else
						height = 212 'mm
				End Select
			Else
				Select Case comboPointSize.SelectedIndex
					Case 0
						height = 164 'mm
					Case 1
						height = 188 'mm
					Case Else
						height = 212 'mm
				End Select
			End If
			' Assigning to an Integer rounds, so 188 / 6 gives 31 and 176 / 6 gives 29.
			barSize = height / 6
        ElseIf obj(barcodePageIdx).barcodeType = 10 Then 
            ' For type 10 the height field holds the error percentage, or -1 when the second
            ' option is chosen; Load uses -1 to pick that option again.
            If optionPDFError(0).Checked Then
				height = Val(textPDFErrorPercentage.Text) '%
			Else
				height = -1 '%
			End If
			' Type 10 converts the narrow bar through PixelToTwips with ten times PrinterDpiX
			' instead of the fixed ratio below.
			barSize = PixelToTwips(Val(textNarrowBar.Text), PrinterDpiX * 10)
		Else
            ' The height text is in mm and is multiplied by 10 to give the mm/10 that MMToTwips is
            ' given here.
            height = MMToTwips(Val(textBarcodeHeight.Text) * 10) 'mm/10
            ' Integer division truncates: 4 gives 57600 \ 6000 = 9 and 10 gives 24. Load reverses
            ' this with +0.999 before Int, so 9 shows as 4 again.
            barSize = CInt(Val(textNarrowBar.Text)) * 14400 \ 6000
		End If

        ' For type 10 the value is a percentage, so it is mirrored into tempBarcodeOption instead
        ' of tempObj.
        If obj(barcodePageIdx).barcodeHeight <> height Then
            obj(barcodePageIdx).barcodeHeight = height
            If obj(barcodePageIdx).barcodeType = 10 Then
                tempBarcodeOption.pdfErrorPercentage = obj(barcodePageIdx).barcodeHeight
            Else
                tempObj.barcodeHeight = obj(barcodePageIdx).barcodeHeight
            End If
            modForm.bChange = True
        End If
        If obj(barcodePageIdx).narrowBarSize <> barSize Then
            obj(barcodePageIdx).narrowBarSize = barSize
            tempObj.narrowBarSize = obj(barcodePageIdx).narrowBarSize
            modForm.bChange = True
        End If

        ' A new direction also sets wndChange, which makes the display font be rebuilt further
        ' down.
        If obj(barcodePageIdx).barcodeDirection <> comboBarcodeDir.SelectedIndex Then
            obj(barcodePageIdx).barcodeDirection = comboBarcodeDir.SelectedIndex
            tempObj.barcodeDirection = obj(barcodePageIdx).barcodeDirection
            modForm.bChange = True
            wndChange = True
        End If
        ' Type 12 is kept at direction 0 whatever the combo shows.
        If obj(barcodePageIdx).barcodeType = 12 And obj(barcodePageIdx).barcodeDirection <> 0 Then
            obj(barcodePageIdx).barcodeDirection = 0
            tempObj.barcodeDirection = obj(barcodePageIdx).barcodeDirection
            modForm.bChange = True
            wndChange = True
        End If

        If obj(barcodePageIdx).barcodeType <> 10 Then
			' The right pitch text is in mm; it is scaled by 10 into mm/10 before conversion to
			' twips.
			rightCharPitch = MMToTwips(Val(textRightCharPitch.Text) * 10) 'mm/10
            If obj(barcodePageIdx).rightCharPitch <> rightCharPitch Then
                obj(barcodePageIdx).rightCharPitch = rightCharPitch
                tempObj.rightCharPitch = obj(barcodePageIdx).rightCharPitch
                modForm.bChange = True
            End If
        Else
            ' For type 10 rightCharPitch holds the PDF row count: index 0 (the first entry) stores
            ' 0, and index n stores n + 2 because the row list starts at 3, so index 1 stores 3.
            If comboPDFRow.SelectedIndex = 0 Then
                rightCharPitch = 0
            Else
                rightCharPitch = comboPDFRow.SelectedIndex + 2
            End If
            If obj(barcodePageIdx).rightCharPitch <> rightCharPitch Then
                obj(barcodePageIdx).rightCharPitch = rightCharPitch
                tempBarcodeOption.pdfRow = rightCharPitch
                modForm.bChange = True
            End If

        End If

        If obj(barcodePageIdx).barcodeType <> 10 Then
            If obj(barcodePageIdx).charPrint <> checkAddText.CheckState Then
                obj(barcodePageIdx).charPrint = checkAddText.CheckState
                tempObj.charPrint = obj(barcodePageIdx).charPrint
                modForm.bChange = True
            End If
        Else
            ' For type 10 charPrint holds the module aspect: the list starts at "2", so index 0
            ' stores 2.
            If obj(barcodePageIdx).charPrint <> comboPDFModuleAspect.SelectedIndex + 2 Then
                obj(barcodePageIdx).charPrint = comboPDFModuleAspect.SelectedIndex + 2
                tempBarcodeOption.pdfModuleAspect = obj(barcodePageIdx).charPrint
                modForm.bChange = True
            End If
        End If

        If obj(barcodePageIdx).barcodeType = 5 Then
            ' Maps list entries to stored codes: AUTO 3, A 1, B 0, C 2. Load maps 0, 1 and 2 back
            ' to B, A and C and any other code, 7 included, to AUTO.
            Select Case comboC128StartCode.SelectedIndex
                Case 0
                    barcodeStartCodeSet = 3
                Case 1
                    barcodeStartCodeSet = 1
                Case 2
                    barcodeStartCodeSet = 0
                Case Else
                    barcodeStartCodeSet = 2
            End Select
            If checkEAN128.CheckState = System.Windows.Forms.CheckState.Checked Then
                barcodeStartCodeSet = 7
            End If
            If obj(barcodePageIdx).startCodeSet <> barcodeStartCodeSet Then
                obj(barcodePageIdx).startCodeSet = barcodeStartCodeSet
                tempObj.startCodeSet = barcodeStartCodeSet
                modForm.bChange = True
            End If
        End If


        ' Width and height are recomputed only when bChange is set; this method only ever sets it
        ' True, so a flag already set before OK also triggers the recalculation.
        If modForm.bChange Then
            barInfo = BarcodeInfoSet(barcodePageIdx)
            obj(barcodePageIdx).barcodewidth = modDef.GetBarcodeWidth(obj(barcodePageIdx).s, barInfo, 0, 0)
            obj(barcodePageIdx).barHeight = modDef.GetBarcodeHeight(barInfo, obj(barcodePageIdx).barcodeHeight, obj(barcodePageIdx).s)
		End If

        ' Device font number and size change only the display font, so they set wndChange; bChange
        ' follows when the font is recreated.
        If obj(barcodePageIdx).deviceFontNumber <> comboFontName1.SelectedIndex Then
            obj(barcodePageIdx).deviceFontNumber = comboFontName1.SelectedIndex
            tempObj.deviceFontNumber = obj(barcodePageIdx).deviceFontNumber
            wndChange = True
        End If
        If obj(barcodePageIdx).deviceFontSize <> comboFontSize1.SelectedIndex Then
            obj(barcodePageIdx).deviceFontSize = comboFontSize1.SelectedIndex
            tempObj.deviceFontSize = obj(barcodePageIdx).deviceFontSize
            wndChange = True
        End If
		
		'post code area
        If obj(barcodePageIdx).barcodeType = 8 Then
            ' The low bit of the direction picks the table column: 0 and 180 degrees give 0, 90
            ' and 270 give 1. Right and bottom are set from left and top plus the area for that
            ' point size, and bChange is set if either moves.
            dirColumn = obj(barcodePageIdx).barcodeDirection And &H1S
            barRight = obj(barcodePageIdx).r.Left + postBarAreaX(comboPointSize.SelectedIndex, dirColumn)
            barBottom = obj(barcodePageIdx).r.Top + postBarAreaY(comboPointSize.SelectedIndex, dirColumn)
            If obj(barcodePageIdx).r.Right <> barRight Then
                obj(barcodePageIdx).r.Right = barRight
                modForm.bChange = True
            End If
            If obj(barcodePageIdx).r.Bottom <> barBottom Then
                obj(barcodePageIdx).r.Bottom = barBottom
                modForm.bChange = True
            End If
        End If

        ' The null is appended so lstrcmp compares against the stored name, which keeps its
        ' terminator.
        str = comboFontName2.Text & Chr(0)
        If lstrcmp(obj(barcodePageIdx).windowsFontFaceName, str) <> 0 Then
            obj(barcodePageIdx).windowsFontFaceName = str
			'default font file
			ret = GetFontInfo(CInt(hDC), obj(barcodePageIdx).windowsFontFaceName, lf)
            ' When GetFontInfo returns 0, the name is still replaced but charset and pitch keep
            ' their old values.
            If ret <> 0 Then
                obj(barcodePageIdx).windowsFontCharSet = lf.lfCharSet
                tempObj.windowsFontCharSet = lf.lfCharSet
                obj(barcodePageIdx).windowsFontPitchAndFamily = lf.lfPitchAndFamily
                tempObj.windowsFontPitchAndFamily = lf.lfPitchAndFamily
            End If

            ret = lstrcpy(tempObj.windowsFontFaceName, obj(barcodePageIdx).windowsFontFaceName)
            wndChange = True
        End If
		
		'font height
        windowsFontHeight = Val(Me.comboFontSize2.Text) * 20 'pt*20
        If windowsFontHeight > 6001 Then windowsFontHeight = 6000
        ' The size in points is stored times 20, so 10.5 points gives 210; Load divides by 20 to
        ' show it.
        If obj(barcodePageIdx).windowsFontHeight <> windowsFontHeight Then
            obj(barcodePageIdx).windowsFontHeight = windowsFontHeight
            tempObj.windowsFontHeight = obj(barcodePageIdx).windowsFontHeight
            wndChange = True
        End If
		
        ' A font is built when a font field changed or none exists yet; the old handle is deleted
        ' first so it is not left allocated. The parentheses pass currentindex by value.
        If wndChange Or obj(barcodePageIdx).hfont = 0 Then
            If obj(barcodePageIdx).hfont <> 0 Then
                ret = DeleteObject(obj(barcodePageIdx).hfont)
			End If
            Call modFile.CreateUseFont((currentindex))
			modForm.bChange = True
		End If

        If obj(barcodePageIdx).textPos <> comboTextPos.SelectedIndex Then
            obj(barcodePageIdx).textPos = comboTextPos.SelectedIndex
            tempObj.textPos = obj(barcodePageIdx).textPos
            modForm.bChange = True
        End If
        pTextPos = 1
        ' Close runs inside Try, so the device context is still released afterwards.
        Me.Close()
		
        Finally
            g.ReleaseHdc(hDC) : g.Dispose()
        End Try
	End Sub
	''' <summary>
	''' Sets QR control visibility and moves frameQR so its top matches frameFont's (old top minus
	''' the gap), so the PDF, QR and MAXI frames share one spot and only the visible one shows.
	''' </summary>
	Sub qrOptionVisible(ByRef bf As Boolean)
		Dim move_distance As Integer
		
		frameQR.Visible = bf
		labelQRModel.Visible = bf
        comboQRModel.Visible = bf
        labelQRErrorLebel.Visible = bf
        comboQRErrorLebel.Visible = bf

		move_distance = VB6.PixelsToTwipsY(frameQR.Top) - VB6.PixelsToTwipsY(frameFont.Top)
		frameQR.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(frameQR.Top) - move_distance)

	End Sub
	''' <summary>
	''' Same placement as qrOptionVisible for the PDF frame, covering its error percentage and level
	''' controls too.
	''' </summary>
	Sub pdfOptionVisible(ByRef bf As Boolean)
		Dim move_distance As Integer
		
		framePDF.Visible = bf
		labelPDFModuleAspect.Visible = bf
		comboPDFModuleAspect.Visible = bf
		labelPDFAspect.Visible = bf
		comboPDFAspect.Visible = bf
		labelPDFColumn.Visible = bf
		comboPDFColumn.Visible = bf
		labelPDFRow.Visible = bf
		comboPDFRow.Visible = bf
		checkPDFType.Visible = bf
		
		framePDFError.Visible = bf
        optionPDFError(0).Visible = bf
        optionPDFError(1).Visible = bf
        textPDFErrorPercentage.Visible = bf
        comboPDFErrorLevel.Visible = bf

		move_distance = VB6.PixelsToTwipsY(framePDF.Top) - VB6.PixelsToTwipsY(frameFont.Top)
		framePDF.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(framePDF.Top) - move_distance)

	End Sub
	''' <summary>
	''' Same placement as qrOptionVisible for the MAXI frame and mode combo.
	''' </summary>
	Sub MAXIOptionVisible(ByRef bf As Boolean)
		Dim move_distance As Integer
		
		frameMAXI.Visible = bf
		labelMAXIMode.Visible = bf
        comboMAXIMode.Visible = bf

		move_distance = VB6.PixelsToTwipsY(frameMAXI.Top) - VB6.PixelsToTwipsY(frameFont.Top)
		frameMAXI.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(frameMAXI.Top) - move_distance)

	End Sub

	''' <summary>
	''' Enables or disables the text font controls, and hides the device font and left pitch
	''' controls on every call whatever bf is.
	''' </summary>
	Sub fontOptionEnabled(ByRef bf As Boolean)
		
		frameFont.Enabled = bf
		labelRightCharPitch.Enabled = bf
		textRightCharPitch.Enabled = bf
		comboFontName2.Enabled = bf
		labelFontName2.Enabled = bf
		comboFontSize2.Enabled = bf
		labelFontSize2.Enabled = bf

		frameCharPitch.Visible = False
		labelLeftCharPitch.Visible = False
		textLeftCharPitch.Visible = False
		labelRightCharPitch.Visible = False
		comboFontName1.Visible = False
		comboFontSize1.Visible = False
		labelFontName.Visible = False
		labelFontSize.Visible = False
		Label2.Enabled = bf
		
	End Sub
	''' <summary>
	''' The later assignments override the earlier ones, so in the end only frameFont follows bf and
	''' every other control named here ends hidden.
	''' </summary>
	Sub fontOptionVisible(ByRef bf As Boolean)
		frameFont.Visible = bf
		labelFontName.Visible = bf
		comboFontName1.Visible = bf
		labelFontSize.Visible = bf
		comboFontSize1.Visible = bf
		frameCharPitch.Visible = bf
		labelRightCharPitch.Visible = bf
		textRightCharPitch.Visible = False
		
		frameCharPitch.Visible = False
		labelLeftCharPitch.Visible = False
		textLeftCharPitch.Visible = False
		labelRightCharPitch.Visible = False
		comboFontName1.Visible = False
		comboFontSize1.Visible = False
		labelFontName.Visible = False
		labelFontSize.Visible = False
		Label2.Visible = False
	End Sub
	''' <summary>
	''' Shows, hides and enables controls for the chosen list position and relabels narrow bar and
	''' height. The flags are Booleans that start False, so a position with no Case, 6 to 9 or -1,
	''' hides every group.
	''' </summary>
	Sub optionDispSet()
		Dim dispOp, CheckDigitOp, PrintOp, AddOp, BarSizeOp, BarWidthOp, ComboSizeOp, NarrowWidthOp, NarrowPerWideOp, WidePerNarrowOp, FontOp, C128startSetOp, PdfOp, QRCodeOp, MAXIOp As Boolean
        Select Case comboBarcodeType.SelectedIndex
            Case 2
                labelWidePerNarrow.Text = My.Resources.str2310
            Case 4
                labelWidePerNarrow.Text = My.Resources.str2334
            Case Else
                labelWidePerNarrow.Text = My.Resources.str2310
        End Select
		
        Select Case comboBarcodeType.SelectedIndex
            Case 7
                labelNarrowBar.Text = My.Resources.str2332
            Case 8
                labelNarrowBar.Text = My.Resources.str2333
            Case Else
                labelNarrowBar.Text = My.Resources.str2304
        End Select


		Dim height As Single
        ' Position 9 picks the point size entry from the current height text by thresholds, using
        ' a different set for printerType 0.
        If comboBarcodeType.SelectedIndex = 9 Then
			labelBarcodeHeight.Text = My.Resources.str2308
            height = PixelToTwips(Val(textBarcodeHeight.Text), PrinterDpiX * 10)
            If modForm.printerType = 0 Then
				If height <= 176 Then 'mm
                    comboPointSize.SelectedIndex = 0
				ElseIf height <= 188 Then 'mm
                    comboPointSize.SelectedIndex = 1
				ElseIf height <= 200 Then 
                    comboPointSize.SelectedIndex = 2
				Else
                    comboPointSize.SelectedIndex = 2
				End If
			Else
				If height <= 164 Then 'mm
                    comboPointSize.SelectedIndex = 0
				ElseIf height <= 188 Then 'mm
                    comboPointSize.SelectedIndex = 1
				Else
                    comboPointSize.SelectedIndex = 2
				End If
			End If
		Else
			labelBarcodeHeight.Text = My.Resources.str2307
		End If
		
		C128startSetOp = False
        ' comboPointSize stays hidden in every listed case since NarrowWidthOp is False in all of
        ' them; only position 4 shows the start code list.
        Select Case comboBarcodeType.SelectedIndex
            Case 0
                dispOp = True
                CheckDigitOp = True
                PrintOp = False
                AddOp = True
                BarSizeOp = True
                BarWidthOp = True
                ComboSizeOp = True
                NarrowWidthOp = False
                NarrowPerWideOp = True
                WidePerNarrowOp = NarrowPerWideOp
                FontOp = True
                PdfOp = False
                QRCodeOp = False
                MAXIOp = False
            Case 1
                dispOp = True
                CheckDigitOp = True
                PrintOp = True
                AddOp = True
                BarSizeOp = True
                BarWidthOp = True
                ComboSizeOp = True
                NarrowWidthOp = False
                NarrowPerWideOp = True
                WidePerNarrowOp = NarrowPerWideOp
                FontOp = True
                PdfOp = False
                QRCodeOp = False
                MAXIOp = False
            Case 2
                dispOp = True
                CheckDigitOp = False
                PrintOp = False
                AddOp = True
                BarSizeOp = True
                BarWidthOp = True
                ComboSizeOp = True
                NarrowWidthOp = False
                NarrowPerWideOp = False
                WidePerNarrowOp = NarrowPerWideOp
                FontOp = True
                PdfOp = False
                QRCodeOp = False
                MAXIOp = False
            Case 3
                dispOp = True
                CheckDigitOp = True
                PrintOp = False
                AddOp = True
                BarSizeOp = True
                BarWidthOp = True
                ComboSizeOp = True
                NarrowWidthOp = False
                NarrowPerWideOp = True
                WidePerNarrowOp = NarrowPerWideOp
                FontOp = True
                PdfOp = False
                QRCodeOp = False
                MAXIOp = False
            Case 4
                dispOp = True
                CheckDigitOp = False
                PrintOp = True
                AddOp = True
                BarSizeOp = True
                BarWidthOp = True
                ComboSizeOp = True
                NarrowWidthOp = False
                NarrowPerWideOp = False
                WidePerNarrowOp = True
                FontOp = True
                PdfOp = False
                QRCodeOp = False
                C128startSetOp = True
                MAXIOp = False
            Case 5
                ' Position 5 hides nearly all bar and text controls and shows only the MAXI group.
                dispOp = False
                CheckDigitOp = False
                PrintOp = False
                AddOp = False
                BarSizeOp = False
                BarWidthOp = False
                ComboSizeOp = False
                NarrowWidthOp = False
                NarrowPerWideOp = False
                WidePerNarrowOp = NarrowPerWideOp
                FontOp = False
                PdfOp = False
                QRCodeOp = False
                C128startSetOp = False
                MAXIOp = True
        End Select
		
		labelBarcodeDir.Visible = dispOp
        comboBarcodeDir.Visible = dispOp
        checkCheckDigit.Enabled = CheckDigitOp
        checkCheckPrint.Enabled = PrintOp
        checkAddText.Enabled = AddOp
        labelNarrowBar.Visible = BarSizeOp
        textNarrowBar.Visible = BarSizeOp
        labelBarcodeHeight.Visible = BarWidthOp
        textBarcodeHeight.Visible = ComboSizeOp
        comboPointSize.Visible = NarrowWidthOp
        labelWidePerNarrow.Visible = WidePerNarrowOp
        comboNarrowPerWide.Visible = NarrowPerWideOp
        Call fontOptionVisible(FontOp)
        Call pdfOptionVisible(PdfOp)
        Call qrOptionVisible(QRCodeOp)
        Call MAXIOptionVisible(MAXIOp)
        comboC128StartCode.Visible = C128startSetOp
        ' The EAN128 box is hidden on every call, whatever the position.
        checkEAN128.Visible = False
		
        ' Positions 2 and 4 show the check digit as on, matching OK, which forces it for types 2
        ' and 5; other positions restore the state kept in tempObj.
        If comboBarcodeType.SelectedIndex = 2 Or comboBarcodeType.SelectedIndex = 4 Then
            checkCheckDigit.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            checkCheckDigit.CheckState = tempObj.checkDigit
        End If
        ' Positions 7 and 8 use the second data box; the other positions use the first.
        If comboBarcodeType.SelectedIndex = 7 Or comboBarcodeType.SelectedIndex = 8 Then
            textBarcodeData.Visible = False
            textBarcodeData2.Visible = True
        Else
            textBarcodeData.Visible = True
            textBarcodeData2.Visible = False
        End If

        labelLeftCharPitch.Visible = False
        textLeftCharPitch.Visible = False
        comboFontName1.Visible = False
        comboFontSize1.Visible = False
        labelFontName.Visible = False
        labelFontSize.Visible = False
	End Sub
	
	'barcodeTypeChange
	Private Sub comboBarcodeType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboBarcodeType.SelectedIndexChanged
		'Change text for narrow bar according to barcode type
		Call optionDispSet()
	End Sub

    ''' <summary>
    ''' Column and row are exclusive: picking a column resets row to its first entry. Setting index
    ''' 0 runs the other handler, which stops there because 0 needs no change.
    ''' </summary>
    Private Sub comboPDFColumn_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboPDFColumn.SelectedIndexChanged
        If comboPDFColumn.SelectedIndex <> 0 Then
            comboPDFRow.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the column handler: a nonzero row resets the column to its first entry.
    ''' </summary>
    Private Sub comboPDFRow_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboPDFRow.SelectedIndexChanged
        If comboPDFRow.SelectedIndex <> 0 Then
            comboPDFColumn.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Selects the whole text of both data boxes and focuses the one optionDispSet left visible.
    ''' </summary>
    Private Sub frmBarcodeProperty_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Me.textBarcodeData.SelectionStart = 0
        Me.textBarcodeData.SelectionLength = modForm.LenB(textBarcodeData.Text)
        Me.textBarcodeData2.SelectionStart = 0
        Me.textBarcodeData2.SelectionLength = modForm.LenB(textBarcodeData2.Text)
        If comboBarcodeType.SelectedIndex = 7 Or comboBarcodeType.SelectedIndex = 8 Then
            textBarcodeData2.Focus()
        Else
            textBarcodeData.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Builds every list, then sets selections from obj, using tempObj for fields that type 10
    ''' reuses. Selecting the type list fires optionDispSet, so visibility follows the stored type.
    ''' Runs before OK can be pressed, so the list indexes OK reads are already set.
    ''' </summary>
    Private Sub frmBarcodeProperty_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'frmBarcode dialog box
        'Set form caption and load passed caption and load configuration
        Dim knownFace As Boolean
        Dim string2 As String
        Dim ptr As System.IntPtr
        Dim g As System.Drawing.Graphics
        Dim hDC As System.IntPtr
        Dim i As Integer
        Dim barSize As Double
        Dim height As Single
        Dim oldFont As Integer
        Dim FaceName As VB6.FixedLengthString
        Dim itemIndex As Short
        Dim loopCnt As Short
        Dim barcodePageIdx As Short

        'set font
        FaceName = New VB6.FixedLengthString(LF_FACESIZE)

        ' The device context is used to read the face of the existing font when the stored name is
        ' not in the list.
        ptr = Me.comboFontName2.Handle
        g = System.Drawing.Graphics.FromHwnd(ptr)
        hDC = g.GetHdc()
        ' --- define strings for the combo lists

		Call LoadCtrlStrings(Me)
		
		' Scaled like the controls when the font is not the designer's (12 pixels high), as under Mono.
		Me.Height = VB6.TwipsToPixelsY(5790) * Me.CurrentAutoScaleDimensions.Height / 12 '(5220+480+60) twip
		
		'windowsFontName
		barcodePageIdx = objectindex(currentindex).objno
		
        i = lstrcpy(FaceName.Value, obj(barcodePageIdx).windowsFontFaceName)

        ' An empty stored face name falls back to the face kept in tempObj.
        If lstrlen(obj(barcodePageIdx).windowsFontFaceName) > 0 Then
            i = lstrcpy(FaceName.Value, obj(barcodePageIdx).windowsFontFaceName)
        Else
            i = lstrcpy(FaceName.Value, tempObj.windowsFontFaceName)
        End If

        knownFace = False
        ' Fills the Windows font list; a stored name that contains any listed name, even as a
        ' substring, counts as known.
        For itemIndex = 0 To nFont - 1 'For loop
            comboFontName2.Items.Add(fontFaceName(itemIndex))
            If FaceName.Value.IndexOf(fontFaceName(itemIndex)) >= 0 Then
                knownFace = True
            End If
        Next itemIndex
		If knownFace = True Then
            ' A known face is taken from obj again, replacing any tempObj fallback.
            i = lstrcpy(FaceName.Value, obj(barcodePageIdx).windowsFontFaceName)
		Else
            ' Otherwise the object's font is selected into the context to read its actual face,
            ' then the previous font is selected back.
            oldFont = SelectObject(CInt(hDC), obj(barcodePageIdx).hfont)
            i = GetTextFace(CInt(hDC), LF_FACESIZE, FaceName.Value)
            oldFont = SelectObject(CInt(hDC), oldFont)
		End If
        g.ReleaseHdc(hDC) : g.Dispose()

		'windowsFont
        Me.comboFontSize2.Items.Add("5.0") 'pt
        Me.comboFontSize2.Items.Add("6.0") 'pt
        Me.comboFontSize2.Items.Add("7.0") 'pt
        Me.comboFontSize2.Items.Add("8.0") 'pt
        Me.comboFontSize2.Items.Add("9.0")
        Me.comboFontSize2.Items.Add("10.0")
        Me.comboFontSize2.Items.Add("12.0")
        Me.comboFontSize2.Items.Add("14.0")
        Me.comboFontSize2.Items.Add("16.0")
        Me.comboFontSize2.Items.Add("18.0")
        Me.comboFontSize2.Items.Add("20.0")
        Me.comboFontSize2.Items.Add("24.0")
        Me.comboFontSize2.Items.Add("36.0")
        Me.comboFontSize2.Items.Add("48.0")

        ' Stored height is points times 20, so 200 shows as 10.
        Me.comboFontSize2.Text = Val(obj(barcodePageIdx).windowsFontHeight / 20) 'pt*20

        Me.comboTextPos.Items.Add(My.Resources.str2473)
        Me.comboTextPos.Items.Add(My.Resources.str2474)
        Me.comboTextPos.Items.Add(My.Resources.str2475)
		' The text position list has three entries, so a stored value above 2 shows as the first.
		If obj(barcodePageIdx).textPos > 2 Then
            Me.comboTextPos.SelectedIndex = 0
		Else
            Me.comboTextPos.SelectedIndex = obj(barcodePageIdx).textPos
		End If
		'barcodeType
        comboBarcodeType.Items.Add(My.Resources.str2350)
        comboBarcodeType.Items.Add(My.Resources.str2351)
        comboBarcodeType.Items.Add(My.Resources.str2352)
        comboBarcodeType.Items.Add(My.Resources.str2353)
        comboBarcodeType.Items.Add(My.Resources.str2354)

		'narrowPerWide
        Me.comboNarrowPerWide.Items.Add("2.5 " & My.Resources.str2357)
        ' Entries 0 to 2 are the ratios that OK stores plus 2 for types 0, 1 and 3.
        Me.comboNarrowPerWide.Items.Add("2.8 " & My.Resources.str2357)
        Me.comboNarrowPerWide.Items.Add("3.0 " & My.Resources.str2357)

        ' The order AUTO, A, B, C is the order OK's start code mapping assumes.
        Me.comboC128StartCode.Items.Add("AUTO")
        Me.comboC128StartCode.Items.Add("A")
        Me.comboC128StartCode.Items.Add("B")
        Me.comboC128StartCode.Items.Add("C")
        Me.checkEAN128.CheckState = System.Windows.Forms.CheckState.Unchecked
		'obj.startCodeSet
		Select Case obj(barcodePageIdx).startCodeSet
			Case 0
                Me.comboC128StartCode.SelectedIndex = 2
			Case 1
                Me.comboC128StartCode.SelectedIndex = 1
			Case 2
                Me.comboC128StartCode.SelectedIndex = 3
            Case Else
                Me.comboC128StartCode.SelectedIndex = 0
		End Select

        'barcodeDirchange
        Me.comboBarcodeDir.Items.Add("0 " & My.Resources.str2250)
        ' Direction index 0 to 3 is stored unchanged in barcodeDirection; OK uses its low bit for
        ' the post code area.
        Me.comboBarcodeDir.Items.Add("90 " & My.Resources.str2250)
        Me.comboBarcodeDir.Items.Add("180 " & My.Resources.str2250)
        Me.comboBarcodeDir.Items.Add("270 " & My.Resources.str2250)

        comboFontName1.Items.Add(My.Resources.str2450)
        comboFontName1.Items.Add(My.Resources.str2451)
        comboFontName1.Items.Add(My.Resources.str2452)
        comboFontName1.Items.Add(My.Resources.str2453)
        comboFontName1.Items.Add(My.Resources.str2454)
        comboFontName1.Items.Add(My.Resources.str2455)

        comboFontSize1.Items.Add(My.Resources.str2458)
        comboFontSize1.Items.Add(My.Resources.str2459)
        comboFontSize1.Items.Add(My.Resources.str2460)
        comboFontSize1.Items.Add(My.Resources.str2461)
        comboFontSize1.Items.Add(My.Resources.str2462)
        comboFontSize1.Items.Add(My.Resources.str2463)

        ' Str puts a leading space before positive numbers; index 0 is "2", so index equals value
        ' minus 2, as OK stores.
        For loopCnt = 2 To 9
            string2 = Str(loopCnt) 'Convert numbers to character strings
            comboPDFModuleAspect.Items.Add(string2)
        Next loopCnt
        ' Aspect entries 1 to 99 give index = value - 1, matching OK's +1.
        For loopCnt = 1 To 99
            string2 = Str(loopCnt) 'Convert numbers to character strings
            comboPDFAspect.Items.Add(string2)
        Next loopCnt
        ' The first entry comes before 1 to 30, so the index equals the column number and index 0
        ' means the first entry.
        comboPDFColumn.Items.Add(My.Resources.str2331)
        For loopCnt = 1 To 30
            string2 = Str(loopCnt)
            comboPDFColumn.Items.Add(string2)
        Next loopCnt
        ' After the first entry come 3 to 90, so index n stands for n + 2 rows, matching OK.
        comboPDFRow.Items.Add(My.Resources.str2331)
        For loopCnt = 3 To 90
            string2 = Str(loopCnt)
            comboPDFRow.Items.Add(string2)
        Next loopCnt
        ' Error levels 0 to 8, so index equals level.
        For loopCnt = 0 To 8
            string2 = Str(loopCnt)
            comboPDFErrorLevel.Items.Add(string2)
        Next loopCnt
        ' QR model index 0 or 1 is stored as is in checkDigit, and the four error entries' index
        ' in narrowPerWide.
        comboQRModel.Items.Add("1")
        comboQRModel.Items.Add("2")
        comboQRErrorLebel.Items.Add("7%")
        comboQRErrorLebel.Items.Add("15%")
        comboQRErrorLebel.Items.Add("25%")
        comboQRErrorLebel.Items.Add("30%")
        ' MAXI modes 0 to 4, so the index stored in narrowPerWide equals the mode.
        comboMAXIMode.Items.Add("0")
        comboMAXIMode.Items.Add("1")
        comboMAXIMode.Items.Add("2")
        comboMAXIMode.Items.Add("3")
        comboMAXIMode.Items.Add("4")
        ' Fills field type and name; OK reads them back through FieldInfoGet.
        Call modForm.FieldInfoSet(optionFieldType, textFieldName)
		
		'left,rightCharPitch
		
        If obj(barcodePageIdx).barcodeType <> 10 Then
            ' For type 10 leftCharPitch holds the PDF column, so tempObj's pitch is shown instead.
            height = TwipsToPixel(obj(barcodePageIdx).leftCharPitch * 10, PrinterDpiX)
        Else
            height = TwipsToPixel(tempObj.leftCharPitch * 10, PrinterDpiX)
        End If
        Me.textLeftCharPitch.Text = VB6.Format(height, "##0")

        ' Converts the twip pitch to mm/10 and divides by 10 to show mm with one decimal; type 10
        ' again shows tempObj's value.
        If obj(barcodePageIdx).barcodeType <> 10 Then
            height = TwipsToMM(Val(obj(barcodePageIdx).rightCharPitch) * 10) 'mm/10
            height = height / 10
            Me.textRightCharPitch.Text = VB6.Format(height, "##0.0")
        Else
            height = TwipsToPixel(tempObj.rightCharPitch * 10, PrinterDpiX)
            Me.textRightCharPitch.Text = VB6.Format(height, "##0")
        End If

        ' Both boxes get the same data so switching between positions 7/8 and the others keeps it.
        Me.textBarcodeData.Text = obj(barcodePageIdx).s
        Me.textBarcodeData2.Text = obj(barcodePageIdx).s
        ' For type 10 barcodeHeight holds the error percentage, so tempObj's height is shown.
        If obj(barcodePageIdx).barcodeType <> 10 Then
            height = TwipsToMM(Val(obj(barcodePageIdx).barcodeHeight)) 'mm/10
        Else
            height = TwipsToPixel(tempObj.barcodeHeight * 10, PrinterDpiX)
        End If
        Me.textBarcodeHeight.Text = VB6.Format(height, "##0.0")

        barSize = obj(barcodePageIdx).narrowBarSize  'point/10
        ' Reverses OK's integer conversion: stored 24 gives 240 * 600 / 14400 = 10, plus 0.999 =
        ' 10.999, Int 10.
        height = barSize * 10 * 600 / 14400 + 0.999
        height = Int(height)
        Me.textNarrowBar.Text = VB6.Format(height, "##0")


        ' comboPointSize gets three entries; OK's Case Else covers any index above them.
        If modForm.printerType = 0 Then
            Me.comboPointSize.Items.Add(My.Resources.str2358)
            Me.comboPointSize.Items.Add(My.Resources.str2359)
            Me.comboPointSize.Items.Add(My.Resources.str2360)
        Else
            Me.comboPointSize.Items.Add(My.Resources.str2358)
            Me.comboPointSize.Items.Add(My.Resources.str2359)
            Me.comboPointSize.Items.Add(My.Resources.str2360)
        End If


        ' The list above offers types 0 to 3 and 5 (positions 0 to 4); a type above 5 is not offered
        ' and is shown as the first, as Case Else does.
        Select Case If(obj(barcodePageIdx).barcodeType <= 5, obj(barcodePageIdx).barcodeType, 255)
            Case 0, 1, 2, 3
                comboBarcodeType.SelectedIndex = obj(barcodePageIdx).barcodeType
            ' Type 5 maps to list position 4, the reverse of OK's position 4 to 5.
            Case 5, 6
                comboBarcodeType.SelectedIndex = obj(barcodePageIdx).barcodeType - 1
            Case 8
                comboBarcodeType.SelectedIndex = 9
                obj(barcodePageIdx).checkDigit = 0
                obj(barcodePageIdx).charPrint = 0
            Case 9
                comboBarcodeType.SelectedIndex = 6
            Case 10
                comboBarcodeType.SelectedIndex = 7
            Case 11
                comboBarcodeType.SelectedIndex = 8
            Case 12
                comboBarcodeType.SelectedIndex = 5
            Case Else
                comboBarcodeType.SelectedIndex = 0
        End Select
		
        ' Type 10 restores the PDF controls from the reused fields, e.g. charPrint 2 gives index 0
        ' and rightCharPitch 3 gives index 1. Other types get the defaults below so the lists have
        ' a valid selection if the type is changed.
        If obj(barcodePageIdx).barcodeType = 10 Then


            comboPDFModuleAspect.SelectedIndex = obj(barcodePageIdx).charPrint - 2
            comboPDFAspect.SelectedIndex = obj(barcodePageIdx).checkPrint - 1
            comboPDFColumn.SelectedIndex = obj(barcodePageIdx).leftCharPitch
            If obj(barcodePageIdx).rightCharPitch = 0 Then
                comboPDFRow.SelectedIndex = obj(barcodePageIdx).rightCharPitch
            Else
                comboPDFRow.SelectedIndex = obj(barcodePageIdx).rightCharPitch - 2
            End If
            checkPDFType.CheckState = obj(barcodePageIdx).checkDigit
            comboPDFErrorLevel.SelectedIndex = obj(barcodePageIdx).narrowPerWide
            ' -1 marks the second error option, with 20 put in the percentage box; any other value
            ' is the percentage itself.
            If obj(barcodePageIdx).barcodeHeight <> -1 Then
                optionPDFError(0).Checked = True
                textPDFErrorPercentage.Text = Val(obj(barcodePageIdx).barcodeHeight)
            Else
                optionPDFError(1).Checked = True
                textPDFErrorPercentage.Text = "20"
            End If
            ' Groups not used by this type get fixed defaults: QR model "2", error "30%", MAXI
            ' mode 2.
            comboQRModel.SelectedIndex = 1
            comboQRErrorLebel.SelectedIndex = 3
            comboMAXIMode.SelectedIndex = 2

        ElseIf obj(barcodePageIdx).barcodeType = 11 Then
            comboPDFModuleAspect.SelectedIndex = 1
            comboPDFAspect.SelectedIndex = 19
            comboPDFColumn.SelectedIndex = 0
            comboPDFRow.SelectedIndex = 0
            checkPDFType.CheckState = System.Windows.Forms.CheckState.Unchecked
            optionPDFError(0).Checked = True
            textPDFErrorPercentage.Text = "20"
            comboPDFErrorLevel.SelectedIndex = 0

            ' Type 11 keeps the QR model in checkDigit and the error index in narrowPerWide.
            comboQRModel.SelectedIndex = obj(barcodePageIdx).checkDigit
            comboQRErrorLebel.SelectedIndex = obj(barcodePageIdx).narrowPerWide
            comboMAXIMode.SelectedIndex = 2
        ElseIf obj(barcodePageIdx).barcodeType = 12 Then
            ' Type 12 sets only the mode; the other lists keep the selections already made or
            ' none.
            comboMAXIMode.SelectedIndex = obj(barcodePageIdx).narrowPerWide
        Else
            comboPDFModuleAspect.SelectedIndex = 1
            comboPDFAspect.SelectedIndex = 19
            comboPDFColumn.SelectedIndex = 0
            comboPDFRow.SelectedIndex = 0
            checkPDFType.CheckState = System.Windows.Forms.CheckState.Unchecked
            optionPDFError(0).Checked = True
            textPDFErrorPercentage.Text = "20"
            comboPDFErrorLevel.SelectedIndex = 0

            comboQRModel.SelectedIndex = 1
            comboQRErrorLebel.SelectedIndex = 3
            comboMAXIMode.SelectedIndex = 2
        End If

        ' For type 10 these fields hold PDF values, so the check boxes come from tempObj.
        If obj(barcodePageIdx).barcodeType <> 10 Then
            checkCheckDigit.CheckState = obj(barcodePageIdx).checkDigit
            checkAddText.CheckState = obj(barcodePageIdx).charPrint
            checkCheckPrint.CheckState = obj(barcodePageIdx).checkPrint
        Else
            checkCheckDigit.CheckState = tempObj.checkDigit
            checkAddText.CheckState = tempObj.charPrint
            checkCheckPrint.CheckState = tempObj.checkPrint
        End If
		
		'fontOptionEnabled
        If obj(barcodePageIdx).charPrint = 0 Then
            ' The check box event fires only on a change, so a box that starts unchecked would not
            ' disable the font controls; this call does it.
            Call fontOptionEnabled(False)
        End If
		'deviceFontNumber
		
        comboFontName1.SelectedIndex = obj(barcodePageIdx).deviceFontNumber 'Font specified for font number
        comboFontSize1.SelectedIndex = obj(barcodePageIdx).deviceFontSize 'Font size
		'doubleByteCharSet

        'windowsFontFaceName

        'windowsFontHeight
        Me.comboFontName2.Text = FaceName.Value.Trim() 'font
        ' The size text is set again here from the same stored height as earlier.
        Me.comboFontSize2.Text = Val(obj(barcodePageIdx).windowsFontHeight / 20) 'pt*20
		
		'narrowPerWide
        If obj(barcodePageIdx).barcodeType <> 10 Then
            Select Case obj(barcodePageIdx).barcodeType
                Case 0, 1, 3
                    ' For types 0, 1 and 3 a stored ratio outside 2 to 4 is reset to 2, so the
                    ' index stays 0 to 2; stored 3 shows "2.8".
                    If obj(barcodePageIdx).narrowPerWide < 2 Then
                        obj(barcodePageIdx).narrowPerWide = 2
                    ElseIf obj(barcodePageIdx).narrowPerWide > 4 Then
                        obj(barcodePageIdx).narrowPerWide = 2
                    End If
                    comboNarrowPerWide.SelectedIndex = obj(barcodePageIdx).narrowPerWide - 2
                Case Else
                    comboNarrowPerWide.SelectedIndex = obj(barcodePageIdx).narrowPerWide
            End Select
        Else
            ' Type 10 keeps the PDF error level in narrowPerWide, so the ratio comes from tempObj.
            comboNarrowPerWide.SelectedIndex = tempObj.narrowPerWide
        End If
        'barcodeDir
        comboBarcodeDir.SelectedIndex = obj(barcodePageIdx).barcodeDirection

        'Position the form at the center of the screen
        Me.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Me.Width)) / 2)
        ' Centers the form on the primary screen, converting through twips like the rest of the
        ' form.
        Me.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Me.Height)) / 2)
	End Sub
	''' <summary>
	''' Runs only for the option being checked; GetIndex returns its array position. Option 0
	''' enables the percentage box, option 1 the level list, and OK reads whichever is active.
	''' </summary>
	Private Sub optionPDFError_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optionPDFError.CheckedChanged
		If eventSender.Checked Then
			Dim Index As Short = optionPDFError.GetIndex(eventSender)
			If Index = 0 Then
                textPDFErrorPercentage.Enabled = True
                comboPDFErrorLevel.Enabled = False
			Else
                textPDFErrorPercentage.Enabled = False
                comboPDFErrorLevel.Enabled = True
			End If
		End If
	End Sub

    ''' <summary>
    ''' Writes tempObj at once, so the state survives Cancel and optionDispSet restores it when the
    ''' type changes.
    ''' </summary>
    Private Sub checkCheckDigit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles checkCheckDigit.Click

        tempObj.checkDigit = checkCheckDigit.CheckState
    End Sub

   
End Class
