' Finishes a mouse drag on the Picture1 canvas and adds new drawing and barcode objects to the
' form. The mouse-up handler works only while bTrack is set. It switches the device context to the
' editor's logical mapping and then, depending on mode and markpos, does one of four things: moves
' the selection, resizes the current object, completes a rubber-band group selection, or passes
' the dragged rectangle to GraphicsAdd, BarcodeAdd or TextAdd. The two add methods share the
' growable obj/objectindex arrays, formheader.nObject, currentindex and the tempObj defaults, and
' each leaves its new object as the only selection with an undo record. Afterwards the handler
' drops back to select mode and restores the context.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Management
Imports System.Drawing.Printing

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    Private Sub Picture1_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Picture1.MouseUp
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim j As Short

        Dim q As SIZE
        Dim org As POINTAPI
        Dim wndExt As SIZE
        Dim i As Integer
        Dim k As Integer
        Dim l As Integer

        Dim g As Graphics
        Dim hDC As IntPtr
        Dim hOldPen As Integer
        Dim hOldBrush As Integer
        Dim hPicture As IntPtr
        Dim n As Short

        Dim rop As Long
        Dim point1 As POINTAPI
        Dim point2 As POINTAPI
        Dim Rtemp As RECT
        Dim tempRect1 As RECT
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000

		Dim x As Single
		Dim y As Single
		x = Compatibility.VB6.FromPixelsUserX(eventArgs.X, 0, 230, 232)
		y = Compatibility.VB6.FromPixelsUserY(eventArgs.Y, 0, 167, 169)
		' The pointer position is taken relative to the scrolled logical origin and converted to
		' twips; these values replace the ones computed on the two lines above.
		x = PixelToTwips(eventArgs.X - logOrgX, DpiX)
		y = PixelToTwips(eventArgs.Y - logOrgY, DpiY)
		hPicture = Picture1.Handle
		g = Graphics.FromHwnd(hPicture)
		hDC = g.GetHdc()
		' The position is clamped to ±30000 once it leaves the signed 16-bit range, so a release
		' at 40000 is handled as 30000.
		If x < (-32768) Then
			x = -30000
		End If
		If y < (-32768) Then
			y = (-30000)
		End If
		If x > (32767) Then
			x = 30000
		End If
		If y > (32767) Then
			y = 30000
		End If
		' The drag is finished only while tracking is active. The previous origin, extents, map
		' mode (l) and background mode (k) are kept so they can be put back before the context is
		' released.
		If bTrack Then
			i = SetViewportOrgEx(CInt(hDC), logOrgX, logOrgY, org)
			l = SetMapMode(CInt(hDC), MM_ANISOTROPIC)
			' 14400 window units span DpiX by DpiY viewport pixels, matching the scale used for
			' the rectangles drawn below.
			i = SetWindowExtEx(CInt(hDC), 14400, 14400, wndExt)
			i = SetViewportExtEx(CInt(hDC), DpiX, DpiY, q)
			k = SetBkMode(CInt(hDC), TRANSPARENT)
			bTrack = False

			' Drawing and resizing use grid-snapped coordinates. A move in select mode instead
			' keeps the raw pointer and lets GetMoveCount apply MoveAdjust.
			If mode <> MODE_SELECT Then '2003.02.21 ADD
				point1.X = x
				point1.Y = y
				point1 = GetGridAdjustPoint(point1)
				x = point1.X
				y = point1.Y
			End If

            Select Case mode
                Case MODE_SELECT
                    ' j is set only when something is selected, and the object branches below
                    ' index obj(j) with it.
                    If currentindex >= 0 Then j = objectindex(currentindex).objno
                    Select Case markpos
                        Case 0 '選択中オブジェクトの移動
                            ' The tentative offset is trimmed so that no edge passes ±30000.
                            ' Example: Left=-29000, orgx=1000, x=-1000 gives dx=-2000 and Left
                            ' would reach -31000, so x becomes 1000-30000+29000=0, dx=-1000 and
                            ' Left stops at -30000.
                            point1.X = CInt(x - orgx)
                            point1.Y = CInt(y - orgy)
                            If selobjtype <> SelGroup3 Then
                                If (obj(j).r.Left + point1.X) <= (-30000) Then
                                    x = orgx - 30000 - obj(j).r.Left
                                End If
                                If (obj(j).r.Top + point1.Y) <= (-30000) Then
                                    y = orgy - 30000 - obj(j).r.Top
                                End If
                                If (obj(j).r.Right + point1.X) >= 30000 Then
                                    x = orgx + 30000 - obj(j).r.Right
                                End If
                                If (obj(j).r.Bottom + point1.Y) >= 30000 Then
                                    y = orgy + 30000 - obj(j).r.Bottom
                                End If
                            Else
                                If (groupMinRect.Left + point1.X) <= (-30000) Then
                                    x = orgx - 30000 - groupMinRect.Left
                                End If
                                If (groupMinRect.Top + point1.Y) <= (-30000) Then
                                    y = orgy - 30000 - groupMinRect.Top
                                End If
                                If (groupMinRect.Right + point1.X) >= 30000 Then
                                    x = orgx + 30000 - groupMinRect.Right
                                End If
                                If (groupMinRect.Bottom + point1.Y) >= 30000 Then
                                    y = orgy + 30000 - groupMinRect.Bottom
                                End If
                            End If
                            point1.X = x
                            point1.Y = y
                            point2.X = orgx
                            point2.Y = orgy
                            ' GetMoveCount turns the clamped end point and the drag origin into
                            ' the offset that is actually applied.
                            point1 = GetMoveCount(point1, point2, MoveAdjust)
                            '移動した
                            If selobjtype <> SelGroup3 Then
                                ' The object is changed only if its stored rectangle differs from
                                ' the normalised tracking rectangle, so a click with no movement
                                ' records no undo step.
                                tempRect1 = SearchRectGet(temprect, objectindex(currentindex).objtype)

                                'サンプル見本.fmlでサイズの（－）が利用できるようになり、Roundrectモードによる判定が出来なくなるため修正
                                '2006.05.25 ADD
                                If obj(j).r.Left <> tempRect1.Left Or obj(j).r.Top <> tempRect1.Top Or obj(j).r.Right <> tempRect1.Right Or obj(j).r.Bottom <> tempRect1.Bottom Then
                                    'サンプル見本.fmlでサイズの（－）が利用できるようになり、Roundrectモードによる判定が出来なくなるため修正
                                    '2006.05.25 ADD
                                    If objectindex(currentindex).objtype <> LINEOBJECT1 And objectindex(currentindex).objtype <> LINEOBJECT2 Then
                                        ' The old area is invalidated before the rectangle moves
                                        ' so its pixels are repainted. Lines use their pen width
                                        ' converted to pixels, with flag 1, instead of a fixed
                                        ' 10-pixel margin.
                                        LogInvalidateRect(obj(j).r, 10, 0, Picture1)
                                    Else
                                        LogInvalidateRect(obj(j).r, TwipsToPixel(obj(j).penWidth, DpiX), 1, Picture1)
                                    End If
                                    ' The undo record (4) is taken before the coordinates change.
                                    UndoInfoSet(4)
                                    obj(j).r.Left = obj(j).r.Left + point1.X
                                    obj(j).r.Top = obj(j).r.Top + point1.Y
                                    obj(j).r.Right = obj(j).r.Right + point1.X
                                    obj(j).r.Bottom = obj(j).r.Bottom + point1.Y

                                    bFormModify = True
                                End If
                                ' The marks are redrawn with True only when the pointer actually
                                ' moved from the drag origin.
                                If (orgx <> x) Or (orgy <> y) Then
                                    MarkSet(currentindex, True, Picture1)
                                Else
                                    MarkSet(currentindex, False, Picture1)
                                End If
                                ObjectPositionDisp(objectindex(currentindex).objtype, obj(objectindex(currentindex).objno).r)
                            Else
                                ' A group move replaces groupMinRect with the tracked rectangle,
                                ' then repositions every member with GrpNo 1.
                                If groupMinRect.Left <> temprect.Left Or groupMinRect.Top <> temprect.Top Or groupMinRect.Right <> temprect.Right Or groupMinRect.Bottom <> temprect.Bottom Then
                                    LogInvalidateRect(groupMinRect, maxPenWidth, 0, Picture1)
                                    UndoInfoSet(4)
                                    groupMinRect = temprect
                                    bFormModify = True
                                End If
                                For n = 0 To formheader.nObject - 1
                                    If objectindex(n).GrpNo = 1 Then
                                        ' Each member is offset from its mark(0) rectangle rather
                                        ' than from its current r, so the result does not depend
                                        ' on any moves made while dragging.
                                        obj(objectindex(n).objno).r.Left = objectindex(n).mark(0).Left + point1.X
                                        obj(objectindex(n).objno).r.Top = objectindex(n).mark(0).Top + point1.Y
                                        obj(objectindex(n).objno).r.Right = objectindex(n).mark(0).Right + point1.X
                                        obj(objectindex(n).objno).r.Bottom = objectindex(n).mark(0).Bottom + point1.Y
                                        MarkSet(n, False, Picture1)
                                    End If
                                Next
                                LogInvalidateRect(temprect, 10, 0, Picture1)
                                ObjectPositionDisp(GROUPOBJECT, groupMinRect)
                            End If
                        Case 1 To 8 '選択中オブジェクトの移動
                            ' Handles 1 to 8 resize the object: the snapped end point is stored in
                            ' endx/endy, and the new rectangle is built from BasePoint and
                            ' RectPoint and then normalised.
                            point1.X = CInt(x) 'End point
                            point1.Y = CInt(y) 'End point
                            point1 = GetGridAdjustPoint(point1)
                            endx = point1.X
                            endy = point1.Y
                            Rtemp.Left = BasePoint.X
                            Rtemp.Top = BasePoint.Y
                            Rtemp.Right = RectPoint.X
                            Rtemp.Bottom = RectPoint.Y
                            Rtemp = SearchRectGet(Rtemp, objectindex(currentindex).objtype)
                            ' The comparison is against the object's mark(0) rectangle, so only a
                            ' real size change gets past this check.
                            tempRect1 = SearchRectGet(objectindex(currentindex).mark(0), objectindex(currentindex).objtype)
                            If Rtemp.Left <> tempRect1.Left Or Rtemp.Top <> tempRect1.Top Or Rtemp.Right <> tempRect1.Right Or Rtemp.Bottom <> tempRect1.Bottom Then

                                'サンプル見本.fmlでサイズの（－）が利用できるようになり、Roundrectモードによる判定が出来なくなるため修正
                                '2006.05.25 ADD
                                If objectindex(currentindex).objtype <> LINEOBJECT1 And objectindex(currentindex).objtype <> LINEOBJECT2 Then
                                    LogInvalidateRect(tempRect1, 10, 0, Picture1)
                                Else
                                    'サンプル見本.fmlでサイズの（－）が利用できるようになり、Roundrectモードによる判定が出来なくなるため修正
                                    '2006.05.25 ADD
                                    LogInvalidateRect(tempRect1, TwipsToPixel(obj(j).penWidth, DpiX), 1, Picture1)
                                End If
                                ' A barcode whose barcodeType is 8 is never resized. Only the
                                ' tracked rectangle is invalidated, which clears what was drawn
                                ' during the drag.
                                If objectindex(currentindex).objtype <> BARCODEOBJECT Or obj(j).barcodeType <> 8 Then '2005.03.04 ADD !もしものために
                                    UndoInfoSet(5)
                                    obj(j).r = Rtemp
                                    bFormModify = True
                                Else

                                    LogInvalidateRect(Rtemp, 10, 0, Picture1)
                                End If
                            End If
                            MarkSet(currentindex, True, Picture1)
                            ObjectPositionDisp(objectindex(currentindex).objtype, obj(objectindex(currentindex).objno).r)
                        Case -1 '選択
                            ' Drawing the dotted frame again with R2_NOT inverts the same pixels a
                            ' second time and erases the rubber band left by the drag. The brush,
                            ' raster op and pen are then restored in reverse order.
                            hOldPen = SelectObject(CInt(hDC), hBlackDotPen)
                            hOldBrush = SelectObject(CInt(hDC), hNullBrush)
                            rop = SetROP2(CInt(hDC), R2_NOT)
                            i = Rectangle(CInt(hDC), temprect.Left, temprect.Top, temprect.Right, temprect.Bottom)
                            hOldBrush = SelectObject(CInt(hDC), hOldBrush)
                            rop = SetROP2(CInt(hDC), rop)
                            hOldPen = SelectObject(CInt(hDC), hOldPen)
                            ' The normalised selection rectangle becomes GroupRect, which
                            ' ObjectGroupCreate(0) uses to collect the objects it encloses.
                            GroupRect = SearchRectGet(temprect, &H0S)
                            ObjectGroupCreate(0)
                    End Select
                Case MODE_LINE1, MODE_LINE2, MODE_RECT, MODE_CIRCLE 'ライン
                    Rtemp = SearchRectGet(temprect, mode)
                    ' Rectangles and circles need a non-empty area. A line only needs a nonzero
                    ' extent on one axis, because a horizontal or vertical line has zero width or
                    ' height.
                    If ((IsRectEmpty(Rtemp) = 0 And mode = MODE_RECT) Or (IsRectEmpty(Rtemp) = 0 And mode = MODE_CIRCLE)) Or (((Rtemp.Left <> Rtemp.Right) Or (Rtemp.Top <> Rtemp.Bottom)) And (mode = MODE_LINE1 Or mode = MODE_LINE2)) Then '2005.01.31 MOD
                        '長方形矩形幅０に制限  2005.01.25
                        GraphicsAdd(Rtemp, mode)
                    End If
                Case MODE_BARCODE 'バーコード
                    Rtemp = SearchRectGet(temprect, mode)
                    ' A barcode or text object is created only from a non-empty rectangle, so a
                    ' plain click adds nothing.
                    If IsRectEmpty(Rtemp) = 0 Then
                        BarcodeAdd(Rtemp)
                    End If
                Case MODE_TEXT 'テキスト
                    Rtemp = SearchRectGet(temprect, mode)
                    If IsRectEmpty(Rtemp) = 0 Then
                        TextAdd(Rtemp, "")
                    End If
            End Select

            ' Each drawing tool works for one drag only: its menu item and toolbar button are
            ' unchecked and the editor goes back to select mode.
            Select Case mode
                Case MODE_LINE1 '水平線の処理
                    mnuObjectLine1.Checked = False
                    tsbObjectLine1.Checked = False
                Case MODE_LINE2 '垂直、斜線
                    mnuObjectLine2.Checked = False
                    tsbObjectLine2.Checked = False
                Case MODE_RECT '四角形処理
                    mnuObjectRect.Checked = False
                    tsbObjectRect.Checked = False
                Case MODE_CIRCLE 'もしも 六角形処理 '2004.12.22 ADD
                    mnuObjectCircle.Checked = False
                    tsbObjectCircle.Checked = False
                Case MODE_BARCODE
                    mnuObjectBarcode.Checked = False
                    tsbObjectBarcode.Checked = False
                Case MODE_TEXT 'テキスト
                    mnuObjectText.Checked = False
                    tsbObjectText.Checked = False
			End Select
			mode = MODE_SELECT
            mnuObjectSelect.Checked = True
            tsbObjectSelect.Checked = True

            ' The saved mapping state is restored before ReleaseHdc, so the Graphics object gets
            ' its context back unchanged.
            i = SetViewportOrgEx(CInt(hDC), org.X, org.Y, org)
            l = SetMapMode(CInt(hDC), l)
            i = SetWindowExtEx(CInt(hDC), wndExt.cx, wndExt.cy, wndExt)
            i = SetViewportExtEx(CInt(hDC), q.cx, q.cy, q)
            k = SetBkMode(CInt(hDC), k)
        End If
        ' The context is released and the Graphics object disposed on every mouse-up, whether or
        ' not a drag was being tracked.
        g.ReleaseHdc(hDC) : g.Dispose()
    End Sub

    ''' <summary>
    ''' Appends a line, rectangle or circle built from the tempObj defaults. The arrays grow by 10
    ''' when full: with nDim=49 and 50 objects, nDim becomes 59. New slots are prepared with the
    ''' Preserve helpers.
    ''' </summary>
    Private Sub GraphicsAdd(ByRef r As RECT, ByRef objtype As Byte)
        '2005.03.11 ADD
        '申請18(NO52)対応
        'ODM定型パターンコマンド内で線種や描画物容量が様々なため、
        'すでに宣言されたオブジェクト変数で作成するのでは不足した場合に
        '強制的に作成できない時が発生する。
        '恒常的に自動的に不足を解決する。
        If formheader.nObject >= nDim + 1 Then
            nDim = CShort(nDim + 10)
            ReDim Preserve obj(nDim)
            ReDim Preserve objectindex(nDim)
            PreserveObjArray(nDim)
            PreserveObjectindexArray(nDim)
        End If
        bFormModify = True
        Dim indx As Short
        Dim plogBrush As LOGBRUSH
        ' The previous selection marks are freed before currentindex points at the new object.
        MarkFree(-1, True)
        currentindex = formheader.nObject
        indx = formheader.nObject
        ' The new object goes in the first free slot, and its objno equals its index. CByte throws
        ' an OverflowException for an index above 255.
        formheader.nObject = CShort(formheader.nObject + 1)
        objectindex(currentindex).fieldType = tempFieldType '2016.08.26 ADD
        objectindex(currentindex).objno = CByte(indx)
        objectindex(currentindex).objtype = objtype '2004.11.15 MOD
        objectindex(currentindex).locked = 0
        mnuObjectLine2.Checked = False
        selobjtype = objtype
        ' The new object becomes the only selected object, so the move and resize code above
        ' treats it as the current selection.
        objectindex(currentindex).GrpNo = 1
        nSelectObject = 1
        obj(indx).r = r
        obj(indx).hDib = 0
        obj(indx).hfont = 0
        obj(indx).hpen = 0
        obj(indx).hbrush = 0
        obj(indx).fieldName = "" '2004.02.13 change
        ' groupMinRect is reset to the drag rectangle so a later group move starts from this
        ' object's bounds.
        groupMinRect = temprect '2004.06.14 ADD

        'objtypeにより代入部分を変更
        If objtype <> RECTOBJECT And objtype <> CIRCLEOBJECT Then '四角形・六角形以外で幅０を初期値に
            '2005.02.22
            If tempObj.penWidth = 0 Then tempObj.penWidth = PixelToTwips(1, PrinterDpiX * 10)
        End If

        obj(indx).penWidth = tempObj.penWidth
        obj(indx).penColor = tempObj.penColor
        ' Colour index 8 takes the object's own windowsFontColor instead of a colorTable entry.
        If tempObj.penColor = 8 Then
            'windowsFontColor
            obj(indx).windowsFontColor = tempObj.windowsFontColor
            ' A zero width gets a PS_NULL pen so nothing is stroked. Other widths draw inside the
            ' rectangle.
            If obj(indx).penWidth <> 0 Then
                ' PS_INSIDEFRAME keeps the stroke inside the bounding rectangle.
                obj(indx).hpen = CreatePen(PS_INSIDEFRAME, obj(indx).penWidth, obj(indx).windowsFontColor)
            Else
                obj(indx).hpen = CreatePen(PS_NULL, obj(indx).penWidth, obj(indx).windowsFontColor)
            End If
        Else
            If obj(indx).penWidth <> 0 Then
                obj(indx).hpen = CreatePen(PS_INSIDEFRAME, obj(indx).penWidth, colorTable(obj(indx).penColor))
            Else
                obj(indx).hpen = CreatePen(PS_NULL, obj(indx).penWidth, colorTable(obj(indx).penColor))
            End If

        End If

        ' Only rectangles and circles get a brush, a roundRectMode and reserve(0). For other types
        ' the roundRectMode field holds tempLineType instead.
        If objtype = RECTOBJECT Or objtype = CIRCLEOBJECT Then '四角形・六角形用 '2004.12.22 MOD
            obj(indx).brushStyle = tempObj.brushStyle
            obj(indx).brushColor = tempObj.brushColor
            If obj(indx).brushColor = 8 Then
                'windowsFontBackColor
                obj(indx).windowsFontBackColor = tempObj.windowsFontBackColor
                plogBrush.lbColor = obj(indx).windowsFontBackColor
            Else
                plogBrush.lbColor = colorTable(obj(indx).brushColor)
            End If
            obj(indx).roundRectMode = tempRoundRectMode '2006.02.16 ADD
            obj(indx).reserve(0) = tempObj.reserve(0) ' the corner size that goes with it
            ' Styles 7 to 12 are hatch patterns, and styles 2 to 6 use pattenBitmap(style-2), so
            ' style 4 selects pattenBitmap(2).
            Select Case obj(indx).brushStyle
                Case 0 '塗りつぶしなし
                    plogBrush.lbStyle = BS_NULL
                    plogBrush.lbHatch = HS_HORIZONTAL
                Case 1 '塗りつぶし
                    plogBrush.lbStyle = BS_SOLID
                    plogBrush.lbHatch = HS_HORIZONTAL
                Case 7 '水平線
                    plogBrush.lbStyle = BS_HATCHED
                    plogBrush.lbHatch = HS_HORIZONTAL
                Case 8 '垂直線
                    plogBrush.lbStyle = BS_HATCHED
                    plogBrush.lbHatch = HS_VERTICAL
                Case 9 '右下がり斜線
                    plogBrush.lbStyle = BS_HATCHED
                    plogBrush.lbHatch = HS_FDIAGONAL
                Case 10 '右上がり斜線
                    plogBrush.lbStyle = BS_HATCHED
                    plogBrush.lbHatch = HS_BDIAGONAL
                Case 11 '米字線
                    plogBrush.lbStyle = BS_HATCHED
                    plogBrush.lbHatch = HS_CROSS
                Case 12 '斜米字線
                    plogBrush.lbStyle = BS_HATCHED
                    plogBrush.lbHatch = HS_DIAGCROSS
                Case 2, 3, 4, 5, 6 'パターン
                    plogBrush.lbStyle = BS_PATTERN
                    plogBrush.lbHatch = pattenBitmap(obj(indx).brushStyle - 2)
            End Select
            ' The brush handle is stored in the object along with the pen created above.
            obj(indx).hbrush = CreateBrushIndirect(plogBrush)
        Else
            obj(indx).roundRectMode = tempLineType
        End If
        ' The marks are drawn and the position shown before the creation is recorded as undo type
        ' 1.
        MarkSet(currentindex, True, Picture1)
        ObjectPositionDisp(objtype, r)
        UndoInfoSet(1)
    End Sub

	''' <summary>
	''' Appends a barcode in the same way as GraphicsAdd, using the same growth rule, slot choice
	''' and single selection, then copies the barcode and font settings from tempObj.
	''' </summary>
	Private Sub BarcodeAdd(ByRef r As RECT)
		'2005.03.11 ADD
        '申請18(NO52)対応
        'ODM定型パターンコマンド内で線種や描画物容量が様々なため、
        'すでに宣言されたオブジェクト変数で作成するのでは不足した場合に
        'は、強制的に作成できない時が発生する。
        '恒常的に自動的に不足を解決する。
		If formheader.nObject >= nDim + 1 Then
			nDim = CShort(nDim + 10)
			ReDim Preserve obj(nDim)
			ReDim Preserve objectindex(nDim)
			PreserveObjArray(nDim)
			PreserveObjectindexArray(nDim)
		End If

		bFormModify = True
		'自動登録に変更
		Dim m As Integer
		Dim indx As Short
		MarkFree(-1, True)
		currentindex = formheader.nObject
		indx = formheader.nObject
		formheader.nObject = CShort(formheader.nObject + 1)
		objectindex(currentindex).fieldType = tempFieldType '2016.08.26 ADD
		objectindex(currentindex).objno = CByte(indx)
		objectindex(currentindex).objtype = BARCODEOBJECT
		objectindex(currentindex).locked = 0
		mnuObjectLine2.Checked = False
		selobjtype = BARCODEOBJECT
		objectindex(currentindex).GrpNo = 1
		nSelectObject = 1
		obj(indx).r = r
		obj(indx).hDib = 0
		obj(indx).hfont = 0
		obj(indx).hpen = 0
		obj(indx).hbrush = 0
		obj(indx).fieldName = "" '2004.02.13 change
		groupMinRect = temprect '2004.06.14 ADD

        ' The barcode starts with a single null character as its data.
        obj(indx).s = vbNullChar
        obj(indx).barcodeDirection = tempObj.barcodeDirection
        obj(indx).barcodeType = tempObj.barcodeType
        ' Types 2, 5 and 9 always get checkDigit 1, whatever tempObj holds.
        If obj(indx).barcodeType = 2 Or obj(indx).barcodeType = 5 Or obj(indx).barcodeType = 9 Then
            obj(indx).checkDigit = 1
        Else
            obj(indx).checkDigit = tempObj.checkDigit
        End If
        obj(indx).narrowBarSize = tempObj.narrowBarSize
        obj(indx).barcodeHeight = tempObj.barcodeHeight
        obj(indx).narrowPerWide = tempObj.narrowPerWide
        obj(indx).charPrint = tempObj.charPrint
        obj(indx).checkPrint = tempObj.checkPrint
        obj(indx).barcodewidth = 0
        obj(indx).leftCharPitch = tempObj.leftCharPitch
        obj(indx).rightCharPitch = tempObj.rightCharPitch
        obj(indx).linePitch = 0

        '2019.03.13 ADD 2019.12.11 mod
        'バーコード種類が変わった時に以前の設定を引き継がないようにする
        If obj(indx).barcodeType = 10 Then
            obj(indx).checkDigit = tempBarcodeOption.pdfType
            obj(indx).barcodeHeight = tempBarcodeOption.pdfErrorPercentage
            obj(indx).narrowPerWide = tempBarcodeOption.pdfErrorLevel
            obj(indx).charPrint = tempBarcodeOption.pdfModuleAspect
            obj(indx).leftCharPitch = tempBarcodeOption.pdfErrorLevel
            obj(indx).rightCharPitch = tempBarcodeOption.pdfRow
            obj(indx).checkPrint = tempBarcodeOption.pdfAspect
        ElseIf obj(indx).barcodeType = 11 Then
            obj(indx).checkDigit = tempBarcodeOption.qrType
            obj(indx).narrowPerWide = tempBarcodeOption.qrErrorLevel
        ElseIf obj(indx).barcodeType = 12 Then
            obj(indx).narrowPerWide = tempBarcodeOption.maxiMode
        End If

        obj(indx).startCodeSet = tempObj.startCodeSet
        '2020.01.10 ADD S 2020-006
        If (tempObj.deviceFontNumber < 6) Then
            obj(indx).deviceFontNumber = tempObj.deviceFontNumber
        Else
            obj(indx).deviceFontNumber = 0
            tempObj.deviceFontNumber = 0
        End If
        If (tempObj.deviceFontSize < 6) Then
            obj(indx).deviceFontSize = tempObj.deviceFontSize
        Else
            obj(indx).deviceFontSize = 0
            tempObj.deviceFontSize = 0
        End If
        '2020.01.10 ADD E 2020-006
        obj(indx).deviceFontNumber = tempObj.deviceFontNumber
        obj(indx).deviceFontSize = tempObj.deviceFontSize
        obj(indx).windowsFontCharSet = tempObj.windowsFontCharSet
        ' The face name is copied with lstrcpy into the object's own field.
        m = lstrcpy(obj(indx).windowsFontFaceName, tempObj.windowsFontFaceName)
        obj(indx).windowsFontHeight = tempObj.windowsFontHeight
        obj(indx).windowsFontPitchAndFamily = tempObj.windowsFontPitchAndFamily
        obj(indx).textPos = tempObj.textPos
        obj(indx).fontEscapement = 0
        obj(indx).fontOrientation = 0
        obj(indx).windowsFont = 1
        obj(indx).fontType = 0
        ' Type 8 gets no font handle. Every other type has its font built by CreateUseFont from
        ' the fields set above.
        If obj(indx).barcodeType <> 8 Then
            CreateUseFont(currentindex)
        Else
            obj(indx).hfont = 0
        End If
        MarkSet(currentindex, True, Picture1)
        '2005.03.30
        ObjectPositionDisp(BARCODEOBJECT, r)
        ' As in GraphicsAdd, the new barcode is recorded as an undo step of type 1, after its
        ' marks and position are shown.
        UndoInfoSet(1)
    End Sub
End Class
