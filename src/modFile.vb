Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' Routines here share module-level state: formheader, the parallel arrays objectindex and obj, the
''' handle table dh and the counter nImage. objectindex(i).objno picks the obj entry for index entry
''' i. Saving and loading both lay a layout file out as the header, then the index block, then the
''' object block, followed by image data that ReadDibFile is given formheader.offset1 to find.
''' </summary>
Module modFile

	''' <summary>
	''' Reads five INI sections, "FONT CARD 1" to "FONT CARD 5", into fCard(0) to fCard(4). Each
	''' card gets a face name, a display face name and an integer size. deviceFontSizeSet later maps
	''' device font numbers 8 to 12 onto these cards in the same order.
	''' </summary>
	Sub FontCardInfoSet()

		Dim b As Short
		' Each value is read into buf and its b characters are kept in the card.
		Dim buf As String = Space(128)
		' A missing key yields the text "NULL". deviceFontSizeSet compares the card's font against
		' exactly that text to decide whether the display font or a resource face is used.
		b = GetPrivateProfileString("FONT CARD 1", "NAME", "NULL", buf, 128, IniFileName) : fCard(0).font = buf.ToCharArray(0, b)
		b = GetPrivateProfileString("FONT CARD 1", "DISPLAY FONT", "NULL", buf, 128, IniFileName) : fCard(0).displayfont = buf.ToCharArray(0, b)
		' SIZE falls back to 48 when the key is absent or the INI file cannot be read.
		fCard(0).fSize = GetPrivateProfileInt("FONT CARD 1", "SIZE", 48, IniFileName)
		b = GetPrivateProfileString("FONT CARD 2", "NAME", "NULL", buf, 128, IniFileName) : fCard(1).font = buf.ToCharArray(0, b)
		b = GetPrivateProfileString("FONT CARD 2", "DISPLAY FONT", "NULL", buf, 128, IniFileName) : fCard(1).displayfont = buf.ToCharArray(0, b)
		fCard(1).fSize = GetPrivateProfileInt("FONT CARD 2", "SIZE", 48, IniFileName)
		b = GetPrivateProfileString("FONT CARD 3", "NAME", "NULL", buf, 128, IniFileName) : fCard(2).font = buf.ToCharArray(0, b)
		b = GetPrivateProfileString("FONT CARD 3", "DISPLAY FONT", "NULL", buf, 128, IniFileName) : fCard(2).displayfont = buf.ToCharArray(0, b)
		fCard(2).fSize = GetPrivateProfileInt("FONT CARD 3", "SIZE", 48, IniFileName)
		b = GetPrivateProfileString("FONT CARD 4", "NAME", "NULL", buf, 128, IniFileName) : fCard(3).font = buf.ToCharArray(0, b)
		b = GetPrivateProfileString("FONT CARD 4", "DISPLAY FONT", "NULL", buf, 128, IniFileName) : fCard(3).displayfont = buf.ToCharArray(0, b)
		fCard(3).fSize = GetPrivateProfileInt("FONT CARD 4", "SIZE", 48, IniFileName)
		b = GetPrivateProfileString("FONT CARD 5", "NAME", "NULL", buf, 128, IniFileName) : fCard(4).font = buf.ToCharArray(0, b)
		b = GetPrivateProfileString("FONT CARD 5", "DISPLAY FONT", "NULL", buf, 128, IniFileName) : fCard(4).displayfont = buf.ToCharArray(0, b)
		fCard(4).fSize = GetPrivateProfileInt("FONT CARD 5", "SIZE", 48, IniFileName)

	End Sub

	''' <summary>
	''' Writes the in-memory layout as one binary file and then has WriteDIB add the image data.
	''' Returns True on success. Any runtime error before On Error GoTo 0, including one raised
	''' inside WriteDIB, jumps to Err_Sever. There every open file is closed, a message is shown and
	''' False is returned.
	''' </summary>
	Function SaveFormFile(ByRef filename As String) As Boolean

		Dim fBuffer As New VB6.FixedLengthString(40)
		Dim dirRead As String
		Dim fp As Integer
		Dim reclen As Integer
		Dim buf As RECT

        buf = New RECT
        On Error GoTo Err_Sever

        ' An existing file is deleted first because Binary mode does not truncate. Without this, a
        ' shorter layout would leave the old file's tail bytes after the new data.
        dirRead = Dir(filename)
        If Len(dirRead) <> 0 Then
            Kill(filename)
        End If

        ' FilePut positions are 1-based, so the header starts at byte 1.
        fp = 1
        FileOpen(1, filename, OpenMode.Binary, OpenAccess.Write)

        ' The arrays are resized to exactly nObject entries so that the whole-array FilePut calls
        ' write nObject records each. The Preserve helpers then run on entries 1 to nDim.
        nDim = formheader.nObject - 1
        ReDim Preserve obj(nDim)
        ReDim Preserve objectindex(nDim)
        Call PreserveObjArray(nDim)
        Call PreserveObjectindexArray(nDim)

        ' offset1 is the byte count of the header, plus nObject index records (each
        ' Len(objectindex(0)) plus nine RECTs), plus nObject object records. With a 64-byte
        ' header, 20-byte index, 16-byte RECT, 500-byte object and three objects, that is 64 +
        ' 3*(20+144) + 3*500 = 2056. It is set before the header is written so it is stored in the
        ' file.
        formheader.offset1 = Len(formheader)

        reclen = Len(objectindex(0)) + Len(buf) * 9
        reclen = reclen * formheader.nObject
        formheader.offset1 = formheader.offset1 + reclen

        reclen = Len(obj(0))
        reclen = reclen * formheader.nObject
        formheader.offset1 = formheader.offset1 + reclen

        ' The file is written with the ID "P-640L", the only ID OpenFormFile accepts. The
        ' in-memory header is then switched back to "P400L1", the same value OpenFormFile leaves
        ' in memory after a load. This order has to be kept so that disk and memory each get their
        ' own ID.
        formheader.ID = "P-640L" & Chr(0)
        FilePut(1, formheader, fp)
		formheader.ID = "P400L1" & Chr(0)
		fp = fp + Len(formheader)

		' The index block follows the header. fp then advances by the same nObject*(index + nine
		' RECTs) formula that OpenFormFile uses, so the object block lands where the loader looks
		' for it.
		FilePut(1, objectindex, fp)
		reclen = formheader.nObject
		reclen = reclen * (Len(objectindex(0)) + Len(buf) * 9)

		fp = fp + reclen

		FilePut(1, obj, fp)

        FileClose(1)

        ' These steps run only after the layout file is closed. WriteDIB adds the image data to
        ' the same file name, and its result does not change the True that is returned.
        bFormModify = False
        CurrentFormFile = filename
        Call WriteDIB(filename)

        On Error GoTo 0
        Return True
Err_Sever:
        ' FileClose with no arguments closes every file opened with FileOpen, whichever step
        ' failed.
        Call FileClose()
        SaveFormFile = False
        MsgBox(My.Resources.str5118, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, appTitle)
        Exit Function

    End Function


	''' <summary>
	''' Clears all 255 slots of dh.hDib, then copies the hDib of each image object into consecutive
	''' slots in objectindex order. For types [text, image, line, image], slots 0 and 1 receive the
	''' two image handles and imagecount ends at 2. DibAddFile is called only when at least one
	''' image exists. CreateResource2 reads the slots back in this same order through nImage.
	''' </summary>
	Function WriteDIB(ByRef filename As String) As Boolean
		Dim i As Short
		Dim retStatus As Integer
		Dim imagecount As Short

		For i = 0 To 254
			dh.hDib(i) = 0
		Next i

		imagecount = 0

		For i = 0 To formheader.nObject - 1
			If objectindex(i).objtype = IMAGEOBJECT Then
				dh.hDib(imagecount) = obj(objectindex(i).objno).hDib
				imagecount = imagecount + 1
			End If
		Next i

		If imagecount > 0 Then
			retStatus = DibAddFile(filename, dh)
		End If
	End Function

	''' <summary>
	''' Counts image objects first, so that dh is cleared and ReadDibFile called only when there is
	''' at least one image. If there are none, dh keeps whatever it held.
	''' </summary>
	Function ReadDIB(ByRef filename As String) As Boolean
		Dim retStatus As Integer
		Dim imagecount As Short
		Dim i As Short

        imagecount = 0

        For i = 0 To formheader.nObject - 1
            If objectindex(i).objtype = IMAGEOBJECT Then
                imagecount = imagecount + 1
            End If
        Next i

        If imagecount > 0 Then

            For i = 0 To 254
                dh.hDib(i) = 0
            Next i

            ' offset1 is the header value read from the file, which SaveFormFile set to the
            ' combined size of the header and both record blocks.
            retStatus = ReadDibFile(filename, dh, formheader.offset1)

        End If

    End Function

    ''' <summary>
    ''' Copies every field of an OBJECTDATA2 record into an OBJECTDATA record one by one.
    ''' OpenFormFile calls it for each object when the records were read as OBJECTDATA2. The three
    ''' string fields go through lstrcpy, and its return value is ignored.
    ''' </summary>
    Sub ConvertObjectVersion(ByRef obj As OBJECTDATA, ByRef obj2 As OBJECTDATA2)
        Dim ret As Integer

        ret = lstrcpy(obj.fieldName, obj2.fieldName)
        obj.fieldNumber = obj2.fieldNumber
        obj.referenceField = obj2.referenceField
        obj.r = obj2.r
        ret = lstrcpy(obj.s, obj2.s)
        obj.roundRectMode = obj2.roundRectMode
        obj.penWidth = obj2.penWidth
        obj.penColor = obj2.penColor
        obj.brushStyle = obj2.brushStyle
        obj.brushColor = obj2.brushColor
        obj.barcodeDirection = obj2.barcodeDirection
        obj.barcodeType = obj2.barcodeType
        obj.checkDigit = obj2.checkDigit
        obj.narrowBarSize = obj2.narrowBarSize
        obj.barcodeHeight = obj2.barcodeHeight
        obj.narrowPerWide = obj2.narrowPerWide
        obj.charPrint = obj2.charPrint
        obj.imageDirection = obj2.imageDirection
        obj.imageCentering = obj2.imageCentering
        obj.imageUpdate = obj2.imageUpdate
        obj.windowsFont = obj2.windowsFont
        obj.internationalChar = obj2.internationalChar
        obj.leftCharPitch = obj2.leftCharPitch
        obj.rightCharPitch = obj2.rightCharPitch
        obj.textPos = obj2.textPos
        obj.usedBackColor = obj2.usedBackColor
        obj.fontEscapement = obj2.fontEscapement
        obj.fontOrientation = obj2.fontOrientation
        obj.fontType = obj2.fontType
        obj.deviceFontColor = obj2.deviceFontColor
        obj.deviceFontBackColor = obj2.deviceFontBackColor
        obj.deviceFontSize = obj2.deviceFontSize
        obj.deviceFontNumber = obj2.deviceFontNumber
        obj.windowsFontHeight = obj2.windowsFontHeight
        obj.windowsFontColor = obj2.windowsFontColor
        obj.windowsFontBackColor = obj2.windowsFontBackColor
        obj.windowsFontCharSet = obj2.windowsFontCharSet
        obj.windowsFontPitchAndFamily = obj2.windowsFontPitchAndFamily
        ret = lstrcpy(obj.windowsFontFaceName, obj2.windowsFontFaceName)
        obj.nconv = obj2.nconv
        obj.textVertCentering = obj2.textVertCentering
        obj.linePitch = obj2.linePitch
        obj.fontBaseSize = obj2.fontBaseSize
        obj.checkPrint = obj2.checkPrint
        ' The reserve array is copied element by element for indexes 0 to 2 only.
        obj.reserve(0) = obj2.reserve(0)
        obj.reserve(1) = obj2.reserve(1)
        obj.reserve(2) = obj2.reserve(2)
        obj.barHeight = obj2.barHeight
        obj.barcodewidth = obj2.barcodewidth
        obj.deviceFontHeight = obj2.deviceFontHeight
        obj.bmw = obj2.bmw
        obj.bmh = obj2.bmh
        ' The font, pen, brush and DIB handle numbers are copied unchanged as they were stored.
        obj.hfont = obj2.hfont
        obj.hpen = obj2.hpen
        obj.hbrush = obj2.hbrush
        obj.hDib = obj2.hDib
    End Sub

	''' <summary>
	''' Loads a layout file into formheader, objectindex and obj, then prepares the loaded objects
	''' for drawing on hDC. The steps are: read and check the header, size the arrays, read both
	''' record blocks, and reject any objno outside 0 to nDim. After that it recomputes barcode
	''' sizes and font charsets, marks images for update, counts variable fields and clears group
	''' marks. Once the count check passes, formheader and the arrays are already replaced, so a
	''' later failure leaves them holding the partly read file. Every failure returns False.
	''' </summary>
	Function OpenFormFile(ByRef filename As String, ByRef hDC As Integer) As Boolean

		Dim bci As BARCODEINFO
		' i serves as a format flag. It is set to 1 only when the file ID is "P-640L", and it
		' selects which record type is read.
		Dim i, j, k As Short
		Dim ret As Integer
        Dim fileHeaderWork As FORMFILEHEADER
        fileHeaderWork = New FORMFILEHEADER

        Dim lf As LOGFONT
        lf = New LOGFONT

        Dim nextPointer As Integer
		Dim reclen As Integer
		Dim buf As RECT

        fileHeaderWork.Initialize()
        buf = New RECT
        ' FileGet positions are 1-based, matching the layout SaveFormFile writes.
        nextPointer = 1
        ' A file shorter than a layout ends a FileGet with an error: it is refused as not a layout.
        On Error GoTo Err_Sever

        FileOpen(1, filename, OpenMode.Binary, OpenAccess.Read)


		FileGet(1, fileHeaderWork, nextPointer)

        ' lstrcmp returns 0 on an exact match up to the NUL, so an ID of exactly "P400L" is
        ' refused here. Together with the next check, only "P-640L" gets through; for example,
        ' "P400L1" on disk fails at the second test.
        Select Case lstrcmp(fileHeaderWork.ID, "P400L")
            Case 0
                FileClose(1)
                OpenFormFile = False
                GoTo Err_Sever
            Case Else
                GoTo Normal
        End Select
