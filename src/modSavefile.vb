' Saves a form's field objects to a binary data file, and prints the form's fixed, non-field
' content as an overlay through a printer device context. SaveDataFile writes four blocks back to
' back at a byte position it tracks itself: a header holding the field count, the fi block, one
' index record per field, then one full data record per field. Both routines read the shared form
' state (formheader, objectindex, obj, fi). makeOlf stores overlay details in fi and temporarily
' changes the globals logOrgX, logOrgY and hBlackPen. It then calls ObjectPaintMakeOlf and
' restores those globals afterwards.
Option Strict Off
Option Explicit On

Module modSaveFile
    ''' <summary>
    ''' Only objects with fieldType 1 are saved. They are counted first because the header holding
    ''' the count is written before any record. File number 1 is fixed, and the function always
    ''' returns Nothing. For example, with 5 objects of which 2 have fieldType 1, the file holds a
    ''' header with nObject 2, then fi, then 2 index records, then 2 data records.
    ''' </summary>
    Function SaveDataFile(ByRef dataFilename As String) As Object

        Dim formhead640 As FORMFILEHEADER_640
        Dim objindexm As OBJINDEX_640
        Dim objectmain As OBJECTDATA_640
        Dim i As Short
        Dim nx As Short
        Dim writei As Integer

        ' One record buffer is reused for every field, so any member not assigned below keeps the
        ' value set by Initialize.
        objectmain = New OBJECTDATA_640
        objectmain.Initialize()
        ' In Binary mode the FilePut position is a 1-based byte offset, so writei starts at 1.
        writei = 1
        FileOpen(1, dataFilename, OpenMode.Binary, OpenAccess.Write)
        nx = 0
        For i = 0 To formheader.nObject - 1
            If objectindex(i).fieldType = 1 Then nx = nx + 1
        Next i
        formhead640.ID = "P-640L" & vbNullChar
        formhead640.nObject = nx
        FilePut(1, formhead640, writei)
        ' Len of a structure gives its written size, so each block starts exactly where the
        ' previous one ended.
        writei = writei + Len(formhead640)
        FilePut(1, fi, writei)
        writei = writei + Len(fi)
        For i = 0 To formheader.nObject - 1
            If objectindex(i).fieldType = 1 Then
                ' Val reads the leading number of fieldName, so "12a" gives 12 and a non-numeric
                ' name gives 0. CShort raises an error above 32767.
                objindexm.fieldNumber = CShort(Val(obj(objectindex(i).objno).fieldName))
                objindexm.objtype = objectindex(i).objtype
                FilePut(1, objindexm, writei)
                writei = writei + Len(objindexm)
            End If
        Next i
        ' This second pass walks the objects in the same order as the index pass, so index record
        ' k and data record k describe the same field.
        For i = 0 To formheader.nObject - 1
            If objectindex(i).fieldType = 1 Then
                objectmain.fieldNumber = CShort(Val(obj(objectindex(i).objno).fieldName))
                objectmain.r = obj(objectindex(i).objno).r
                objectmain.s = obj(objectindex(i).objno).s
                objectmain.roundRectMode = obj(objectindex(i).objno).roundRectMode
                ' Corner size and, further down, textLayout come from the reserve array rather
                ' than from named members.
                objectmain.roundRectSize = obj(objectindex(i).objno).reserve(0)
                objectmain.penWidth = obj(objectindex(i).objno).penWidth
                objectmain.penColor = obj(objectindex(i).objno).penColor
                objectmain.WindowsPenColor = obj(objectindex(i).objno).windowsFontColor
                objectmain.brushStyle = obj(objectindex(i).objno).brushStyle
                objectmain.brushColor = obj(objectindex(i).objno).brushColor
                objectmain.WindowsBrushColor = obj(objectindex(i).objno).windowsFontBackColor
                objectmain.barcodeDirection = obj(objectindex(i).objno).barcodeDirection
                objectmain.barcodeType = obj(objectindex(i).objno).barcodeType
                objectmain.checkDigit = obj(objectindex(i).objno).checkDigit
                objectmain.narrowBarSize = obj(objectindex(i).objno).narrowBarSize
                objectmain.barcodeHeight = obj(objectindex(i).objno).barcodeHeight
                objectmain.narrowPerWide = obj(objectindex(i).objno).narrowPerWide
                objectmain.charPrint = obj(objectindex(i).objno).charPrint
                objectmain.checkPrint = obj(objectindex(i).objno).checkPrint
                objectmain.imageDirection = obj(objectindex(i).objno).imageDirection
                objectmain.leftCharPitch = obj(objectindex(i).objno).leftCharPitch
                objectmain.rightCharPitch = obj(objectindex(i).objno).rightCharPitch
                objectmain.textPos = obj(objectindex(i).objno).textPos
                objectmain.usedBackColor = obj(objectindex(i).objno).usedBackColor
                objectmain.fontEscapement = obj(objectindex(i).objno).fontEscapement
                objectmain.fontOrientation = obj(objectindex(i).objno).fontOrientation
                objectmain.fontType = obj(objectindex(i).objno).fontType 'R0.05
                objectmain.windowsFontHeight = obj(objectindex(i).objno).windowsFontHeight
                objectmain.windowsFontColor = obj(objectindex(i).objno).windowsFontColor
                objectmain.windowsFontBackColor = obj(objectindex(i).objno).windowsFontBackColor
                objectmain.windowsFontCharSet = obj(objectindex(i).objno).windowsFontCharSet
                objectmain.windowsFontPitchAndFamily = obj(objectindex(i).objno).windowsFontPitchAndFamily
                objectmain.windowsFontFaceName = obj(objectindex(i).objno).windowsFontFaceName
                objectmain.nconv = obj(objectindex(i).objno).nconv
                objectmain.textVertCentering = obj(objectindex(i).objno).textVertCentering
                objectmain.linePitch = obj(objectindex(i).objno).linePitch
                objectmain.textLayout = obj(objectindex(i).objno).reserve(1)
                objectmain.startCodeSet = obj(objectindex(i).objno).startCodeSet     '既存オブジェクトに対するコード集合
                FilePut(1, objectmain, writei)
                writei = writei + Len(objectmain)
            End If
        Next i
        FileClose(1)

        Return Nothing
    End Function
    ''' <summary>
    ''' While painting, hBlackPen is switched to the null pen. As a result, the outlines that
    ''' ObjectPaintMakeOlf draws with hBlackPen (the page rectangles and the dot grid) leave no mark
    ''' in the overlay.
    ''' </summary>
    Public Sub makeOlf(ByRef nPage As Short, ByRef cut As Short, ByRef pmode As Short, ByRef ncut As Short, ByRef olfFileName As String)
        Dim p, ol As Short
        Dim prtFileName As String
        Dim orgx, orgy As Short

        orgx = logOrgX
        orgy = logOrgY
        hBlackPen = GetStockObject(NULL_PEN)

        ' fi is filled in before PrintStart because fi is passed to it.
        fi.FormOverlay = 3
        fi.OverlayFile = olfFileName & vbNullChar
        ' The output name is the overlay path with its extension replaced by "prn" and its folder
        ' removed. For example, "C:\f\a.olf" gives "C:\f\a.prn" and then "a.prn". A name without a
        ' dot becomes just "prn".
        p = InStrRev(olfFileName, ".")
        prtFileName = Left(olfFileName, p) & "prn"
        ol = Len(prtFileName)
        p = InStrRev(prtFileName, "\")
        prtFileName = Right(prtFileName, ol - p)
        ' A return value of 0 is treated as failure: nothing is painted and a message is shown.
        Dim hDC As Integer = PrintStart(SelectOfeOutPrinter, prtFileName, fi)
        If Not hDC = 0 Then
            ' The origin is moved by the negative margins, converted at the same 6000 resolution
            ' that is passed to the painter. When printOrientation is 1, the bottom and left
            ' margins are used in place of left and top.
            logOrgX = modPaint.MMToPixel(0 - (fi.cpsLeft), 6000)
            logOrgY = modPaint.MMToPixel(0 - (fi.cpsTop), 6000)
            If formheader.printOrientation = 1 Then
                logOrgX = modPaint.MMToPixel(0 - (fi.cpsBottom), 6000)
                logOrgY = modPaint.MMToPixel(0 - (fi.cpsLeft), 6000)
            End If

            ObjectPaintMakeOlf(hDC, 6000, False, False)

            PrintEnd(hDC)
        Else
            MsgBox(My.Resources.str5128, MsgBoxStyle.Exclamation, appTitle)
        End If
        ' The saved origin and the black pen are restored whether or not printing started.
        logOrgX = orgx
        logOrgY = orgy
        hBlackPen = GetStockObject(BLACK_PEN)
    End Sub

    ''' <summary>
    ''' Paints the page background, an optional grid, the page border, an optional margin frame and
    ''' every object with fieldType 0 into hDC. It returns early, leaving the DC untouched, when
    ''' bFormEdit is False. Each Get/Set DC call saves the previous state, and that state is
    ''' restored at the end.
    ''' </summary>
    Public Sub ObjectPaintMakeOlf(ByRef hDC As Integer, ByRef Dpi As Integer, ByRef bGrid As Boolean, ByRef bFrame As Boolean)

        Dim pn, po, hPrevPen, hPrevBrush, ps, pt, pk As Integer
        Dim paperWidth, paperHeight As Integer
        Dim pek As Short
        Dim x1, x2, y1, y2 As Single
        Dim xx1, yy1 As Single
        Dim ex, ey, ii, jj As Short
        Dim i As Short
        Dim org As POINTAPI
        Dim sz, orgsize As SIZE
        Dim pt1 As POINTAPI
        Dim quality As Short
        Dim pix As Short

        ' For any orientation other than 0, width and height are swapped so that drawing follows
        ' the rotated page.
        If formheader.printOrientation = 0 Then
            paperWidth = formheader.paperWidth
            paperHeight = formheader.paperHeight
        Else
            paperHeight = formheader.paperWidth
            paperWidth = formheader.paperHeight
        End If
        If Not bFormEdit Then Exit Sub

        ' The previous origin, mapping mode, background mode and extents are captured here so the
        ' closing lines can put them back.
        po = SetViewportOrgEx(hDC, logOrgX, logOrgY, org)

        pk = SetMapMode(hDC, MM_ANISOTROPIC)
        pt = SetBkMode(hDC, TRANSPARENT)
        ' Anisotropic mapping stretches 14400 logical units over Dpi device units on each axis.
        po = SetWindowExtEx(hDC, 14400, 14400, orgsize) '1440/inch
        po = SetViewportExtEx(hDC, Dpi, Dpi, sz)

        ' erase page
        hPrevBrush = SelectObject(hDC, hWhiteBrush)
        ' SelectObject returns the object it replaced, and that object is selected back in right
        ' after drawing.
        hPrevPen = SelectObject(hDC, hBlackPen)
        xx1 = MMToTwips(paperWidth)
        yy1 = MMToTwips(paperHeight)
        po = Rectangle(hDC, 0, 0, xx1, yy1)
        hPrevBrush = SelectObject(hDC, hPrevBrush)
        hPrevPen = SelectObject(hDC, hPrevPen)

        ' paint grid
        If bGrid Then
            If gridUnitX = 1 Then
                pn = 5
            Else
                pn = gridUnitX
            End If
            If gridUnitY = 1 Then
                ps = 5
            Else
                ps = gridUnitY
            End If
            ' ex counts the interior lines. An exact division drops the last line so nothing is
            ' drawn on the edge. For example, width 100 with pn 5 gives 19 lines, at 5 through 95.
            ex = paperWidth \ pn
            If paperWidth Mod pn = 0 Then ex = ex - 1
            ey = paperHeight \ ps
            If paperHeight Mod ps = 0 Then ey = ey - 1
            If gridType = 0 Then
                ' Grid
                hPrevPen = SelectObject(hDC, hGridLinePen)
                For ii = 1 To ex
                    po = MoveToEx(hDC, MMToTwips(pn * ii), 0, pt1)
                    po = LineTo(hDC, MMToTwips(pn * ii), MMToTwips(paperHeight))
                Next
                For jj = 1 To ey
                    po = MoveToEx(hDC, 0, MMToTwips(ps * jj), pt1)
                    po = LineTo(hDC, MMToTwips(paperWidth), MMToTwips(ps * jj))
                Next
                hPrevPen = SelectObject(hDC, hPrevPen)
            Else
                ' In dot mode, each grid point is a horizontal stroke one device pixel long,
                ' converted to logical units.
                hPrevPen = SelectObject(hDC, hBlackPen)
                pix = PixelToTwips(1, Dpi)
                For ii = 1 To ex
                    For jj = 1 To ey
                        po = MoveToEx(hDC, MMToTwips(pn * ii), MMToTwips(ps * jj), pt1)
                        po = LineTo(hDC, (MMToTwips(pn * ii) + pix), MMToTwips(ps * jj))
                    Next
                Next
                hPrevPen = SelectObject(hDC, hPrevPen)
            End If
        End If

        ' The border is drawn again with a null brush after the grid so that it lies on top of the
        ' grid lines.
        hPrevBrush = SelectObject(hDC, hNullBrush)
        hPrevPen = SelectObject(hDC, hBlackPen)
        po = Rectangle(hDC, 0, 0, xx1, yy1)
        hPrevBrush = SelectObject(hDC, hPrevBrush)
        hPrevPen = SelectObject(hDC, hPrevPen)

        ' paint Frame
        If bFrame And formheader.labelLayout = 0 Then
            hPrevBrush = SelectObject(hDC, hNullBrush)
            hPrevPen = SelectObject(hDC, hMarginePen)

            If formheader.printOrientation = 0 Then
                pek = formheader.paperWidth
            Else
                pek = formheader.paperHeight
            End If
            ' The horizontal inset depends on page width. For example, pek 1200 gives x1 = 124 and
            ' x2 = 1200 - 124 - 947 = 129, and both are then converted with MMToTwips.
            If pek >= 1100 Then
                x1 = 124 : x2 = pek - 124 - 947
            ElseIf pek >= 1011 Then
                x1 = 34 : x2 = pek - 34 - 947
            Else
                x1 = 34 : x2 = 30
            End If
            x1 = MMToTwips(CInt(x1))
            x2 = MMToTwips(CInt(x2))
            ' y1 and y2 are used as logical units without conversion. RDCMode = 1 is tested first
            ' and takes precedence over PaperType. For example, with PaperType 2 and paperGap 20,
            ' y1 = 20*1440/254/2 + 32 ≈ 88.7.
            y1 = 114 : y2 = 0
            If (RDCMode = 1) Then
                y1 = formheader.paperGap
                y1 = y1 * 1440 / 254 / 2 + 32
                y2 = 280
            ElseIf formheader.PaperType = 2 Then
                y1 = formheader.paperGap
                y1 = y1 * 1440 / 254 / 2 + 32
            ElseIf formheader.PaperType = 3 Then
                y1 = formheader.paperGap
                y1 = y1 * 1440 / 254 / 2 + 116
            End If
            If formheader.printOrientation = 0 Then
                po = Rectangle(hDC, x1, y1, xx1 - x2, yy1 - y1 - y2)
            Else
                ' For rotated pages, the x and y insets swap roles.
                po = Rectangle(hDC, y1 - 4, x1, xx1 - y1 - y2, yy1 - x2)
            End If
            hPrevPen = SelectObject(hDC, hPrevPen)
            hPrevBrush = SelectObject(hDC, hPrevBrush)
        End If

        quality = 0
        For i = 0 To formheader.nObject - 1
            ' Only fieldType 0 objects are drawn. Object types not listed in the Select Case are
            ' skipped.
            If objectindex(i).fieldType = 0 Then
                Select Case objectindex(i).objtype
                    Case LINEOBJECT1, LINEOBJECT2, RECTOBJECT, CIRCLEOBJECT
                        GraphicsPaint(hDC, i)
                    Case IMAGEOBJECT
                        ImagePaint(hDC, i, quality, bFrame)
                    Case BARCODEOBJECT
                        BarcodePaint(hDC, i, Dpi, bFrame)
                    Case TEXTOBJECT
                        TextPaint(hDC, i, bFrame)
                End Select
            End If
        Next

        ' Restoring from the saved values returns the caller's DC to the state it had before this
        ' call.
        po = SetViewportOrgEx(hDC, org.X, org.Y, org)
        pk = SetMapMode(hDC, pk)
        pt = SetBkMode(hDC, pt)
        po = SetWindowExtEx(hDC, orgsize.cx, orgsize.cy, orgsize)
        po = SetViewportExtEx(hDC, sz.cx, sz.cy, sz)
    End Sub

End Module