Normal:

        If lstrcmp(fileHeaderWork.ID, "P-640L") = 0 Then
            i = 1
            fileHeaderWork.ID = "P400L1"
        Else
            FileClose(1)
            OpenFormFile = False
            GoTo Err_Sever
        End If
        ' The object count must be at least 1 and no larger than the file length in bytes. For
        ' example, a 200-byte file claiming 500 objects is refused before any array is resized to
        ' that count.
        If fileHeaderWork.nObject < 1 Or CLng(fileHeaderWork.nObject) > LOF(1) Then
            FileClose(1)
            OpenFormFile = False
            GoTo Err_Sever
        End If
        ret = lstrcpy(fileHeaderWork.ID, "P400L1")
        ' formheader is replaced only after the ID and count checks pass.
        formheader = fileHeaderWork

        ' Sizing matches SaveFormFile so that the whole-array FileGet calls read exactly nObject
        ' records.
        nDim = formheader.nObject - 1
        ReDim Preserve obj(nDim)
        ReDim Preserve objectindex(nDim)
        PreserveObjArray(nDim)
        PreserveObjectindexArray(nDim)



		' The read positions mirror SaveFormFile: the header at byte 1, then the index block, then
		' the object block after nObject*(index + nine RECTs) bytes.
		nextPointer = nextPointer + Len(formheader)
        FileGet(1, objectindex, nextPointer)

        reclen = formheader.nObject
        reclen = reclen * (Len(objectindex(0)) + Len(buf) * 9)
        nextPointer = nextPointer + reclen
        ' With i = 1, the records are read straight into obj. Otherwise they are read as
        ' OBJECTDATA2 into obj2, converted one by one, and obj2 is shrunk back to a single
        ' element.
        If i = 1 Then
            FileGet(1, obj, nextPointer)
            FileClose(1)
        Else
            ReDim Preserve obj2(nDim)
            FileGet(1, obj2, nextPointer)
            FileClose(1)
            For j = 0 To formheader.nObject - 1
                Call ConvertObjectVersion(obj(j), obj2(j))
            Next j
            ReDim Preserve obj2(0)
        End If
        ' Every objno is checked before the loop below uses it to index obj, so any value outside
        ' 0 to nDim fails the whole load. Duplicate objno values are not checked.
        For j = 0 To formheader.nObject - 1
            If objectindex(j).objno < 0 Or objectindex(j).objno > nDim Then
                OpenFormFile = False
                GoTo Err_Sever
            End If
        Next j
		' nVariableField counts index entries whose fieldType is 1.
		nVariableField = 0
        For j = 0 To formheader.nObject - 1
            Select Case objectindex(j).objtype
                Case BARCODEOBJECT
                    ' Barcode width and height are recomputed from the stored text s and the
                    ' barcode settings rather than taken from the file.
                    bci = BarcodeInfoSet(objectindex(j).objno)
                    obj(objectindex(j).objno).barcodewidth = GetBarcodeWidth(obj(objectindex(j).objno).s, bci, (0), (0))
                    obj(objectindex(j).objno).barHeight = GetBarcodeHeight(bci, obj(objectindex(j).objno).barcodeHeight, obj(objectindex(j).objno).s)
                    ' When GetFontInfo returns nonzero, the face's charset and pitch replace the
                    ' stored ones. When it returns zero, the stored values stay.
                    ret = GetFontInfo(hDC, obj(objectindex(j).objno).windowsFontFaceName, lf)
                    If ret <> 0 Then
                        obj(objectindex(j).objno).windowsFontCharSet = lf.lfCharSet
                        obj(objectindex(j).objno).windowsFontPitchAndFamily = lf.lfPitchAndFamily
                    End If
                    ' For barcode types 0, 1 and 3, a stored narrowPerWide of 1 becomes 2, while 3
                    ' is left as it is. Other types are untouched.
                    Select Case obj(objectindex(j).objno).barcodeType
                        Case 0, 1, 3

                            ' Width beyond the limit is boosted.
                            If obj(objectindex(j).objno).narrowPerWide < 2 Then
                                obj(objectindex(j).objno).narrowPerWide = 2
                            End If

                    End Select

                Case IMAGEOBJECT
                    ' Every loaded image is flagged with imageUpdate = 1.
                    obj(objectindex(j).objno).imageUpdate = 1

                Case TEXTOBJECT
                    ret = GetFontInfo(hDC, obj(objectindex(j).objno).windowsFontFaceName, lf)
                    If ret <> 0 Then
                        obj(objectindex(j).objno).windowsFontCharSet = lf.lfCharSet
                        obj(objectindex(j).objno).windowsFontPitchAndFamily = lf.lfPitchAndFamily
                    End If

            End Select
            If objectindex(j).fieldType = 1 Then
                nVariableField = nVariableField + 1
            End If
            ' Group membership is dropped on load. GrpNo becomes 0 and all nine mark rectangles
            ' are zeroed, but only for entries that were in a group.
            If objectindex(j).GrpNo > 0 Then
                objectindex(j).GrpNo = 0
                For k = 0 To 8
                    objectindex(j).mark(k).Left = 0
                    objectindex(j).mark(k).Top = 0
                    objectindex(j).mark(k).Right = 0
                    objectindex(j).mark(k).Bottom = 0
                Next k
            End If
        Next j
        ' CurrentFormFile is set before PrintDataSet runs and only on a successful load.
        CurrentFormFile = filename
        Call PrintDataSet()
        Return True

Err_Sever:
        ' Reached both by explicit GoTo and by any runtime error, such as a FileGet past the end
        ' of the file. Both paths close file 1 and return False.
        FileClose(1)
        Return False
    End Function


	''' <summary>
	''' Frees the GDI objects of each object according to its type: pens for lines, pens and brushes
	''' for rectangles and circles, fonts for barcodes, and fonts and brushes for text. The pen,
	''' brush and font handle fields keep their old numbers after deletion. CreateResource2 assigns
	''' new handles when it rebuilds the objects.
	''' </summary>
	Sub ReleaseResource(ByRef mode As Byte)
		Dim i As Short
        Dim ret As Integer
        For i = 0 To formheader.nObject - 1
            Select Case objectindex(i).objtype

                Case LINEOBJECT1, LINEOBJECT2
                    If obj(objectindex(i).objno).hpen > 0 Then
                        ret = DeleteObject(obj(objectindex(i).objno).hpen)
                    End If

                Case RECTOBJECT, CIRCLEOBJECT
                    If obj(objectindex(i).objno).hpen > 0 Then
                        ret = DeleteObject(obj(objectindex(i).objno).hpen)
                    End If

                    If obj(objectindex(i).objno).hbrush > 0 Then
                        ret = DeleteObject(obj(objectindex(i).objno).hbrush)
                    End If

                Case IMAGEOBJECT
                    ' Image memory is freed with GlobalFree and hDib zeroed unless mode is 1 and
                    ' the image is fixed (fieldType 0). With mode 1, a fieldType 0 image is kept
                    ' and a fieldType 1 image is freed. With any other mode, every image is freed.
                    If objectindex(i).fieldType <> 0 Or mode <> 1 Then
                        If obj(objectindex(i).objno).hDib > 0 Then
                            ret = GlobalFree(obj(objectindex(i).objno).hDib)
                            obj(objectindex(i).objno).hDib = 0
                        End If
                    End If

                Case BARCODEOBJECT
                    If obj(objectindex(i).objno).hfont > 0 Then
                        ret = DeleteObject(obj(objectindex(i).objno).hfont)
                    End If

                Case TEXTOBJECT

                    If obj(objectindex(i).objno).hfont > 0 Then
                        ret = DeleteObject(obj(objectindex(i).objno).hfont)
                    End If

                    If obj(objectindex(i).objno).hbrush > 0 Then
                        ret = DeleteObject(obj(objectindex(i).objno).hbrush)
                    End If

            End Select
        Next i

    End Sub

    ''' <summary>
    ''' Rebuilds the drawing resources of every object. When mode2 is 0, it first loads the stored
    ''' DIBs into dh through ReadDIB. nImage is reset so CreateResource2 can walk the dh slots in
    ''' objectindex order. Afterwards all 255 dh slots are zeroed, leaving the image handles held
    ''' only in the obj entries.
    ''' </summary>
    Sub CreateResource(ByRef pic As PictureBox, ByRef mode As Byte, ByRef mode2 As Byte)
        Dim i As Short
        Dim retStatus As Integer

        If mode2 = 0 Then
            retStatus = ReadDIB(CurrentFormFile)
        End If

        nImage = 0

        For i = 0 To formheader.nObject - 1
            CreateResource2(i, pic, mode, mode2)
        Next i
        bFormEdit = True
        bFormModify = False

        Dim j As Short
        For j = 0 To 254
            dh.hDib(j) = 0
        Next j

    End Sub

	''' <summary>
	''' Creates the pen, brush, font or image handle for index entry i and copies some of the
	''' object's settings into tempObj. For images, nImage must advance in step with the order
	''' WriteDIB used, which is why it is incremented for every image object.
	''' </summary>
	Sub CreateResource2(ByRef i As Short, ByRef pic As PictureBox, ByRef mode As Byte, ByRef mode2 As Byte)

		Dim no As Short
		Dim ret As Boolean
		Dim templf As New VB6.FixedLengthString(128)
		Dim lb As LOGBRUSH

		no = objectindex(i).objno

		Select Case objectindex(i).objtype
			Case LINEOBJECT1, LINEOBJECT2, RECTOBJECT, CIRCLEOBJECT

				obj(no).hDib = 0
				obj(no).hfont = 0
				obj(no).hbrush = 0
				tempObj.penWidth = obj(no).penWidth
				tempObj.penColor = obj(no).penColor

                ' A colour value of 8 means the RGB value in windowsFontColor is used. Any other
                ' value indexes colorTable, so penColor 2 uses colorTable(2). A pen width of 0
                ' creates a PS_NULL pen.
                If obj(no).penColor = 8 Then
                    lb.lbColor = obj(no).windowsFontColor

                    If obj(no).penWidth <> 0 Then
                        obj(no).hpen = CreatePen(PS_INSIDEFRAME, obj(no).penWidth, obj(no).windowsFontColor)
                    Else
                        obj(no).hpen = CreatePen(PS_NULL, obj(no).penWidth, obj(no).windowsFontColor)
                    End If
                Else
                    ' lb.lbColor set here is overwritten by the brush colour for rectangles and
                    ' circles. For lines, lb is not used afterwards.
                    lb.lbColor = colorTable(obj(no).penColor)

                    If obj(no).penWidth <> 0 Then
                        obj(no).hpen = CreatePen(PS_INSIDEFRAME, obj(no).penWidth, colorTable(obj(no).penColor))
                    Else
                        obj(no).hpen = CreatePen(PS_NULL, obj(no).penWidth, colorTable(obj(no).penColor))
                    End If

                End If


                If objectindex(i).objtype = RECTOBJECT Or objectindex(i).objtype = CIRCLEOBJECT Then
                    tempObj.brushColor = obj(no).brushColor
                    tempObj.brushStyle = obj(no).brushStyle
                    ' The brush colour follows the same rule as the pen colour, with 8 selecting
                    ' windowsFontBackColor.
                    If obj(no).brushColor = 8 Then
                        lb.lbColor = obj(no).windowsFontBackColor
                    Else
                        lb.lbColor = colorTable(obj(no).brushColor)
                    End If

                    ' Style 0 is a null brush and 1 is solid. Styles 2 to 6 use pattenBitmap(0) to
                    ' (4); for example, style 4 uses pattenBitmap(2). Styles 7 to 12 are the six
                    ' hatch patterns.
                    Select Case obj(no).brushStyle
                        Case 0
                            lb.lbStyle = BS_NULL  'NULL FLUSH
                            lb.lbHatch = 0
                        Case 1
                            lb.lbStyle = BS_SOLID  'SOLID
                            lb.lbHatch = 0
                        Case 2, 3, 4, 5, 6
                            lb.lbStyle = BS_PATTERN  'DIB patten
                            lb.lbHatch = pattenBitmap(obj(no).brushStyle - 2)
                        Case 7
                            lb.lbStyle = BS_HATCHED  'Hatching
                            lb.lbHatch = HS_HORIZONTAL
                        Case 8
                            lb.lbStyle = BS_HATCHED  'Hatching
                            lb.lbHatch = HS_VERTICAL
                        Case 9
                            lb.lbStyle = BS_HATCHED  'Hatching
                            lb.lbHatch = HS_FDIAGONAL
                        Case 10
                            lb.lbStyle = BS_HATCHED  'Hatching
                            lb.lbHatch = HS_BDIAGONAL
                        Case 11
                            lb.lbStyle = BS_HATCHED  'Hatching
                            lb.lbHatch = HS_CROSS
                        Case 12
                            lb.lbStyle = BS_HATCHED  'Hatching
                            lb.lbHatch = HS_DIAGCROSS
                    End Select
                    obj(no).hbrush = CreateBrushIndirect(lb)

                    tempObj.roundRectMode = obj(no).roundRectMode

                End If

            Case BARCODEOBJECT
                ' With bEnglish set, barcode type 8 is changed to 0 in obj itself, so the change
                ' is kept if the layout is saved.
                If bEnglish AndAlso obj(no).barcodeType = 8 Then
                    obj(no).barcodeType = 0
                End If

                obj(no).hDib = 0
                obj(no).hpen = 0
                obj(no).hbrush = 0
                tempObj.deviceFontNumber = obj(no).deviceFontNumber
                tempObj.deviceFontSize = obj(no).deviceFontSize
                Call CreateUseFont(i)

            Case IMAGEOBJECT
                ' When mode2 is 0, the handle loaded by ReadDIB for this image's slot is taken. If
                ' the slot is empty, the image is loaded from the path in s. In any other mode,
                ' only variable images (fieldType 1) are reloaded, and fixed images keep their
                ' hDib, which fits ReleaseResource sparing fixed images in its mode 1.
                If mode2 = 0 Then
                    If dh.hDib(nImage) > 0 Then
                        obj(no).hDib = dh.hDib(nImage)
                    Else
                        ret = CreateDDB(no, obj(no).s, pic, mode)
                    End If
                Else
                    If objectindex(i).fieldType = 1 Then
                        ret = CreateDDB(no, obj(no).s, pic, mode)
                    End If
                End If
                nImage = nImage + 1

            Case TEXTOBJECT
                obj(no).hDib = 0
                obj(no).hpen = 0

                tempObj.usedBackColor = obj(no).usedBackColor
                tempObj.deviceFontBackColor = obj(no).deviceFontBackColor
                tempObj.deviceFontColor = obj(no).deviceFontColor
                tempObj.textPos = obj(no).textPos
                tempObj.fontType = obj(no).fontType
                tempObj.leftCharPitch = obj(no).leftCharPitch
                tempObj.rightCharPitch = obj(no).rightCharPitch
                tempObj.linePitch = obj(no).linePitch

                ' With usedBackColor 0, text gets no brush. Otherwise, a device font (windowsFont
                ' 0) takes its background from colorTable, and a Windows font takes the RGB value
                ' in windowsFontBackColor.
                If tempObj.usedBackColor = 0 Then
                    obj(no).hbrush = 0
                Else
                    If obj(no).windowsFont = 0 Then
                        lb.lbColor = colorTable(obj(no).deviceFontBackColor)
                    Else
                        lb.lbColor = obj(no).windowsFontBackColor
                    End If

                    Select Case obj(no).brushStyle
                        Case 0
                            lb.lbStyle = BS_NULL  'NULL FLUSH
                            lb.lbHatch = 0
                        Case 1
                            lb.lbStyle = BS_SOLID  'SOLID
                            lb.lbHatch = 0
                        Case 7
                            lb.lbStyle = BS_HATCHED  'Hatching
                            lb.lbHatch = HS_HORIZONTAL
                        Case 8
                            lb.lbStyle = BS_HATCHED  'Hatching
                            lb.lbHatch = HS_VERTICAL
                        Case 9
                            lb.lbStyle = BS_HATCHED  'Hatching
                            lb.lbHatch = HS_FDIAGONAL
                        Case 10
                            lb.lbStyle = BS_HATCHED  'Hatching
                            lb.lbHatch = HS_BDIAGONAL
                        Case 11
                            lb.lbStyle = BS_HATCHED  'Hatching
                            lb.lbHatch = HS_CROSS
                        Case 12
                            lb.lbStyle = BS_HATCHED  'Hatching
                            lb.lbHatch = HS_DIAGCROSS
                        ' Case Else takes every style not listed, including 2 to 6. For example,
                        ' style 3 uses pattenBitmap(1).
                        Case Else
                            lb.lbStyle = BS_PATTERN  'DIB patten
                            lb.lbHatch = pattenBitmap(obj(no).brushStyle - 2)
                    End Select
                    obj(no).hbrush = CreateBrushIndirect(lb)
                End If

                ' With bEnglish set, a device font number above 5 is reset to 0 in both obj and
                ' tempObj.
                If bEnglish And obj(no).deviceFontNumber > 5 Then
                    obj(no).deviceFontNumber = 0
                    tempObj.deviceFontNumber = 0
                Else
                    tempObj.deviceFontNumber = obj(no).deviceFontNumber
                End If
                tempObj.deviceFontSize = obj(no).deviceFontSize
                Call CreateUseFont(i)
        End Select
    End Sub

    ''' <summary>
    ''' Returns the directory of CurrentFormFile, up to and including its last backslash, followed
    ''' by the file-name part of filePath. For example, "C:\forms\a.frm" with "D:\img\logo.bmp"
    ''' gives "C:\forms\logo.bmp". An empty filePath returns "". If CurrentFormFile has no
    ''' backslash, only the file name is returned.
    ''' </summary>
    Function GetCurrentFilePath(ByRef filePath As String) As String

        Dim tempPath As String
        Dim fName As String
        Dim p, d As Integer

        tempPath = CurrentFormFile

        p = 1
        ' After the loop, p is one past the last backslash, or still 1 when there is none.
        Do
            d = InStr(p, tempPath, "\", CompareMethod.Text)
            If d = 0 Then
                Exit Do
            Else
                p = d + 1
            End If
        Loop
        If p <> 0 Then
            tempPath = Left(tempPath, p - 1)
        Else
            tempPath = ""
        End If

        If lstrlen(filePath) <> 0 Then
            p = 1
            Do
                d = InStr(p, filePath, "\", CompareMethod.Text)
                If d = 0 Then
                    Exit Do
                Else
                    p = d + 1
                End If
            Loop
            If p <> 0 Then
                fName = tempPath & Right(filePath, Len(filePath) - p + 1)
            Else
                fName = ""
            End If
        Else
            fName = ""
        End If

        Return fName

    End Function

    ''' <summary>
    ''' When srcstr contains a NUL, the four characters before the first NUL are checked. If they
    ''' are neither ".bmp" nor ".jpg" (case-insensitive), lstrcat is asked to append ext, which is
    ''' ".bmp" for mode 0 and ".jpg" otherwise. "photo.JPG" followed by a NUL is returned unchanged.
    ''' A string without a NUL is never changed.
    ''' </summary>
    Function GetImagePath(ByRef srcstr As String, ByRef mode As Byte) As String
        Dim p, a As Integer
        Dim str1, ext As String

        If lstrlen(srcstr) <> 0 Then

            p = InStr(1, srcstr, Chr(0), CompareMethod.Text)
            If p > 0 Then

                If mode = 0 Then
                    ext = ".bmp"
                Else
                    ext = ".jpg"
                End If

                str1 = ""
                ' With three or fewer characters before the NUL, str1 stays "" and so always
                ' counts as lacking an extension.
                If p > 4 Then str1 = Mid(srcstr, p - 4, 4)

                If StrComp(str1, ".bmp", CompareMethod.Text) <> 0 And StrComp(str1, ".jpg", CompareMethod.Text) <> 0 Then
                    str1 = srcstr
                    a = lstrcat(str1, ext)
                    GetImagePath = str1
                Else
                    GetImagePath = srcstr
                End If

            Else
                GetImagePath = srcstr
            End If
        Else
            GetImagePath = srcstr
        End If

    End Function

    ''' <summary>
    ''' Turns the image named in imageFile into a DIB handle stored in obj(number), with its width
    ''' and height. It tries OpenDIB on the .bmp name, then on the same name in the layout's
    ''' directory. After that it loads the file through System.Drawing, accepts only JPEG or BMP,
    ''' saves it as a temporary BMP and opens that. It returns False only for another image format.
    ''' Every other path returns True, with hDib 0 when nothing loaded. Messages appear only when
    ''' mode is 1.
    ''' </summary>
    Function CreateDDB(ByRef number As Short, ByRef imageFile As String, ByRef pic As PictureBox, ByRef mode As Byte) As Boolean
        Dim ddbSw As Boolean
        Dim myh As Integer
        Dim status As Integer
        Dim imageFileName As String
        Dim fileName As String
        Dim imageChars() As Char
        Dim i As Integer
        Dim dhr As BITMAPINFOHEADER
        Dim [of] As New OFSTRUCT

        [of].Initialize()

        obj(number).hfont = 0
        obj(number).hpen = 0
        obj(number).hbrush = 0

        myh = 0
        ddbSw = False

        If lstrlen(imageFile) <> 0 Then
            imageFileName = GetImagePath(imageFile, 0)
            imageFileName = GetImagePath(imageFile, 0)
            myh = OpenDIB(imageFileName, CInt(obj(number).imageDirection))

            If myh = 0 Then
                fileName = GetCurrentFilePath(imageFileName)
                myh = OpenDIB(fileName, CInt(obj(number).imageDirection))
            End If

            If myh = 0 Then
                ' Under Resume Next, a failing Image.FromFile sets Err instead of raising. The
                ' second On Error statement resets Err, so the following check reflects only the
                ' retry in the layout directory.
                On Error Resume Next
                imageFileName = GetImagePath(imageFile, 1)
                ' The final character of imageFile is dropped before loading. The retry uses the
                ' ".jpg" name from GetImagePath instead.
                imageChars = imageFile.ToCharArray(0, imageFile.Length - 1)
                ' The previous image is released first, so its file is not held.
                If pic.Image IsNot Nothing Then pic.Image.Dispose() : pic.Image = Nothing
                pic.Image = System.Drawing.Image.FromFile(New String(imageChars))

                If Err.Number <> 0 Then
                    On Error Resume Next
                    fileName = GetCurrentFilePath(imageFileName)
                    pic.Image = System.Drawing.Image.FromFile(fileName)
                    If Err.Number <> 0 Then
                        If mode = 1 Then
                            MsgBox(My.Resources.str5104, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, appTitle)
                        End If

                        myh = 0
                    End If

                End If

                ' Err.Number is 0 here only when one of the two loads succeeded.
                If Err.Number = 0 Then
                    If (pic.Image.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Jpeg) _
                       Or pic.Image.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Bmp)) Then

                    Else
                        obj(number).hDib = 0
                        CreateDDB = False
                        Exit Function
                    End If

                    ddbSw = False

                    For i = 1 To 99999
                        ' Combine gives the separator Image.Save needs under Mono too.
                        fileName = System.IO.Path.Combine(formDirectory, "TMP" & VB6.Format(i, "0000#") & ".BMP")

                        If Not System.IO.File.Exists(fileName) Then
                            ddbSw = True
                            pic.Image.Save(fileName, System.Drawing.Imaging.ImageFormat.Bmp)

                            myh = OpenDIB(fileName, CInt(obj(number).imageDirection))
                            ' The temporary BMP is deleted right after OpenDIB reads it. If all
                            ' 99999 names already exist, no file is written and myh ends at 0.
                            System.IO.File.Delete(fileName)
                            Exit For
                        End If
                    Next i

                    If Not ddbSw Then
                        If mode = 1 Then
                            MsgBox(My.Resources.str5101, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, appTitle)
                        End If
                        myh = 0
                    End If
                End If
            End If
        End If

        ' Width and height come from the DIB header that GetDibInfo returns. When no handle was
        ' obtained, both are zeroed along with hDib.
        If myh > 0 Then
            obj(number).hDib = myh
            status = GetDibInfo(myh, dhr)
            obj(number).bmw = dhr.biWidth
            obj(number).bmh = dhr.biHeight

        Else
            ' This message appears only when a temporary BMP was written and still did not yield a
            ' handle.
            If (mode = 1 And ddbSw = True) Then
                MsgBox(My.Resources.str5100, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, appTitle)
            End If

            obj(number).hDib = 0
            obj(number).bmw = 0
            obj(number).bmh = 0
        End If

        tempObj.imageDirection = obj(number).imageDirection
        tempObj.imageCentering = obj(number).imageCentering
        tempObj.imageUpdate = obj(number).imageUpdate
        ' groupMinRect is set to this object's rectangle on every path that reaches here.
        groupMinRect = obj(number).r
        CreateDDB = True

    End Function

	''' <summary>
	''' Builds a LOGFONT for text or barcode entry Index and stores the resulting font handle in
	''' hfont. fontType bit 1 sets bold, 4 underline and 16 italic. The rotation comes from
	''' fontOrientation for text and from barcodeDirection for barcodes. Device fonts are sized by
	''' deviceFontSizeSet, while Windows fonts use their stored height and face.
	''' </summary>
	Sub CreateUseFont(ByRef Index As Short)
		Dim fontAngle, fontOrientation As Short
		Dim i As Integer
		Dim no As Short
		Dim lf As LOGFONT

        lf = New LOGFONT

        no = objectindex(Index).objno

        If (obj(no).fontType And 1) Then
            lf.lfWeight = FW_BOLD
        Else
            lf.lfWeight = FW_NORMAL
        End If

        If (obj(no).fontType And 4) Then
            lf.lfUnderline = 1
        Else
            lf.lfUnderline = 0
        End If

        If (obj(no).fontType And 16) Then
            lf.lfItalic = 1
        Else
            lf.lfItalic = 0
        End If

        ' sTate and fTate are reset on every call and are read by deviceFontSizeSet during this
        ' same call.
        sTate = ""
        fTate = 0

        fontOrientation = obj(no).fontOrientation
        fontAngle = obj(no).fontEscapement
        If objectindex(Index).objtype = TEXTOBJECT And obj(no).deviceFontNumber > 5 And obj(no).windowsFont = 0 Then
            ' A device-mode text font numbered above 5 becomes vertical when escapement is below 2
            ' with an odd orientation, or above 1 with an even one. The face then gets the "@"
            ' prefix GDI uses for vertical fonts, and the orientation turns one quarter step. For
            ' example, escapement 0 with orientation 3 becomes orientation 0.
            If (fontAngle < 2 And (fontOrientation = 1 Or fontOrientation = 3)) Or (fontAngle > 1 And (fontOrientation = 0 Or fontOrientation = 2)) Then
                fTate = 1
                sTate = "@"
                fontOrientation = fontOrientation + 1
                If fontOrientation > 3 Then fontOrientation = fontOrientation - 4
            End If
        End If
        If objectindex(Index).objtype <> BARCODEOBJECT Then
            lf.lfOrientation = 0
            ' Orientation 1 maps to 2700 and 3 to 900 in tenths of a degree. Values outside 0 to 3
            ' leave lfEscapement unset.
            Select Case fontOrientation
                Case 0
                    lf.lfEscapement = 0
                Case 1
                    lf.lfEscapement = 2700
                Case 2
                    lf.lfEscapement = 1800
                Case 3
                    lf.lfEscapement = 900
            End Select
        Else
            Select Case obj(no).barcodeDirection
                Case 0
                    lf.lfEscapement = 0
                Case 1
                    lf.lfEscapement = 2700
                Case 2
                    lf.lfEscapement = 1800
                Case 3
                    lf.lfEscapement = 900
            End Select
            lf.lfOrientation = 0
        End If

        If obj(no).windowsFont = 0 Then
            ' The base size passed on is fontBaseSize*4. deviceFontHeight keeps the positive
            ' height, before the sign flip below.
            lf = deviceFontSizeSet(obj(no).deviceFontNumber, obj(no).deviceFontSize, lf, obj(no).fontBaseSize * 4)
            obj(no).deviceFontHeight = lf.lfHeight

            lf.lfStrikeOut = 0
            lf.lfOutPrecision = OUT_STROKE_PRECIS
            lf.lfClipPrecision = CLIP_STROKE_PRECIS
            lf.lfQuality = DRAFT_QUALITY

        Else

            lf.lfHeight = obj(no).windowsFontHeight
            lf.lfWidth = 0
            lf.lfStrikeOut = 0
            lf.lfCharSet = obj(no).windowsFontCharSet
            lf.lfCharSet = DEFAULT_CHARSET
            lf.lfOutPrecision = OUT_STROKE_PRECIS
            lf.lfClipPrecision = CLIP_STROKE_PRECIS
            lf.lfQuality = DRAFT_QUALITY
            lf.lfPitchAndFamily = obj(no).windowsFontPitchAndFamily

            ' The face name is trimmed in obj itself before being copied into the LOGFONT.
            obj(no).windowsFontFaceName = obj(no).windowsFontFaceName.Trim
            i = lstrcpy(lf.lfFaceName, obj(no).windowsFontFaceName)

        End If

        ' A negative lfHeight asks GDI for that character height rather than that cell height.
        lf.lfHeight = lf.lfHeight * -1
        obj(no).hfont = CreateFontIndirect(lf)

    End Sub
	''' <summary>
	''' Sets height and width from the device font number fn and size code fs. Fonts 0, 1, 2, 5, 6
	''' and 7 use a unit of 24, font 3 uses 8, and font 4 uses 36; fs picks (height, width)
	''' multiples of 8 to 32 times that unit. Other font numbers scale baseSize from 1/2 to 4 times
	''' it. Vertical fonts swap height and width except for fonts 3 and 4, and the width is then
	''' halved. An fs outside 0 to 10 keeps the incoming size.
	''' </summary>
	Function deviceFontSizeSet(ByRef fn As Byte, ByRef fs As Byte, ByRef lf As LOGFONT, ByRef baseSize As Short) As LOGFONT

		Dim i, t As Integer

		Select Case fn
			Case 0, 1, 2, 5, 6, 7
				Select Case fs
					Case 0
						lf.lfHeight = 24 * 8
						lf.lfWidth = 24 * 8
					Case 1
						lf.lfHeight = 24 * 8
						lf.lfWidth = 24 * 16
					Case 2
						lf.lfHeight = 24 * 16
						lf.lfWidth = 24 * 8
					Case 3
						lf.lfHeight = 24 * 16
						lf.lfWidth = 24 * 16
					Case 4
						lf.lfHeight = 24 * 8
						lf.lfWidth = 24 * 4
					Case 5
						lf.lfHeight = 24 * 4
						lf.lfWidth = 24 * 4
					Case 6
						lf.lfHeight = 24 * 8
						lf.lfWidth = 24 * 32
					Case 7
						lf.lfHeight = 24 * 32
						lf.lfWidth = 24 * 8
					Case 8
						lf.lfHeight = 24 * 16
						lf.lfWidth = 24 * 32
					Case 9
						lf.lfHeight = 24 * 32
						lf.lfWidth = 24 * 16
					Case 10
						lf.lfHeight = 24 * 32
						lf.lfWidth = 24 * 32
				End Select
				If fTate = 1 Then
					t = lf.lfHeight
					lf.lfHeight = lf.lfWidth
					lf.lfWidth = t
				End If
			Case 3
				Select Case fs
					Case 0
						lf.lfHeight = 8 * 8
						lf.lfWidth = 8 * 8
					Case 1
						lf.lfHeight = 8 * 8
						lf.lfWidth = 8 * 16
					Case 2
						lf.lfHeight = 8 * 16
						lf.lfWidth = 8 * 8
					Case 3
						lf.lfHeight = 8 * 16
						lf.lfWidth = 8 * 16
					Case 4
						lf.lfHeight = 8 * 8
						lf.lfWidth = 8 * 4
					Case 5
						lf.lfHeight = 8 * 4
						lf.lfWidth = 8 * 4
					Case 6
						lf.lfHeight = 8 * 8
						lf.lfWidth = 8 * 32
					Case 7
						lf.lfHeight = 8 * 32
						lf.lfWidth = 8 * 8
					Case 8
						lf.lfHeight = 8 * 16
						lf.lfWidth = 8 * 32
					Case 9
						lf.lfHeight = 8 * 32
						lf.lfWidth = 8 * 16
					Case 10
						lf.lfHeight = 8 * 32
						lf.lfWidth = 8 * 32
				End Select
			Case 4
				Select Case fs
					Case 0
						lf.lfHeight = 36 * 8
						lf.lfWidth = 36 * 8
					Case 1
						lf.lfHeight = 36 * 8
						lf.lfWidth = 36 * 16
					Case 2
						lf.lfHeight = 36 * 16
						lf.lfWidth = 36 * 8
					Case 3
						lf.lfHeight = 36 * 16
						lf.lfWidth = 36 * 16
					Case 4
						lf.lfHeight = 36 * 8
						lf.lfWidth = 36 * 4
					Case 5
						lf.lfHeight = 36 * 4
						lf.lfWidth = 36 * 4
					Case 6
						lf.lfHeight = 36 * 8
						lf.lfWidth = 36 * 32
					Case 7
						lf.lfHeight = 36 * 32
						lf.lfWidth = 36 * 8
					Case 8
						lf.lfHeight = 36 * 16
						lf.lfWidth = 36 * 32
					Case 9
						lf.lfHeight = 36 * 32
						lf.lfWidth = 36 * 16
					Case 10
						lf.lfHeight = 36 * 32
						lf.lfWidth = 36 * 32
				End Select
			Case Else
				Select Case fs
					Case 0
						lf.lfHeight = baseSize
						lf.lfWidth = baseSize
					Case 1
						lf.lfHeight = baseSize
						lf.lfWidth = baseSize * 2
					Case 2
						lf.lfHeight = baseSize * 2
						lf.lfWidth = baseSize
					Case 3
						lf.lfHeight = baseSize * 2
						lf.lfWidth = baseSize * 2
					Case 4
						lf.lfHeight = baseSize
						lf.lfWidth = CInt(baseSize / 2)
					Case 5
						lf.lfHeight = CInt(baseSize / 2)
						lf.lfWidth = CInt(baseSize / 2)
					Case 6
						lf.lfHeight = baseSize
						lf.lfWidth = baseSize * 4
					Case 7
						lf.lfHeight = baseSize * 4
						lf.lfWidth = baseSize
					Case 8
						lf.lfHeight = baseSize * 2
						lf.lfWidth = baseSize * 4
					Case 9
						lf.lfHeight = baseSize * 4
						lf.lfWidth = baseSize * 2
					Case 10
						lf.lfHeight = baseSize * 4
						lf.lfWidth = baseSize * 4

				End Select

				If fTate = 1 Then
					t = lf.lfHeight
					lf.lfHeight = lf.lfWidth
					lf.lfWidth = t
				End If
		End Select

        ' Both branches halve the width, using CInt's round-half-to-even. For example, fn 0 with
        ' fs 1 ends at height 192 and width 192. A width of 9 becomes 4.5 and rounds to 4.
        If fn = 0 Then
            lf.lfWidth = CInt(lf.lfWidth / 2)
        Else
            lf.lfWidth = CInt(lf.lfWidth / 2)
        End If

        Select Case fn

            Case 0
                lf.lfCharSet = ANSI_CHARSET
                lf.lfPitchAndFamily = DEFAULT_PITCH
                i = lstrcpy(lf.lfFaceName, "Courier New")


            Case 1, 2, 3, 4
                lf.lfCharSet = ANSI_CHARSET
                lf.lfPitchAndFamily = DEFAULT_PITCH
                i = lstrcpy(lf.lfFaceName, "Arial")

            Case 5


                lf.lfCharSet = SHIFTJIS_CHARSET
                lf.lfPitchAndFamily = DEFAULT_PITCH
                i = lstrcpy(lf.lfFaceName, My.Resources.str5300)

            Case 6
                lf.lfCharSet = SHIFTJIS_CHARSET
                lf.lfPitchAndFamily = DEFAULT_PITCH
                i = lstrcpy(lf.lfFaceName, sTate & My.Resources.str5315)
            Case 7
                lf.lfCharSet = SHIFTJIS_CHARSET
                lf.lfPitchAndFamily = DEFAULT_PITCH
                i = lstrcpy(lf.lfFaceName, sTate & My.Resources.str5316)
            ' Font numbers from 8 use fCard(fn - 8), so 8 to 12 map to cards 0 to 4. The display
            ' font is used when the card's name is not "NULL", and a resource face otherwise.
            Case Else
                lf.lfCharSet = SHIFTJIS_CHARSET
                lf.lfPitchAndFamily = DEFAULT_PITCH
                If lstrcmp(New String(fCard(fn - 8).font), "NULL") <> 0 Then
                    i = lstrcpy(lf.lfFaceName, sTate & New String(fCard(fn - 8).displayfont))
                Else
                    i = lstrcpy(lf.lfFaceName, sTate & My.Resources.str5317)
                End If

        End Select

        deviceFontSizeSet = lf

    End Function

    ''' <summary>
    ''' Replaces each numeric design-time caption with the resource string of that number; for
    ''' example, Text "5120" becomes resource "str5120". The form title is always converted.
    ''' Top-level labels, buttons, combo boxes, group boxes and check boxes are converted when their
    ''' text is not empty, as is every control except text boxes inside a group box, down to one
    ''' nested group box. CShort raises an error on a non-numeric caption.
    ''' </summary>
    Sub LoadCtrlStrings(ByRef frm As System.Windows.Forms.Form)
        Dim ctrl1, ctrl2, ctrl3 As Control
        Dim s1, s2, s3 As String
        frm.Text = My.Resources.ResourceManager.GetString("str" & CShort(frm.Text))

        For Each ctrl1 In frm.Controls

            s3 = TypeName(ctrl1)

            If s3 = "Label" Or s3 = "Button" Or s3 = "ComboBox" Or s3 = "GroupBox" Or s3 = "CheckBox" Then
                If ctrl1.Text <> "" Then
                    ctrl1.Text = My.Resources.ResourceManager.GetString("str" & CShort(ctrl1.Text))
                End If
            End If

            If s3 = "GroupBox" Then
                For Each ctrl2 In ctrl1.Controls
                    s1 = TypeName(ctrl2)

                    If s1 <> "TextBox" Then
                        If ctrl2.Text <> "" Then
                            ctrl2.Text = My.Resources.ResourceManager.GetString("str" & CShort(ctrl2.Text))
                        End If
                        If s1 = "GroupBox" Then
                            For Each ctrl3 In ctrl2.Controls
                                s2 = TypeName(ctrl3)
                                If s2 <> "TextBox" Then
                                    If ctrl3.Text <> "" Then
                                        ctrl3.Text = My.Resources.ResourceManager.GetString("str" & CShort(ctrl3.Text))
                                    End If

                                End If
                            Next ctrl3
                        End If
                    End If

                Next ctrl2
            End If
        Next ctrl1

    End Sub

    ''' <summary>
    ''' Calls Preserve on entries 1 to nDim. Entry 0 is never included, and an nDim of 0 calls
    ''' nothing.
    ''' </summary>
    Sub PreserveObjArray(ByVal nDim As Integer)
        Dim i As Integer
        For i = 1 To nDim
            obj(i).Preserve()
        Next i
    End Sub
    ''' <summary>
    ''' Same as PreserveObjArray, but for the objectindex entries 1 to nDim.
    ''' </summary>
    Sub PreserveObjectindexArray(ByVal nDim As Integer)
        Dim i As Integer
        For i = 1 To nDim
            objectindex(i).Preserve()
        Next i
    End Sub
End Module
