' Paints a form layout held in the shared obj and objectindex tables onto a Windows device
' context, and fits or zooms that view inside a picture box. ObjectPaint switches the DC to an
' anisotropic mapping at the caller's Dpi and draws the paper, grid and margin frames. It then
' sends each object by objtype to GraphicsPaint, ImagePaint, BarcodePaint or TextPaint, draws
' selection handles, and restores the DC. InitFormApp must run first, because those painters
' select the pens, brushes, font, pattern bitmaps and colorTable it creates; EndFormApp deletes
' the created ones. AllDisp, ExpandDisp and ViewResize compute DpiX, DpiY, the scroll bar ranges
' and logOrgX and logOrgY, which become ObjectPaint's viewport origin.
Option Strict Off
Option Explicit On
Module modPaint
    ''' <summary>
    ''' Module-wide flag tested after BarcodePrintCA. When it holds 1, BarcodePaint invalidates the
    ''' object's rectangle and sets it back to 0, so each request causes one invalidation.
    ''' </summary>
    Public pTextPos As Integer = 0

    ''' <summary>
    ''' Places the barcode inside obj(objno).r according to textPos and barcodeDirection, paints the
    ''' box white, and asks BarcodePrintCA to draw the barcode; in frame mode it shows a message
    ''' when nothing is printed. bNotFrameMark2 marks a barcode whose length does not fit the box,
    ''' and for types 10 to 12 also one whose cross extent does not fit. bPrint marks a barcode
    ''' whose cross extent (BarcodeHeight) does not fit, which turns off its characters.
    ''' </summary>
    Public Sub BarcodePaint(ByRef hDC As Integer, ByRef Index As Short, ByRef Dpi As Integer, ByRef bFrame As Boolean)
        Dim HPenOld As Integer
        Dim hFontOld As Integer
        Dim hBrushOld As Integer
        Dim result As Integer
        Dim objno As Short
        Dim data As String
        Dim BarcodeHeight As Integer
        Dim BarInfo As BARCODEINFO
        Dim textPos As Byte
        Dim bNotFrameMark2 As Boolean
        Dim FontHeight As Short

        Dim x As Integer
        Dim y As Integer
        Dim tempLeng As Integer
        Dim tm As TEXTMETRIC
        Dim crOldColor As Integer
        Dim bPrint As Boolean


        objno = objectindex(Index).objno
        data = obj(objno).s
        textPos = obj(objno).textPos
        bNotFrameMark2 = False
        ' Types 10, 11 and 12 take their height from barHeight and type 8 from barcodeHeight, with
        ' no text line. Every other type adds the font's cell height plus MMToTwips(13), about 74
        ' units, to barcodeHeight.
        If obj(objno).barcodeType = 10 Or obj(objno).barcodeType = 11 Or obj(objno).barcodeType = 12 Then
            FontHeight = 0
            BarcodeHeight = obj(objno).barHeight
        ElseIf obj(objno).barcodeType = 8 Then
            FontHeight = 0
            BarcodeHeight = obj(objno).barcodeHeight
        Else
            ' The object's font is selected only long enough to read its metrics, and the previous
            ' font goes straight back.
            hFontOld = SelectObject(hDC, obj(objno).hfont)
            result = GetTextMetrics(hDC, tm)
            hFontOld = SelectObject(hDC, hFontOld)
            FontHeight = CShort(tm.tmHeight)
            BarcodeHeight = CInt(obj(objno).barcodeHeight + FontHeight + MMToTwips(13))
        End If


        ' textPos values other than 0, 1 and 2 match no Case, so x and y stay 0 and both flags
        ' keep their starting values.
        bPrint = True
        Select Case textPos
            Case 0 'left middle
                ' Directions 0 and 2 lay the bar length along x, so barcodewidth is checked
                ' against the box width and BarcodeHeight against its height; directions 1 and 3
                ' swap the two. Each test is > 0, so a difference of exactly 0 counts as not
                ' fitting.
                If obj(objno).barcodeDirection = 0 Then
                    tempLeng = obj(objno).r.Right - obj(objno).r.Left - obj(objno).barcodewidth
                    If tempLeng > 0 Then
                        x = obj(objno).r.Left
                    Else
                        x = obj(objno).r.Left
                        bNotFrameMark2 = True
                    End If
                    tempLeng = obj(objno).r.Bottom - obj(objno).r.Top - BarcodeHeight
                    If tempLeng > 0 Then
                        ' The barcode is centred in the spare space. With r.Top 0, r.Bottom 1000
                        ' and BarcodeHeight 600, tempLeng is 400 and y is 200. With BarcodeHeight
                        ' 1200 the difference is -200, so y stays at r.Top and bPrint becomes
                        ' False.
                        y = CInt(obj(objno).r.Top + tempLeng / 2)
                    Else
                        y = obj(objno).r.Top
                        If obj(objno).barcodeType = 10 Or obj(objno).barcodeType = 11 Or obj(objno).barcodeType = 12 Then
                            bNotFrameMark2 = True
                        End If
                        bPrint = False
                    End If
                ElseIf obj(objno).barcodeDirection = 1 Then
                    ' Direction 1 centres BarcodeHeight across x and starts the bar length at
                    ' r.Top.
                    tempLeng = obj(objno).r.Right - obj(objno).r.Left - BarcodeHeight
                    If tempLeng > 0 Then
                        x = CInt(obj(objno).r.Left + tempLeng / 2)
                    Else
                        x = obj(objno).r.Left
                        If obj(objno).barcodeType = 10 Or obj(objno).barcodeType = 11 Or obj(objno).barcodeType = 12 Then
                            bNotFrameMark2 = True
                        End If
                        bPrint = False
                    End If
                    tempLeng = obj(objno).r.Bottom - obj(objno).r.Top - obj(objno).barcodewidth
                    If tempLeng > 0 Then
                        y = obj(objno).r.Top
                    Else
                        y = obj(objno).r.Top
                        bNotFrameMark2 = True
                    End If
                ElseIf obj(objno).barcodeDirection = 2 Then
                    ' Direction 2 anchors the bar length to the right edge: with r.Right 5000 and
                    ' barcodewidth 3000, x is 2000. When the barcode does not fit, x falls back to
                    ' r.Left.
                    tempLeng = obj(objno).r.Right - obj(objno).r.Left - obj(objno).barcodewidth
                    If tempLeng > 0 Then
                        x = obj(objno).r.Right - obj(objno).barcodewidth
                    Else
                        x = obj(objno).r.Left
                        bNotFrameMark2 = True
                    End If
                    tempLeng = obj(objno).r.Bottom - obj(objno).r.Top - BarcodeHeight
                    If tempLeng > 0 Then
                        y = CInt(obj(objno).r.Top + tempLeng / 2)
                    Else
                        y = obj(objno).r.Top
                        If obj(objno).barcodeType = 10 Or obj(objno).barcodeType = 11 Or obj(objno).barcodeType = 12 Then
                            bNotFrameMark2 = True
                        End If
                        bPrint = False
                    End If
                Else
                    ' Every direction other than 0, 1 and 2 is handled as direction 3: it is
                    ' centred across x, and the bar length ends at r.Bottom.
                    tempLeng = obj(objno).r.Right - obj(objno).r.Left - BarcodeHeight
                    If tempLeng > 0 Then
                        x = CInt(obj(objno).r.Left + tempLeng / 2)
                    Else
                        x = obj(objno).r.Left
                        If obj(objno).barcodeType = 10 Or obj(objno).barcodeType = 11 Or obj(objno).barcodeType = 12 Then
                            bNotFrameMark2 = True
                        End If
                        bPrint = False
                    End If
                    tempLeng = obj(objno).r.Bottom - obj(objno).r.Top - obj(objno).barcodewidth
                    If tempLeng > 0 Then
                        y = obj(objno).r.Bottom - obj(objno).barcodewidth
                    Else
                        y = obj(objno).r.Top
                        bNotFrameMark2 = True
                    End If
                End If

            ' Case 1 mirrors case 0 for directions 0 and 1: the bar length is anchored to the
            ' right or bottom edge instead of the left or top.
            Case 1 'right middle
                If obj(objno).barcodeDirection = 0 Then
                    tempLeng = obj(objno).r.Right - obj(objno).r.Left - obj(objno).barcodewidth
                    If tempLeng > 0 Then
                        x = obj(objno).r.Right - obj(objno).barcodewidth
                    Else
                        x = obj(objno).r.Left
                        bNotFrameMark2 = True
                    End If
                    tempLeng = obj(objno).r.Bottom - obj(objno).r.Top - BarcodeHeight
                    If tempLeng > 0 Then
                        y = CInt(obj(objno).r.Top + tempLeng / 2)
                    Else
                        y = obj(objno).r.Top
                        If obj(objno).barcodeType = 10 Or obj(objno).barcodeType = 11 Or obj(objno).barcodeType = 12 Then
                            bNotFrameMark2 = True
                        End If
                        bPrint = False
                    End If
                ElseIf obj(objno).barcodeDirection = 1 Then
                    tempLeng = obj(objno).r.Right - obj(objno).r.Left - BarcodeHeight
                    If tempLeng > 0 Then
                        x = CInt(obj(objno).r.Left + tempLeng / 2)
                    Else
                        x = obj(objno).r.Left
                        If obj(objno).barcodeType = 10 Or obj(objno).barcodeType = 11 Or obj(objno).barcodeType = 12 Then
                            bNotFrameMark2 = True
                        End If
                        bPrint = False
                    End If
                    tempLeng = obj(objno).r.Bottom - obj(objno).r.Top - obj(objno).barcodewidth
                    If tempLeng > 0 Then
                        y = obj(objno).r.Bottom - obj(objno).barcodewidth
                    Else
                        y = obj(objno).r.Top
                        bNotFrameMark2 = True
                    End If

                ElseIf obj(objno).barcodeDirection = 2 Then

                    ' Here x is always r.Left, and only a negative difference sets bNotFrameMark2,
                    ' so an exact fit is not flagged, unlike in the other branches.
                    x = obj(objno).r.Left
                    tempLeng = obj(objno).r.Right - obj(objno).r.Left - obj(objno).barcodewidth
                    If tempLeng < 0 Then
                        bNotFrameMark2 = True
                    End If
                    tempLeng = obj(objno).r.Bottom - obj(objno).r.Top - BarcodeHeight
                    If tempLeng > 0 Then
                        y = CInt(obj(objno).r.Top + tempLeng / 2)
                    Else
                        y = obj(objno).r.Top
                        If obj(objno).barcodeType = 10 Or obj(objno).barcodeType = 11 Or obj(objno).barcodeType = 12 Then
                            bNotFrameMark2 = True
                        End If
                        bPrint = False
                    End If
                Else
                    tempLeng = obj(objno).r.Right - obj(objno).r.Left - BarcodeHeight
                    If tempLeng > 0 Then
                        x = CInt(obj(objno).r.Left + tempLeng / 2)
                    Else
                        x = obj(objno).r.Left
                        If obj(objno).barcodeType = 10 Or obj(objno).barcodeType = 11 Or obj(objno).barcodeType = 12 Then
                            bNotFrameMark2 = True
                        End If
                        bPrint = False
                    End If
                    ' As in direction 2 above, y is always r.Top and only a negative difference
                    ' flags an overflow.
                    y = obj(objno).r.Top
                    tempLeng = obj(objno).r.Bottom - obj(objno).r.Top - obj(objno).barcodewidth
                    If tempLeng < 0 Then
                        bNotFrameMark2 = True
                    End If

                End If

            ' Case 2 centres on both axes. Directions 0 and 2 share one branch; 1, 3 and any other
            ' direction share the other.
            Case 2 'center middle
                If obj(objno).barcodeDirection = 0 Or obj(objno).barcodeDirection = 2 Then
                    tempLeng = obj(objno).r.Right - obj(objno).r.Left - obj(objno).barcodewidth
                    If tempLeng > 0 Then
                        x = CInt(obj(objno).r.Left + tempLeng / 2)
                    Else
                        x = obj(objno).r.Left
                        bNotFrameMark2 = True
                    End If
                    tempLeng = obj(objno).r.Bottom - obj(objno).r.Top - BarcodeHeight
                    If tempLeng > 0 Then
                        y = CInt(obj(objno).r.Top + tempLeng / 2)
                    Else
                        y = obj(objno).r.Top
                        If obj(objno).barcodeType = 10 Or obj(objno).barcodeType = 11 Or obj(objno).barcodeType = 12 Then
                            bNotFrameMark2 = True
                        End If
                        bPrint = False
                    End If
                Else
                    tempLeng = obj(objno).r.Right - obj(objno).r.Left - BarcodeHeight
                    If tempLeng > 0 Then
                        x = CInt(obj(objno).r.Left + tempLeng / 2)
                    Else
                        x = obj(objno).r.Left
                        If obj(objno).barcodeType = 10 Or obj(objno).barcodeType = 11 Or obj(objno).barcodeType = 12 Then
                            bNotFrameMark2 = True
                        End If
                        bPrint = False
                    End If
                    tempLeng = obj(objno).r.Bottom - obj(objno).r.Top - obj(objno).barcodewidth
                    If tempLeng > 0 Then
                        y = CInt(obj(objno).r.Top + tempLeng / 2)
                    Else
                        y = obj(objno).r.Top
                        bNotFrameMark2 = True
                    End If
                End If
        End Select

        ' The first rectangle clears the box with the stock white brush. It is outlined with the
        ' frame pen for the object's fieldType when framing, and with the null pen otherwise.
        If bFrame Then
            HPenOld = SelectObject(hDC, hBarcodeFramePen(objectindex(Index).fieldType))
        Else
            HPenOld = SelectObject(hDC, GetStockObject(NULL_PEN))
        End If
        hBrushOld = SelectObject(hDC, hWhiteBrush)
        result = Rectangle(hDC, obj(objno).r.Left, obj(objno).r.Top, obj(objno).r.Right, obj(objno).r.Bottom)
        hBrushOld = SelectObject(hDC, hBrushOld)
        HPenOld = SelectObject(hDC, HPenOld)

        ' BarcodeInfoSet gives a barType of -1 for an unsupported type or an unaccepted data
        ' length.
        BarInfo = BarcodeInfoSet(objno)

        ' When the bar length fits but the cross extent does not, the barcode can still be
        ' printed, with its characters turned off through bCharPrint.
        If bPrint = False Then
            BarInfo.bCharPrint = 0
        End If
        ' In frame mode an overflowing barcode is not printed, so that the message below appears
        ' instead. Without frames it is printed whether or not it fits. A barType of -1 never
        ' reaches BarcodePrintCA.
        If (bFrame And BarInfo.barType <> -1 And bNotFrameMark2 = False) Or (bFrame = False And BarInfo.barType <> -1) Then
            hFontOld = SelectObject(hDC, obj(objno).hfont)
            ' The object's font is selected around the call. Position, height and Dpi are narrowed
            ' to Short for the call.
            result = BarcodePrintCA(hDC, CShort(x), CShort(y), CShort(BarcodeHeight), BarInfo, data, CShort(Dpi), obj(objno).r, obj(objno).deviceFontNumber, CShort(obj(objno).leftCharPitch), CShort(obj(objno).rightCharPitch))
            If pTextPos = &H1 Then
                InvalidateRect(NULL, obj(objno).r, True)
                pTextPos = NULL
            End If
            hFontOld = SelectObject(hDC, hFontOld)
        Else
            ' Setting result to NULL sends a skipped barcode into the same message branch as a
            ' BarcodePrintCA call that returns 0.
            result = NULL
        End If


        If result = NULL Then 'バーコードオブジェクトが枠なし、あるいは印字条件不可の場合
            ' Messages appear only in frame mode. str30000 is used for an unsupported barcode or
            ' one that returned 0, and str30001 for one flagged as overflowing.
            If bFrame Then

                hFontOld = SelectObject(hDC, hMsgFont)
                If bNotFrameMark2 = False Then
                    data = My.Resources.str30000 & vbNullChar
                Else
                    data = My.Resources.str30001 & vbNullChar
                End If

                crOldColor = SetTextColor(hDC, &HFF0000)
                ' The font number 16 is the value TextPaint passes for Windows fonts. The previous
                ' font and text colour are put back right after the message is placed.
                result = TextPlace(hDC, obj(objno).r, data, 16, 0, 0, 0, 0, 0, 0)
                hFontOld = SelectObject(hDC, hFontOld)
                crOldColor = SetTextColor(hDC, crOldColor)
            End If
        End If

        ' The second rectangle uses the null brush, so only the outline is redrawn, on top of
        ' whatever was printed inside.
        If bFrame Then
            HPenOld = SelectObject(hDC, hBarcodeFramePen(objectindex(Index).fieldType))
        Else
            HPenOld = SelectObject(hDC, GetStockObject(NULL_PEN))
        End If
        hBrushOld = SelectObject(hDC, GetStockObject(NULL_BRUSH))
        result = Rectangle(hDC, obj(objno).r.Left, obj(objno).r.Top, obj(objno).r.Right, obj(objno).r.Bottom)
        hBrushOld = SelectObject(hDC, hBrushOld)
        HPenOld = SelectObject(hDC, HPenOld)

    End Sub

    ''' <summary>
    ''' Draws a rectangle, ellipse or line object with its own pen. Any objtype other than
    ''' RECTOBJECT and CIRCLEOBJECT is drawn as a line. The pen is selected once for all three
    ''' shapes and restored at the end.
    ''' </summary>
    Public Sub GraphicsPaint(ByRef hDC As Integer, ByRef i As Short)
        Dim HPenOld As Integer
        Dim hBrushOld As Integer
        Dim result As Integer
        Dim crOldColor As Integer
        Dim pt As POINTAPI

        HPenOld = SelectObject(hDC, obj(objectindex(i).objno).hpen)

        If objectindex(i).objtype = RECTOBJECT Then 'rectangle
            Dim cornerSize As Short
            ' For brushStyle 2 and above (the pattern and hatch styles of BrushStyleSet), the text
            ' colour is set to windowsFontBackColor for the fill and restored after it.
            If obj(objectindex(i).objno).brushStyle <> 0 And obj(objectindex(i).objno).brushStyle <> 1 Then
                crOldColor = SetTextColor(hDC, obj(objectindex(i).objno).windowsFontBackColor)
            End If
            If (obj(objectindex(i).objno).roundRectMode = 0) Then
                cornerSize = 0
            End If
            ' cornerSize is the corner ellipse width and height for RoundRect. 0 gives square corners,
            ' so any roundRectMode other than 1 draws a plain rectangle.
            If (obj(objectindex(i).objno).roundRectMode = 1) Then
                cornerSize = obj(objectindex(i).objno).reserve(0)
            Else
                cornerSize = 0
            End If

            ' A filled style is painted twice: first a plain white shape, then the object's brush
            ' over it. ObjectPaint has set TRANSPARENT background mode, so the gaps of a hatch
            ' brush show this white instead of the paper or grid below.
            If obj(objectindex(i).objno).brushStyle > 0 Then
                hBrushOld = SelectObject(hDC, hWhiteBrush)
                result = RoundRect(hDC, obj(objectindex(i).objno).r.Left, obj(objectindex(i).objno).r.Top, obj(objectindex(i).objno).r.Right, obj(objectindex(i).objno).r.Bottom, cornerSize, cornerSize)
                ' The return of this SelectObject is the white brush and is dropped, so hBrushOld
                ' still holds the DC's original brush for the restore.
                result = SelectObject(hDC, obj(objectindex(i).objno).hbrush)

            Else
                ' With brushStyle 0 the object's brush is used directly, with no white underlay.
                hBrushOld = SelectObject(hDC, obj(objectindex(i).objno).hbrush)
            End If
            result = RoundRect(hDC, obj(objectindex(i).objno).r.Left, obj(objectindex(i).objno).r.Top, obj(objectindex(i).objno).r.Right, obj(objectindex(i).objno).r.Bottom, cornerSize, cornerSize)
            hBrushOld = SelectObject(hDC, hBrushOld)
            If obj(objectindex(i).objno).brushStyle <> 0 And obj(objectindex(i).objno).brushStyle <> 1 Then
                crOldColor = SetTextColor(hDC, crOldColor)
            End If

        ElseIf objectindex(i).objtype = CIRCLEOBJECT Then 'ellipse
            If obj(objectindex(i).objno).brushStyle <> 0 And obj(objectindex(i).objno).brushStyle <> 1 Then
                crOldColor = SetTextColor(hDC, obj(objectindex(i).objno).windowsFontBackColor)
            End If
            If obj(objectindex(i).objno).brushStyle > 0 Then
                hBrushOld = SelectObject(hDC, hWhiteBrush)
                result = Ellipse(hDC, obj(objectindex(i).objno).r.Left, obj(objectindex(i).objno).r.Top, obj(objectindex(i).objno).r.Right, obj(objectindex(i).objno).r.Bottom)
                result = SelectObject(hDC, obj(objectindex(i).objno).hbrush)
            Else
                hBrushOld = SelectObject(hDC, obj(objectindex(i).objno).hbrush)
            End If
            result = Ellipse(hDC, obj(objectindex(i).objno).r.Left, obj(objectindex(i).objno).r.Top, obj(objectindex(i).objno).r.Right, obj(objectindex(i).objno).r.Bottom)
            hBrushOld = SelectObject(hDC, hBrushOld)
            If obj(objectindex(i).objno).brushStyle <> 0 And obj(objectindex(i).objno).brushStyle <> 1 Then
                crOldColor = SetTextColor(hDC, crOldColor)
            End If
        Else 'line
            ' A line uses r as two endpoints, (Left, Top) to (Right, Bottom), so for lines r need
            ' not be normalised.
            result = MoveToEx(hDC, obj(objectindex(i).objno).r.Left, obj(objectindex(i).objno).r.Top, pt)
            result = LineTo(hDC, obj(objectindex(i).objno).r.Right, obj(objectindex(i).objno).r.Bottom)
        End If

        HPenOld = SelectObject(hDC, HPenOld)

    End Sub

    ''' <summary>
    ''' Draws an image object's DIB stretched to obj.r. If there is no DIB and frames are on, it
    ''' draws a black outline with a placeholder message instead. ImageNumber is ByRef and is
    ''' increased only for images that have a DIB.
    ''' </summary>
    Public Sub ImagePaint(ByRef hDC As Integer, ByRef Index As Short, ByRef ImageNumber As Short, ByRef bFrame As Boolean)
        Dim hFontOld As Integer
        Dim HPenOld As Integer
        Dim hBrushOld As Integer
        Dim result As Integer
        Dim j As Short
        Dim objno As Short
        Dim ColorNumber As Byte
        Dim imagel As Short

        objno = objectindex(Index).objno
        Dim crOldColor As Integer

        If obj(objectindex(Index).objno).hDib <> NULL Then
            ColorNumber = GetDeviceCaps(hDC, BITSPIXEL) * GetDeviceCaps(hDC, PLANES)
            ImageNumber = ImageNumber + 1
            If ColorNumber <> 8 And ColorNumber <> 4 And ColorNumber <> 1 Then
                For j = formheader.nObject - 1 To 0 Step -1
                    If objectindex(j).objtype = IMAGEOBJECT Then
                        If imagel = -1 Then
                            imagel = j
                        End If
                        If objectindex(j).GrpNo > 0 Then
                            imagel = j
                            Exit For
                        End If
                    End If
                Next
            End If
            ' The DIB is copied with SRCCOPY into a destination of width r.Right - r.Left and
            ' height r.Bottom - r.Top, replacing the pixels underneath.
            result = DrawDIB(hDC, obj(objectindex(Index).objno).r.Left, obj(objectindex(Index).objno).r.Top, obj(objectindex(Index).objno).r.Right - obj(objectindex(Index).objno).r.Left, obj(objectindex(Index).objno).r.Bottom - obj(objectindex(Index).objno).r.Top, obj(objectindex(Index).objno).hDib, SRCCOPY)
        Else
            ' With no DIB and frames off, nothing at all is drawn for the object.
            If bFrame Then
                HPenOld = SelectObject(hDC, hBlackPen)
                hBrushOld = SelectObject(hDC, hNullBrush)
                result = Rectangle(hDC, obj(objno).r.Left, obj(objno).r.Top, obj(objno).r.Right, obj(objno).r.Bottom)
                hBrushOld = SelectObject(hDC, hBrushOld)
                HPenOld = SelectObject(hDC, HPenOld)
                ' ”画像”という文字を印字
                hFontOld = SelectObject(hDC, hMsgFont)
                Dim temp As String
                temp = My.Resources.str30002 & vbNullChar
                crOldColor = SetTextColor(hDC, &HFF0000)
                result = TextPlace(hDC, obj(objno).r, temp, 16, 0, 0, 0, 0, 0, 0)
                hFontOld = SelectObject(hDC, hFontOld)
                crOldColor = SetTextColor(hDC, crOldColor)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws a text object's box, then its string through TextPlaceX, using device-font or
    ''' Windows-font settings according to windowsFont. When reserve(1) is 1 the string is fitted:
    ''' passes 1 and 2 measure it and may rescale windowsFontHeight, and pass 3 calls TextPlaceX
    ''' with fitMode 0. Any other reserve(1) gives a single pass.
    ''' </summary>
    Public Sub TextPaint(ByRef hDC As Integer, ByRef Index As Short, ByRef bFrame As Boolean)
        Dim HPenOld As Integer
        Dim hBrushOld As Integer
        Dim result As Integer
        Dim FontHeight As Integer
        Dim fontNumber As Byte
        Dim orientation As Short
        Dim outFont As Integer
        Dim objno As Short
        Dim textPos As Byte
        Dim FontColor As Integer
        Dim backc As Integer
        Dim outheight As Integer
        Dim j As Short
        Dim lineCount As Short
        Dim ochr As Short
        Dim bloop As Boolean
        Dim width1 As Integer
        Dim maxwidth As Integer
        Dim fitMode As Short
        Dim pass As Short
        Dim reserve2 As Short

        Dim crOldColor As Integer


        Dim NewString As String

        objno = objectindex(Index).objno
        ' reserve(1) is read before obj(objno).Initialize() and written back afterwards, so the
        ' fit setting survives that call.
        reserve2 = obj(objno).reserve(1)
        obj(objno).Initialize()
        obj(objno).reserve(1) = reserve2

        ' The brush is the object's own, or the null brush when it has none, so the box can be
        ' outlined without a fill.
        If obj(objno).hbrush <> 0 Then
            hBrushOld = SelectObject(hDC, obj(objno).hbrush)
        Else
            hBrushOld = SelectObject(hDC, hNullBrush)
        End If
        ' An object with no brush and frames off skips the box and jumps straight to the brush
        ' restore. The empty Then blocks let the other cases fall through to drawing.
        If obj(objno).hbrush <> 0 Then
        Else
            If bFrame Then
            Else
                GoTo TextPaintExit1
            End If
        End If
        ' Device fonts look up their background in colorTable by index, which InitFormApp fills
        ' for 0 to 127. Windows fonts store the colour directly.
        If obj(objno).windowsFont = 0 Then
            backc = colorTable(obj(objno).deviceFontBackColor)
        Else
            backc = obj(objno).windowsFontBackColor
        End If
        If bFrame Then
            HPenOld = SelectObject(hDC, hTextFramePen(objectindex(Index).fieldType))
        Else
            HPenOld = SelectObject(hDC, GetStockObject(NULL_PEN))
        End If
        ' The text colour is switched to backc only for the Rectangle call, where a pattern brush
        ' can take a colour from it, and is restored at once.
        crOldColor = SetTextColor(hDC, backc)
        result = Rectangle(hDC, obj(objno).r.Left, obj(objno).r.Top, obj(objno).r.Right, obj(objno).r.Bottom)
        HPenOld = SelectObject(hDC, HPenOld)
        crOldColor = SetTextColor(hDC, crOldColor)
' Both paths above selected a brush, so restoring here is always balanced.
TextPaintExit1:
        hBrushOld = SelectObject(hDC, hBrushOld)

        If obj(objno).windowsFont = 0 Then
            FontHeight = obj(objno).deviceFontHeight
        Else
            FontHeight = obj(objno).windowsFontHeight
        End If
        If obj(objno).windowsFont = 0 Then
            FontColor = colorTable(obj(objno).deviceFontColor)
        Else
            FontColor = obj(objno).windowsFontColor
        End If
        crOldColor = SetTextColor(hDC, FontColor)
        fitMode = obj(objno).reserve(1)
        ' pass runs from 1 to 3. With fitMode 1 the body runs three times; otherwise Exit Do ends
        ' the loop after the first pass.
        pass = 1
        Do
            ' When hfont is NULL no font is selected, so TextPlaceX uses whatever font the DC
            ' already holds. The matching restore below is guarded the same way.
            If obj(objno).hfont <> NULL Then
                outFont = SelectObject(hDC, obj(objno).hfont)
            End If

            If obj(objno).windowsFont = 0 Then
                fontNumber = obj(objno).deviceFontNumber
            Else
                fontNumber = 16 'WINDOWSフォント
            End If

            If obj(objno).textVertCentering = 0 Then
                textPos = obj(objno).textPos
            Else
                ' Vertical centring is passed as &H40 added to textPos, so textPos 2 becomes 66.
                textPos = CByte(obj(objno).textPos + &H40)
            End If


            orientation = obj(objno).fontOrientation


            ' This applies to text objects with a device font numbered above 5. If escapement is
            ' below 2 and orientation is odd, or escapement is 2 or more and orientation is even,
            ' orientation moves one step on, modulo 4, and 64 is added. For example, orientation 3
            ' with escapement 0 becomes 4, wraps to 0 and is passed as 64; orientation 1 becomes
            ' 66.
            If objectindex(Index).objtype = TEXTOBJECT And obj(objno).deviceFontNumber > 5 And obj(objno).windowsFont = NULL Then
                If (obj(objno).fontEscapement < 2 And (orientation = 1 Or orientation = 3)) Or (obj(objno).fontEscapement > 1 And (orientation = 0 Or orientation = 2)) Then
                    orientation = orientation + 1
                    If orientation > 3 Then
                        orientation = orientation - 4
                    End If
                    orientation = orientation + 64
                End If
            End If

            Dim LinePitch As Short
            ' Device fonts always get a line pitch of 0. Only Windows fonts use linePitch, which
            ' also enters the fitting sums below.
            If obj(objno).windowsFont = 0 Then
                LinePitch = 0
            Else
                LinePitch = obj(objno).linePitch

            End If

            ' Pass 1 splits obj.s into lines at vbCr, skipping one vbLf that follows, and stops at
            ' the first vbNullChar. For "AB" + vbCr + vbLf + "CDE" + vbNullChar it measures "AB",
            ' moves j from 1 to 5 past the vbLf, then measures "CDE" and ends with lineCount 2. A
            ' string with neither vbCr nor vbNullChar ends at once, with lineCount 1 and nothing
            ' measured.
            If pass = 1 And fitMode = 1 Then
                j = 1
                lineCount = 1
                NewString = ""
                bloop = True
                maxwidth = 0
                width1 = 0
                Do While bloop
                    ochr = InStr(j, obj(objno).s, vbCr)
                    If ochr = 0 Then
                        ochr = InStr(j, obj(objno).s, vbNullChar)
                        If ochr > 0 Then bloop = False
                    End If
                    If ochr > 0 Then
                        If bloop Then lineCount = lineCount + 1
                        width1 = TextPlaceX(hDC, obj(objno).r, Mid(obj(objno).s, j, ochr - j) & vbNullChar, fontNumber, fitMode, obj(objno).rightCharPitch, textPos, obj(objno).fontEscapement, CByte(orientation), LinePitch)
                        ' A line that measures wider than every earlier one becomes NewString.
                        ' Ties keep the earlier line.
                        If width1 > maxwidth Then
                            NewString = Mid(obj(objno).s, j, ochr - j)
                            maxwidth = TextPlaceX(hDC, obj(objno).r, NewString & vbNullChar, fontNumber, fitMode, obj(objno).rightCharPitch, textPos, obj(objno).fontEscapement, CByte(orientation), LinePitch)
                        End If
                        If bloop Then
                            j = ochr + 1
                            If Mid(obj(objno).s, ochr + 1, 1) = vbLf Then j = j + 1
                        End If
                    Else
                        bloop = False
                    End If
                Loop
            End If

            ' With several lines, only the widest one is measured for fitting; otherwise the whole
            ' string is. lineCount and NewString are set only in pass 1 and reused in pass 2.
            If fitMode = 1 And lineCount > 1 Then
                outheight = TextPlaceX(hDC, obj(objno).r, NewString & vbNullChar, fontNumber, fitMode, obj(objno).rightCharPitch, textPos, obj(objno).fontEscapement, CByte(orientation), LinePitch)
            Else
                outheight = TextPlaceX(hDC, obj(objno).r, obj(objno).s, fontNumber, fitMode, obj(objno).rightCharPitch, textPos, obj(objno).fontEscapement, CByte(orientation), LinePitch)
            End If

            If obj(objno).hfont <> NULL Then
                outFont = SelectObject(hDC, outFont)
            End If
            ' Without fitting, the loop ends after this single TextPlaceX call, once the font has
            ' been restored.
            If fitMode <> 1 Then
                Exit Do
            End If

            ' Rescaling happens only when TextPlaceX returned more than 1. That result is then
            ' used as the measured extent along the text.
            If outheight > 1 Then
                Dim x As Integer
                Dim y As Integer
                x = Math.Abs(obj(objno).r.Right - obj(objno).r.Left)
                y = Math.Abs(obj(objno).r.Bottom - obj(objno).r.Top)
                If obj(objno).fontEscapement < 2 Then
                    Dim f1 As Double
                    Dim f2 As Double
                    ' The scale is the box width divided by the measured extent. For example, x
                    ' 2000, outheight 1000 and windowsFontHeight 200 give f1 2 and f2 400.
                    f1 = x / outheight
                    f2 = obj(objno).windowsFontHeight * f1
                    ' A single line taller than the box is capped at the box height: with y 300,
                    ' the height becomes 300.
                    If f2 > y And lineCount = 1 Then
                        obj(objno).windowsFontHeight = y
                    ElseIf ((f2 * lineCount + LinePitch * (lineCount - 1)) > y) And lineCount > 1 Then
                        f2 = (y - LinePitch * (lineCount - 1)) / lineCount
                        If f2 < 20 Then f2 = 40
                        obj(objno).windowsFontHeight = CInt(f2)
                    Else
                        ' Otherwise f2 is reduced by 10, since (f2 / 20 - 0.5) * 20 equals f2 -
                        ' 10, so 400 becomes 390. Again, anything under 20 becomes 40.
                        f2 = (f2 / 20 - 0.5) * 20
                        If f2 < 20 Then f2 = 40
                        obj(objno).windowsFontHeight = CInt(f2)
                    End If
                Else
                    ' With escapement 2 or more the text runs along y, so the same rules apply
                    ' with x and y swapped.
                    Dim f1 As Double
                    Dim f2 As Double
                    f1 = y / outheight
                    f2 = obj(objno).windowsFontHeight * f1
                    If f2 > x And lineCount = 1 Then
                        obj(objno).windowsFontHeight = x
                    ElseIf ((f2 * lineCount + LinePitch * (lineCount - 1)) > x) And lineCount > 1 Then
                        f2 = (x - LinePitch * (lineCount - 1)) / lineCount
                        If f2 < 20 Then f2 = 40
                        obj(objno).windowsFontHeight = CInt(f2)
                    Else
                        f2 = (f2 / 20 - 0.5) * 20
                        If f2 < 20 Then f2 = 40
                        obj(objno).windowsFontHeight = CInt(f2)
                    End If
                End If
                ' The old font handle is deleted before CreateUseFont(Index), so the next pass
                ' selects whatever obj(objno).hfont then holds. outheight only receives
                ' DeleteObject's result here and is measured again in the next pass.
                If obj(objno).hfont <> NULL Then
                    outheight = DeleteObject(obj(objno).hfont)
                End If
                CreateUseFont(Index)
            End If

            ' After pass 2, fitMode drops to 0, so pass 3 calls TextPlaceX with 0 on the whole
            ' string and leaves through the Exit Do above.
            If pass = 2 Then fitMode = 0
            pass = pass + 1
        Loop Until pass > 3
        crOldColor = SetTextColor(hDC, crOldColor)
    End Sub

    ''' <summary>
    ''' Paints the whole form onto hDC with the viewport origin at logOrgX and logOrgY pixels. bGrid
    ''' adds the grid; bFrame adds margin frames, object frames, messages and handles. Every DC
    ''' setting changed here is put back at the end.
    ''' </summary>
    Public Sub ObjectPaint(ByRef hDC As Integer, ByRef Dpi As Integer, ByRef bGrid As Boolean, ByRef bFrame As Boolean)
        Dim hBrushOld As Integer
        Dim result As Integer
        Dim i As Short
        Dim a As Short
        Dim HPenOld As Integer
        Dim orgPos As POINTAPI
        Dim winsize As SIZE
        Dim orgPoint As POINTAPI
        Dim orgSiz As SIZE
        Dim formLong As Single
        Dim paperWidth As Short
        Dim paperHeight As Short

        ' A printOrientation other than 0 swaps formheader's paper width and height for display.
        If formheader.printOrientation = 0 Then
            paperWidth = formheader.paperWidth
            paperHeight = formheader.paperHeight
        Else
            paperHeight = formheader.paperWidth
            paperWidth = formheader.paperHeight
        End If


        ' When no form is being edited, the DC is left untouched, not even cleared.
        If Not bFormEdit Then
            Exit Sub
        End If

        'LogicalUnits変更
        result = SetViewportOrgEx(hDC, CInt(logOrgX), CInt(logOrgY), orgPos)
        Dim oldMode As Integer
        ' In MM_ANISOTROPIC the window extent must be set before the
        ' viewport extent. The 14400-to-Dpi ratio makes one logical unit 1/14400 inch.
        oldMode = SetMapMode(hDC, MM_ANISOTROPIC)
        Dim oldBkMode As Integer
        ' The TRANSPARENT background mode applies to every painter called below, so text and hatch
        ' gaps do not fill their background.
        oldBkMode = SetBkMode(hDC, TRANSPARENT)
        result = SetWindowExtEx(hDC, 1440 * 10, 1440 * 10, winsize)
        result = SetViewportExtEx(hDC, Dpi, Dpi, orgSiz)

        'Set
        Dim displayFormWidth As Single
        ' The paper is a white rectangle from (0,0). MMToTwips converts the paper size into
        ' logical units; for example, 21000 becomes about 119055, close to 8.27 inches at 14400
        ' per inch.
        hBrushOld = SelectObject(hDC, hWhiteBrush)
        HPenOld = SelectObject(hDC, hBlackPen)
        displayFormWidth = MMToTwips(paperWidth)
        formLong = MMToTwips(paperHeight)
        result = Rectangle(hDC, 0, 0, CInt(displayFormWidth), CInt(formLong))
        hBrushOld = SelectObject(hDC, hBrushOld)
        HPenOld = SelectObject(hDC, HPenOld)

        Dim gridXtemp As Integer
        Dim gridYtemp As Integer
        Dim nGridPrintX As Short
        Dim nGridPrintY As Short
        Dim nPenWidth As Short

        '画面にグリッドを描画
        If bGrid Then
            ' A grid unit of 1 is replaced by 5; any other unit is used as given.
            If gridUnitX = 1 Then
                gridXtemp = 5
            Else
                gridXtemp = gridUnitX
            End If
            If gridUnitY = 1 Then
                gridYtemp = 5
            Else
                gridYtemp = gridUnitY
            End If

            ' One line is drawn per whole grid step, minus one when the paper is an exact
            ' multiple, so no line falls on the far edge. Paper 21000 with step 500 gives 41
            ' lines, from 500 to 20500; paper 21050 gives 42 lines, up to 21000.
            nGridPrintX = paperWidth \ gridXtemp

            If paperWidth Mod gridXtemp = 0 Then
                nGridPrintX = nGridPrintX - 1
            End If

            nGridPrintY = paperHeight \ gridYtemp
            If paperHeight Mod gridYtemp = 0 Then nGridPrintY = nGridPrintY - 1

            ' gridType 0 draws full lines with hGridLinePen. Any other value draws a dot at each
            ' crossing.
            If gridType = 0 Then
                HPenOld = SelectObject(hDC, hGridLinePen)

                For a = 1 To nGridPrintX

                    result = MoveToEx(hDC, CInt(MMToTwips(gridXtemp * a)), 0, orgPoint)
                    result = LineTo(hDC, CInt(MMToTwips(gridXtemp * a)), CInt(MMToTwips(paperHeight)))

                Next
                For i = 1 To nGridPrintY

                    result = MoveToEx(hDC, 0, CInt(MMToTwips(gridYtemp * i)), orgPoint)
                    result = LineTo(hDC, CInt(MMToTwips(paperWidth)), CInt(MMToTwips(gridYtemp * i)))

                Next

                HPenOld = SelectObject(hDC, HPenOld)
            Else
                HPenOld = SelectObject(hDC, hBlackPen)
                ' Each dot is a segment one pixel long in logical units: at Dpi 96, PixelToTwips
                ' gives 150.
                nPenWidth = CShort(PixelToTwips(1, Dpi))
                For a = 1 To nGridPrintX
                    For i = 1 To nGridPrintY
                        result = MoveToEx(hDC, CInt(MMToTwips(gridXtemp * a)), CInt(MMToTwips(gridYtemp * i)), orgPoint)
                        result = LineTo(hDC, CInt(MMToTwips(gridXtemp * a) + nPenWidth), CInt(MMToTwips(gridYtemp * i)))
                    Next
                Next
                HPenOld = SelectObject(hDC, HPenOld)

            End If

        End If

        'フォーム 紙 印刷領域を描画
        hBrushOld = SelectObject(hDC, hNullBrush)
        ' The paper border is drawn again with the null brush so that it sits above the grid
        ' lines.
        HPenOld = SelectObject(hDC, hBlackPen)
        result = Rectangle(hDC, 0, 0, CInt(displayFormWidth), CInt(formLong))
        hBrushOld = SelectObject(hDC, hBrushOld)
        HPenOld = SelectObject(hDC, HPenOld)

        If bFrame Then
            ' Margins are drawn only for labelLayout 0 in frame mode. Orientation 0 reads reserve
            ' 2, 0, 3 and 1 as the left, top, right and bottom margins; any other orientation
            ' reads reserve 1, 2, 0 and 3.
            If formheader.labelLayout = 0 Then
                hBrushOld = SelectObject(hDC, hNullBrush)
                HPenOld = SelectObject(hDC, hMarginePen)
                Dim leftMargin As Single
                Dim top As Single
                Dim rightMargin As Single
                Dim bottom As Single
                Dim Width As Single
                Dim height As Single
                If formheader.printOrientation = 0 Then
                    leftMargin = MMToTwips(formheader.reserve(2))
                    top = MMToTwips(formheader.reserve(0))
                    rightMargin = MMToTwips(formheader.reserve(3))
                    bottom = MMToTwips(formheader.reserve(1))
                    Width = MMToTwips(formheader.paperWidth)
                    height = MMToTwips(formheader.paperHeight)
                Else
                    leftMargin = MMToTwips(formheader.reserve(1))
                    top = MMToTwips(formheader.reserve(2))
                    rightMargin = MMToTwips(formheader.reserve(0))
                    bottom = MMToTwips(formheader.reserve(3))
                    Width = MMToTwips(formheader.paperHeight)
                    height = MMToTwips(formheader.paperWidth)
                End If
                ' The paper border is redrawn in hMarginePen, followed by the area inset by the
                ' four margins.
                result = Rectangle(hDC, 0, 0, CInt(displayFormWidth), CInt(formLong))
                result = Rectangle(hDC, CInt(leftMargin), CInt(top), CInt(Width - rightMargin), CInt(height - bottom))
            End If
        End If
        '画面に表示

        Dim nImage As Short = 0
        ' Two sweeps draw fieldType 0 objects first and fieldType 1 objects second, so fieldType 1
        ' ends on top. Objects with any other fieldType are not painted.
        For j As Short = 0 To 1
            For i = 0 To formheader.nObject - 1
                If objectindex(i).fieldType = j Then
                    Select Case objectindex(i).objtype
                        Case LINEOBJECT1, LINEOBJECT2, RECTOBJECT, CIRCLEOBJECT
                            GraphicsPaint(hDC, i)
                        Case IMAGEOBJECT
                            ImagePaint(hDC, i, nImage, bFrame)
                        Case BARCODEOBJECT
                            BarcodePaint(hDC, i, Dpi, bFrame)
                        Case TEXTOBJECT
                            TextPaint(hDC, i, bFrame)
                    End Select
                End If
            Next
        Next

        ' Handles are drawn after every object so that nothing covers them. Only objects with
        ' GrpNo above 0 get handles, and only in frame mode.
        For i = 0 To formheader.nObject - 1
            If bFrame Then
                If objectindex(i).GrpNo > 0 Then
                    Dim Operation As Integer
                    ' With R2_NOT and R2_COPYPEN, handles on lines invert what lies
                    ' under them, other handles are solid black. SetROP2 returns the previous
                    ' mode, which is kept in Operation and restored after the handles.
                    If objectindex(i).objtype = LINEOBJECT1 Or objectindex(i).objtype = LINEOBJECT2 Then
                        Operation = R2_NOT
                    Else
                        Operation = R2_COPYPEN
                    End If
                    hBrushOld = SelectObject(hDC, hBlackBrush)
                    HPenOld = SelectObject(hDC, hBlackPen)
                    Operation = SetROP2(hDC, Operation)

                    For a = 1 To 8
                        ' IsRectEmpty returns zero for a rectangle with area, so only the
                        ' non-empty mark(1) to mark(8) are filled with the black brush.
                        If IsRectEmpty(objectindex(i).mark(a)) = NULL Then
                            result = Rectangle(hDC, objectindex(i).mark(a).Left, objectindex(i).mark(a).Top, objectindex(i).mark(a).Right, objectindex(i).mark(a).Bottom)
                        End If
                    Next

                    hBrushOld = SelectObject(hDC, hBrushOld)
                    HPenOld = SelectObject(hDC, HPenOld)

                    result = SetROP2(hDC, Operation)
                End If
            End If
        Next

        'LogicalUnits設定を戻す
        result = SetViewportOrgEx(hDC, orgPos.X, orgPos.Y, orgPos)
        ' The viewport origin, map mode, background mode and both extents are restored from the
        ' values saved when they were changed, so the caller gets back the DC as it was.
        oldMode = SetMapMode(hDC, oldMode)
        oldBkMode = SetBkMode(hDC, oldBkMode)
        result = SetWindowExtEx(hDC, winsize.cx, winsize.cy, winsize)
        result = SetViewportExtEx(hDC, orgSiz.cx, orgSiz.cy, orgSiz)

    End Sub

    ''' <summary>
    ''' Creates the module's shared GDI objects and colour table and resets the editing state. It
    ''' must run before ObjectPaint, and EndFormApp releases what it creates.
    ''' </summary>
    Public Sub InitFormApp()

        'AP初期化
        Dim pat As PATTERN
        pat = New PATTERN()
        pat.Initialize()

        ' A trailing backslash is removed from the application directory, so formDirectory does
        ' not end with one.
        formDirectory = My.Application.Info.DirectoryPath
        If Right(formDirectory, 1) = "\" Then
            formDirectory = Left(formDirectory, Len(formDirectory) - 1)
        End If
        logOrgX = 0
        logOrgY = 0
        CurrentFormFile = ""
        bFormEdit = False
        nImage = NULL
        bRightButtonClick = False

        ' hMsgFont, 200 logical units high in the SHIFTJIS character set, is the font BarcodePaint
        ' and ImagePaint use for their frame messages.
        hMsgFont = CreateFont(200, 0, 0, 0, FW_NORMAL, False, False, False, SHIFTJIS_CHARSET, OUT_STROKE_PRECIS, CLIP_STROKE_PRECIS, DRAFT_QUALITY, 18, "ＭＳ Ｐ明朝")
        hBlackPen = GetStockObject(BLACK_PEN)
        hBlackDotPen = CreatePen(PS_DOT, NULL, NULL)
        hGrayPen = CreatePen(PS_SOLID, 0, &H808080)
        hDotPen = CreatePen(PS_DOT, NULL, &HFF0000)

        ' The frame pens are indexed by fieldType 0 and 1. ObjectPaint paints only those two
        ' fieldTypes, so BarcodePaint and TextPaint always index within range.
        hBarcodeFramePen(0) = CreatePen(PS_SOLID, 0, &HFF00FF)
        hBarcodeFramePen(1) = CreatePen(PS_SOLID, 0, &HFF)
        hTextFramePen(0) = CreatePen(PS_SOLID, 0, &HFF00)
        hTextFramePen(1) = CreatePen(PS_SOLID, 0, &HFF0000)

        hMarginePen = CreatePen(PS_SOLID, 0, &H800000)
        hNullBrush = GetStockObject(NULL_BRUSH)
        hBlackBrush = GetStockObject(BLACK_BRUSH)
        hWhiteBrush = GetStockObject(WHITE_BRUSH)

        ' pat.p is refilled for each of five 8x8 one-bit bitmaps. pattenBitmap(0) to
        ' pattenBitmap(4) become brushStyle 2 to 6 in BrushStyleSet.
        pat.p(0) = &HAA
        pat.p(1) = &HAA
        pat.p(2) = &HAA
        pat.p(3) = &HAA
        pat.p(4) = &HAA
        pat.p(5) = &HAA
        pat.p(6) = &HAA
        pat.p(7) = &H0
        pattenBitmap(0) = CreateBitmap(8, 8, 1, 1, pat)

        pat.p(0) = &H55 : pat.p(1) = &HAA : pat.p(2) = &H55 : pat.p(3) = &HAA
        pat.p(4) = &H55 : pat.p(5) = &HAA : pat.p(6) = &H55 : pat.p(7) = &HAA
        pattenBitmap(1) = CreateBitmap(8, 8, 1, 1, pat)

        pat.p(0) = &H33 : pat.p(1) = &H33 : pat.p(2) = &HCC : pat.p(3) = &HCC
        pat.p(4) = &H33 : pat.p(5) = &H33 : pat.p(6) = &HCC : pat.p(7) = &HCC
        pattenBitmap(2) = CreateBitmap(8, 8, 1, 1, pat)

        pat.p(0) = &HF : pat.p(1) = &HF : pat.p(2) = &HF : pat.p(3) = &HF
        pat.p(4) = &HF0 : pat.p(5) = &HF0 : pat.p(6) = &HF0 : pat.p(7) = &HF0
        pattenBitmap(3) = CreateBitmap(8, 8, 1, 1, pat)

        pat.p(0) = &H55 : pat.p(1) = &HFF : pat.p(2) = &H55 : pat.p(3) = &HFF
        pat.p(4) = &H55 : pat.p(5) = &HFF : pat.p(6) = &H55 : pat.p(7) = &HFF
        pattenBitmap(4) = CreateBitmap(8, 8, 1, 1, pat)

        ' colorTable receives 128 entries, indices 0 to 127. TextPaint indexes it with
        ' deviceFontColor and deviceFontBackColor.
        colorTable(0) = RGB(&H0, &H0, &H0)
        colorTable(1) = RGB(&HFF, &HE6, &H0)
        colorTable(2) = RGB(&HFF, &H0, &H55)
        colorTable(3) = RGB(&H0, &H64, &HFF)
        colorTable(4) = RGB(&HFF, &HA, &H0)
        colorTable(5) = RGB(&H28, &HF, &H6E)
        colorTable(6) = RGB(&HA, &H6E, &H28)
        colorTable(7) = RGB(&HFF, &HFF, &HFF)
        colorTable(8) = RGB(&H0, &HA0, &HFF)
        colorTable(9) = RGB(&HF5, &H28, &HAA)
        colorTable(10) = RGB(&H28, &HA, &H78)
        colorTable(11) = RGB(&HA, &H5, &H6E)
        colorTable(12) = RGB(&H32, &H5, &H50)
        colorTable(13) = RGB(&HFA, &HEB, &H14)
        colorTable(14) = RGB(&H23, &H87, &H19)
        colorTable(15) = RGB(&HA, &H73, &H32)
        colorTable(16) = RGB(&H23, &H1E, &H23)
        colorTable(17) = RGB(&H1E, &H2D, &H2D)
        colorTable(18) = RGB(&HFF, &HA, &HA)
        colorTable(19) = RGB(&H1E, &H14, &H28)
        colorTable(20) = RGB(&H14, &H19, &H14)
        colorTable(21) = RGB(&HFF, &H37, &H0)
        colorTable(22) = RGB(&H19, &H2D, &H19)
        colorTable(23) = RGB(&H1E, &H14, &H23)
        colorTable(24) = RGB(&HFF, &HFF, &H14)
        colorTable(25) = RGB(&HFF, &H23, &HAA)
        colorTable(26) = RGB(&H0, &H8C, &HFF)
        colorTable(27) = RGB(&H82, &HC8, &H2D)
        colorTable(28) = RGB(&HF5, &H82, &H14)
        colorTable(29) = RGB(&H91, &HA, &H91)
        colorTable(30) = RGB(&HEB, &H3C, &H5)
        colorTable(31) = RGB(&HF, &H8C, &H14)
        colorTable(32) = RGB(&HD7, &H7D, &HD2)
        colorTable(33) = RGB(&HD2, &H6E, &HC8)
        colorTable(34) = RGB(&HD7, &H3C, &HB4)
        colorTable(35) = RGB(&HC3, &H19, &H9B)
        colorTable(36) = RGB(&H9B, &H32, &H9B)
        colorTable(37) = RGB(&HAF, &H19, &H91)
        colorTable(38) = RGB(&HA0, &H19, &H87)
        colorTable(39) = RGB(&H73, &H5, &H73)
        colorTable(40) = RGB(&H5A, &HF, &H82)
        colorTable(41) = RGB(&HFA, &H9B, &H87)
        colorTable(42) = RGB(&HFF, &H82, &H82)
        colorTable(43) = RGB(&HFA, &H5F, &H8C)
        colorTable(44) = RGB(&HFA, &H2D, &H69)
        colorTable(45) = RGB(&HF5, &H6E, &H6E)
        colorTable(46) = RGB(&HF0, &H32, &H32)
        colorTable(47) = RGB(&HFF, &H14, &H4B)
        colorTable(48) = RGB(&HE6, &H19, &H32)
        colorTable(49) = RGB(&HEB, &H23, &H23)
        colorTable(50) = RGB(&H7D, &H96, &HC8)
        colorTable(51) = RGB(&H64, &H8C, &HDC)
        colorTable(52) = RGB(&H50, &H87, &HF5)
        colorTable(53) = RGB(&H1E, &H69, &HFF)
        colorTable(54) = RGB(&H64, &H3C, &HC8)
        colorTable(55) = RGB(&H32, &H32, &HC3)
        colorTable(56) = RGB(&H32, &H32, &HB9)
        colorTable(57) = RGB(&H19, &H5, &HA0)
        colorTable(58) = RGB(&H32, &H5, &HA0)
        colorTable(59) = RGB(&H8C, &HD7, &HB4)
        colorTable(60) = RGB(&H6E, &HE1, &HB9)
        colorTable(61) = RGB(&H37, &HB9, &HB9)
        colorTable(62) = RGB(&HA, &H9B, &H91)
        colorTable(63) = RGB(&H23, &HB9, &H7D)
        colorTable(64) = RGB(&H28, &HAA, &H78)
        colorTable(65) = RGB(&H5, &H78, &H50)
        colorTable(66) = RGB(&H1E, &H8C, &H5A)
        colorTable(67) = RGB(&H19, &H7D, &H50)
        colorTable(68) = RGB(&HC3, &HD7, &H96)
        colorTable(69) = RGB(&HAF, &HE1, &H73)
        colorTable(70) = RGB(&HC3, &HD7, &H55)
        colorTable(71) = RGB(&HBE, &HCD, &H41)
        colorTable(72) = RGB(&H96, &HD7, &H41)
        colorTable(73) = RGB(&H8C, &HCD, &H3C)
        colorTable(74) = RGB(&H8C, &HD2, &H32)
        colorTable(75) = RGB(&H78, &HBE, &H28)
        colorTable(76) = RGB(&H32, &HA5, &H2D)
        colorTable(77) = RGB(&HFA, &HBE, &H7D)
        colorTable(78) = RGB(&HFF, &HC3, &H46)
        colorTable(79) = RGB(&HFF, &HBE, &H2D)
        colorTable(80) = RGB(&HFA, &HAF, &H19)
        colorTable(81) = RGB(&HFF, &H96, &H37)
        colorTable(82) = RGB(&HFF, &H9B, &H37)
        colorTable(83) = RGB(&HFF, &HA8, &H37)
        colorTable(84) = RGB(&HFA, &H82, &H23)
        colorTable(85) = RGB(&HFA, &H5F, &H23)
        colorTable(86) = RGB(&HC8, &HAA, &HC8)
        colorTable(87) = RGB(&HAF, &H6E, &HAF)
        colorTable(88) = RGB(&H94, &H32, &H94)
        colorTable(89) = RGB(&H1E, &H5, &H6E)
        colorTable(90) = RGB(&HC3, &HE6, &HD2)
        colorTable(91) = RGB(&H9B, &HE6, &HB9)
        colorTable(92) = RGB(&H69, &HE6, &H9B)
        colorTable(93) = RGB(&HA, &H87, &H3C)
        colorTable(94) = RGB(&HFF, &HC8, &HAF)
        colorTable(95) = RGB(&HFF, &HA5, &H7D)
        colorTable(96) = RGB(&HFF, &H73, &H37)
        colorTable(97) = RGB(&HF5, &H28, &H0)
        colorTable(98) = RGB(&HB9, &H1E, &H69)
        colorTable(99) = RGB(&HA0, &H19, &H5A)
        colorTable(100) = RGB(&H73, &H32, &H55)
        colorTable(101) = RGB(&H23, &H73, &H96)
        colorTable(102) = RGB(&H14, &H4B, &H64)
        colorTable(103) = RGB(&HF, &H3C, &H55)
        colorTable(104) = RGB(&HC8, &HB4, &H41)
        colorTable(105) = RGB(&HAA, &H78, &H28)
        colorTable(106) = RGB(&H5F, &H50, &H2D)
        colorTable(107) = RGB(&HCD, &HFA, &HFF)
        colorTable(108) = RGB(&HA5, &HE1, &HE1)
        colorTable(109) = RGB(&H32, &HB4, &HFF)
        colorTable(110) = RGB(&H0, &H87, &HF5)
        colorTable(111) = RGB(&H0, &H78, &HF5)
        colorTable(112) = RGB(&HFF, &HB9, &HD2)
        colorTable(113) = RGB(&HFF, &H9B, &HBE)
        colorTable(114) = RGB(&HFF, &H5A, &H96)
        colorTable(115) = RGB(&HFF, &H23, &H73)
        colorTable(116) = RGB(&HF0, &H5, &H78)
        colorTable(117) = RGB(&HFA, &HF5, &HAA)
        colorTable(118) = RGB(&HFA, &HFF, &H87)
        colorTable(119) = RGB(&HFF, &HFF, &H50)
        colorTable(120) = RGB(&HFF, &HFF, &H37)
        colorTable(121) = RGB(&HFF, &HFF, &H5)
        colorTable(122) = RGB(&HE6, &HE6, &HE6)
        colorTable(123) = RGB(&HA0, &H9B, &H9B)
        colorTable(124) = RGB(&H50, &H50, &H50)
        colorTable(125) = RGB(&H10, &H10, &H10)
        colorTable(126) = RGB(&H12, &HF, &HF)
        colorTable(127) = RGB(&H16, &H19, &H16)

    End Sub

    ''' <summary>
    ''' The brush of an object's brushStyle, as GraphicsAdd makes it: 0 none, 1 solid, 2-6 the
    ''' pattern bitmaps 0-4, 7-12 the hatches HS_HORIZONTAL (0) to HS_DIAGCROSS (5).
    ''' </summary>
    Public Sub BrushStyleSet(ByRef lb As LOGBRUSH, ByVal brushStyle As Byte)
        Select Case brushStyle
            Case 0
                lb.lbStyle = BS_NULL
            Case 1
                lb.lbStyle = BS_SOLID
            Case 2, 3, 4, 5, 6
                lb.lbStyle = BS_PATTERN
                lb.lbHatch = pattenBitmap(brushStyle - 2)
            ' Every value from 7 up lands here with no upper bound, so 13 would give lbHatch 6.
            ' lbColor is left as the caller set it in every case.
            Case Else
                lb.lbStyle = BS_HATCHED
                lb.lbHatch = brushStyle - 7
        End Select
    End Sub

    ''' <summary>
    ''' Deletes the GDI objects that InitFormApp created, plus hGridLinePen. The stock pen and
    ''' brushes are left alone, since stock objects need no deletion. None of these objects may
    ''' still be selected into a DC when this runs.
    ''' </summary>
    Public Sub EndFormApp()

        Dim result As Integer


        'AP修了
        result = DeleteObject(hMsgFont)
        result = DeleteObject(hBlackDotPen)
        result = DeleteObject(hGrayPen)
        result = DeleteObject(hDotPen)
        result = DeleteObject(hBarcodeFramePen(0))
        result = DeleteObject(hBarcodeFramePen(1))
        result = DeleteObject(hTextFramePen(0))
        result = DeleteObject(hTextFramePen(1))
        result = DeleteObject(hMarginePen)
        result = DeleteObject(hGridLinePen)
        result = DeleteObject(pattenBitmap(0))
        result = DeleteObject(pattenBitmap(1))
        result = DeleteObject(pattenBitmap(2))
        result = DeleteObject(pattenBitmap(3))
        result = DeleteObject(pattenBitmap(4))
    End Sub

    ''' <summary>
    ''' Multiplies by 1440/254: 254 gives 1440, and 2540 gives 14400, which is one inch under
    ''' ObjectPaint's mapping. MMToPixel turns the same input into Dpi pixels.
    ''' </summary>
    Public Function MMToTwips(ByVal mm As Integer) As Single
        MMToTwips = CSng((1440 * mm) / 254)
    End Function

    ''' <summary>
    ''' Computes 254 * twips / 14400, so 14400 gives 254.
    ''' </summary>
    Public Function TwipsToMM(ByVal twips As Integer) As Single
        TwipsToMM = CSng((254 * twips) / 14400)
    End Function

    ''' <summary>
    ''' Integer division truncates: TwipsToPixel(14400, 96) is 96, TwipsToPixel(8, 96) is 0, and
    ''' TwipsToPixel(8, 2000) is 1.
    ''' </summary>
    Public Function TwipsToPixel(ByVal twips As Integer, ByVal Dpi As Integer) As Integer
        TwipsToPixel = (twips * Dpi) \ 14400
    End Function

    ''' <summary>
    ''' Computes mm * Dpi / 2540 in floating point: 21000 at Dpi 51 gives about 421.65.
    ''' </summary>
    Public Function MMToPixel(ByVal mm As Integer, ByVal Dpi As Integer) As Single
        MMToPixel = CSng((mm * Dpi) / 2540)
    End Function

    ''' <summary>
    ''' pixel * 14400 is formed before the division by Dpi: 1 pixel at 96 gives 150. A Dpi of 0
    ''' yields infinity from the Single division instead of raising an error.
    ''' </summary>
    Public Function PixelToTwips(ByVal pixel As Integer, ByVal Dpi As Integer) As Single
        Dim temp As Single
        temp = pixel * 14400
        temp = temp / Dpi
        PixelToTwips = temp
    End Function

    ''' <summary>
    ''' Converts obj(number)'s barcode settings into a BARCODEINFO for BarcodePrintCA. barcodeType
    ''' chooses barType, with -1 for unsupported types and unaccepted data lengths; the sizes,
    ''' ratios and flags are filled in next. Types 10, 11 and 12 finally overwrite several fields
    ''' with their own meanings.
    ''' </summary>
    Public Function BarcodeInfoSet(ByRef number As Short) As BARCODEINFO

        Dim bi As BARCODEINFO

        Dim lc As Integer
        Dim narrowWidth As Integer

        Dim data As String
        data = obj(number).s
        ' bBbarPrint starts at 0 and only some types set it.
        bi.bBbarPrint = NULL ' / barcodeの印字オフ
        Select Case obj(number).barcodeType
            Case 0
                bi.barType = 2
                bi.bBbarPrint = 2
            Case 1
                bi.barType = 3
            Case 2
                ' lstrlen counts up to the first null, so only the text before a terminator sets
                ' the length. Lengths 12 or 13 give barType 0, 7 or 8 give 1, and anything else
                ' gives -1.
                lc = lstrlen(data)
                If lc = 12 Or lc = 13 Then
                    bi.barType = 0
                ElseIf lc = 7 Or lc = 8 Then
                    bi.barType = 1
                Else
                    bi.barType = -1
                End If
                If obj(number).charPrint = 1 Then
                    bi.bBbarPrint = 1
                Else
                    bi.bBbarPrint = 1
                End If
            Case 3
                bi.barType = 7
                bi.bBbarPrint = 1
            Case 4
                bi.barType = -1
            Case 5
                bi.barType = 10
                'スタートコードの印字オフセット
                bi.bBbarPrint = obj(number).startCodeSet
            Case 6
                bi.barType = 8
            Case 7
                bi.barType = -1
            Case 8
                'FIM専用
                bi.barType = 9
            Case 9
                ' Lengths 6, 7, 11 and 12 are accepted as barType 11; any other length gives -1.
                lc = lstrlen(data)
                If lc = 11 Or lc = 12 Then
                    bi.barType = 11
                ElseIf lc = 6 Or lc = 7 Then
                    bi.barType = 11
                Else
                    bi.barType = -1
                End If
                bi.bBbarPrint = 1
            Case 10
                bi.barType = 12
            Case 11
                bi.barType = 13
            Case 12
                bi.barType = 14
            Case Else
                ' 現在サポートされていないバーコード
                bi.barType = -1
        End Select
        ' 現在サポートされていないコード
        If bi.barType = -1 Then
            ' An unsupported result returns at once, with only barType and bBbarPrint set.
            BarcodeInfoSet = bi
            Exit Function
        End If
        'サポートされているバーコードの場合、印字に先立って必要な情報をセット
        'ナローバースイズのセット
        If bi.barType = 9 Then
            ' barType 9 uses half of barcodeHeight as both the narrow width and the magnification,
            ' so 300 gives 150.
            narrowWidth = CInt(obj(number).barcodeHeight / 2)
            bi.NarrowbarWidth = CShort(narrowWidth)
            bi.magnification = CShort(narrowWidth)
        ElseIf bi.barType = 0 Or bi.barType = 1 Then
            ' Computes narrowBarSize * 100000 / 14400 * 254 and then divides by 33. narrowBarSize
            ' 144 gives 254000 and a magnification of 7697 after rounding. NarrowbarWidth is not
            ' set on this path.
            narrowWidth = CInt(obj(number).narrowBarSize * 100000 / 14400 * 254)
            bi.magnification = CShort(narrowWidth / 33)
        ElseIf bi.barType = 11 Then
            narrowWidth = CInt(obj(number).narrowBarSize * 100000 / 14400 * 254)
            bi.magnification = CShort(narrowWidth / 33)
        Else
            ' Other types take NarrowbarWidth from TwipsToMM of narrowBarSize * 1000, so 144 gives
            ' 2540.
            bi.NarrowbarWidth = CShort(TwipsToMM(obj(number).narrowBarSize * 1000))
        End If

        'ワイドバー比のセット
        Select Case obj(number).narrowPerWide
            ' narrowPerWide 0 to 4 map to ratios 20, 23, 25, 28 and 30. Any other value leaves
            ' WidePerNarrow untouched here.
            Case 0
                bi.WidePerNarrow = 20
            Case 1
                bi.WidePerNarrow = 23
            Case 2
                bi.WidePerNarrow = 25
            Case 3
                bi.WidePerNarrow = 28
            Case 4
                bi.WidePerNarrow = 30
        End Select
        're3:CODE39,ITFの隙間幅(通常ナロー比)
        bi.GapPerNarrow = 10
        'Quietゾーン幅コードはゼロ
        bi.QuietZone = 0
        '印字方向Ｄのセット
        bi.bPrnDir = obj(number).barcodeDirection
        'チェックデジットのフラグセット
        bi.bCheck = obj(number).checkDigit
        '文字印字フラグセット
        bi.bCharPrint = obj(number).charPrint
        '開始文字セット
        bi.StartChar = 0
        '終了文字セット
        bi.StopChar = 0
        'バーのＷならセット
        bi.BarWidthAdj = 0
        '文字位置セット
        bi.CharPos = 1
        'チェックデジットフラグ
        bi.bCheckPrint = obj(number).checkPrint
        ' Type 10 reuses fields: magnification comes from checkPrint, GapPerNarrow from charPrint,
        ' bCharPrint from checkDigit, and the start and stop characters from the character
        ' pitches. A barcodeHeight other than -1 becomes errorPercentage with WidePerNarrow 255;
        ' -1 passes narrowPerWide through unmapped.
        If obj(number).barcodeType = 10 Then
            bi.magnification = obj(number).checkPrint
            If obj(number).barcodeHeight <> -1 Then
                bi.errorPercentage = CShort(obj(number).barcodeHeight)
                bi.WidePerNarrow = 255
            Else
                bi.WidePerNarrow = obj(number).narrowPerWide
            End If
            bi.GapPerNarrow = obj(number).charPrint
            bi.bCheck = 0
            bi.bCharPrint = obj(number).checkDigit
            bi.bCheckPrint = 0
            bi.StartChar = CShort(obj(number).leftCharPitch)
            bi.StopChar = CShort(obj(number).rightCharPitch)
        ElseIf obj(number).barcodeType = 11 Then
            ' Types 11 and 12 pass narrowPerWide through unmapped, replacing the ratio chosen
            ' above. Type 11 also sets GapPerNarrow to -1 and clears bCheckPrint.
            bi.bCheck = obj(number).checkDigit
            bi.bCheckPrint = 0
            bi.GapPerNarrow = -1
            bi.WidePerNarrow = obj(number).narrowPerWide
        ElseIf obj(number).barcodeType = 12 Then
            bi.WidePerNarrow = obj(number).narrowPerWide
        End If
        BarcodeInfoSet = bi
    End Function

    ''' <summary>
    ''' Fits the whole form in the picture box. It takes the largest Dpi at which the form fits on
    ''' both axes, centres the form along the other axis, and empties and disables both scroll bars.
    ''' </summary>
    Public Sub allDisp2(ByRef pic As System.Windows.Forms.PictureBox, ByRef vscr As System.Windows.Forms.VScrollBar, ByRef hscr As System.Windows.Forms.HScrollBar)
        Dim result As Integer

        Dim heightDpi As Single
        Dim widthDpi As Single
        Dim winRec As RECT
        Dim bHeigh As Boolean
        Dim logOrg As Integer
        Dim formHeigh As Short
        Dim formWidth As Short

        If formheader.printOrientation = 0 Then
            formWidth = formheader.paperWidth
            formHeigh = formheader.paperHeight
        Else
            formHeigh = formheader.paperWidth
            formWidth = formheader.paperHeight
        End If


        result = GetClientRect(pic.Handle.ToInt32, winRec)
        ' The Dpi per axis is client pixels * 2540 / (form size + 2.8222222222222224). For a
        ' client of 800 x 600 and a form of 21000 x 29700, this gives about 96.75 and 51.31.
        widthDpi = CSng(((winRec.Right - winRec.Left) * 2540) / (formWidth + 2.8222222222222224))
        heightDpi = CSng(((winRec.Bottom - winRec.Top) * 2540) / (formHeigh + 2.8222222222222224))
        bHeigh = False
        ' The smaller Dpi is used so the form fits both ways, and bHeigh records that the height
        ' was the limit. In the example, DpiX and DpiY both become 51.
        If widthDpi > heightDpi Then
            widthDpi = heightDpi
            bHeigh = True
        End If
        DpiX = CInt(widthDpi)
        DpiY = CInt(widthDpi)
        ' The limiting axis starts 8 units in, which is 0 pixels at Dpi 51; the other axis is
        ' centred. In the example, (800 - 421.65) / 2 gives logOrgX 189.
        If bHeigh Then
            logOrgY = TwipsToPixel(8, DpiX)
            logOrg = CInt(((winRec.Right - winRec.Left) - MMToPixel(formWidth, DpiX)) / 2)
            logOrgX = logOrg
        Else
            logOrg = CInt(((winRec.Bottom - winRec.Top) - MMToPixel(formHeigh, DpiX)) / 2)
            logOrgY = logOrg
            logOrgX = TwipsToPixel(8, DpiX)
        End If

        ' Both bars are reduced to the range 0 to 0 and disabled, because the whole form is
        ' visible.
        hscr.Maximum = 0
        hscr.Minimum = 0
        hscr.Value = 0
        vscr.Maximum = 0
        vscr.Minimum = 0
        vscr.Value = 0

        hscr.Enabled = False
        vscr.Enabled = False
    End Sub

    ''' <summary>
    ''' Switches from expanded view back to fit mode. Returns True when the mode changed, and False
    ''' when fit mode was already active.
    ''' </summary>
    Public Function AllDisp(ByRef pic As System.Windows.Forms.PictureBox, ByRef vscr As System.Windows.Forms.VScrollBar, ByRef hscr As System.Windows.Forms.HScrollBar) As Boolean

        ' bScrollClick is False while the scroll bars are reset and True afterwards on both paths,
        ' so code that tests it sees False during these changes.
        bScrollClick = False
        If dispmode = EXPAND_DISP Then
            dispmode = 0
            allDisp2(pic, vscr, hscr)
            AllDisp = True
        Else
            AllDisp = False
        End If
        bScrollClick = True
    End Function

    ''' <summary>
    ''' Doubles the current Dpi and places the view so that the form point orgx, orgy sits at the
    ''' window centre. It clamps so that no more than 8 units of margin show past either form edge,
    ''' and sets up a scroll bar for each axis on which the form is larger than the window.
    ''' </summary>
    Public Sub ExpandDisp2(ByRef pic As System.Windows.Forms.PictureBox, ByRef vscr As System.Windows.Forms.VScrollBar, ByRef hscr As System.Windows.Forms.HScrollBar)

        Dim winRec As RECT
        Dim orgPoint As Point
        Dim result As Integer

        Dim formWide As Integer
        Dim formLong As Integer
        Dim winClietW As Single
        Dim winClietH As Single
        Dim winScrPx As Single
        Dim winScrPy As Single


        Dim formHeigh As Integer
        Dim formWidth As Integer
        If formheader.printOrientation = 0 Then
            formWidth = formheader.paperWidth
            formHeigh = formheader.paperHeight
        Else
            formHeigh = formheader.paperWidth
            formWidth = formheader.paperHeight
        End If



        result = GetClientRect(pic.Handle.ToInt32, winRec)
        orgPoint = New Point(CInt(orgx), CInt(orgy))

        ' The converted sizes are kept as Integers, as they pass 32767 for sizes above 5779.
        formWidth = CInt(MMToTwips(formWidth))
        formHeigh = CInt(MMToTwips(formHeigh))
        ' Dpi doubles from its current value, so this must follow a fit-mode layout; ExpandDisp
        ' allows it only when dispmode is 0. Every assignment in this module keeps DpiX and DpiY
        ' equal, which is why DpiX also converts the window height.
        DpiX = DpiX * 2
        DpiY = DpiY * 2

        ' The client size is converted to logical units at the new Dpi: winRec.Right 800 at Dpi
        ' 102 gives about 112941.
        winScrPx = PixelToTwips(winRec.Right, DpiX)
        winScrPy = PixelToTwips(winRec.Bottom, DpiX)

        ' Adding 16 gives 8 units of margin on each side of the form.
        formWide = formWidth + 16
        formLong = formHeigh + 16

        winClietW = orgPoint.X / formWidth * 100
        winClietH = orgPoint.Y / formHeigh * 100

        If formWide > winScrPx Then

            ' Puts orgx at the window centre: half the window width minus orgx, less the 8-unit
            ' margin, converted to pixels.
            logOrgX = TwipsToPixel(CInt(winScrPx / 2 - orgPoint.X - 8), DpiX)
            With hscr
                ' Maximum is the part of the form width that does not fit in the window.
                ' LargeChange and SmallChange are a fifth and a tenth of it.
                .Maximum = CInt(formWide - winScrPx)
                .Minimum = 0
                .Enabled = True
                .LargeChange = CInt(hscr.Maximum / 5)
                .SmallChange = CInt(hscr.Maximum / 10)
            End With

            ' An origin more than 8 units to the right would show a gap left of the form, so the
            ' view snaps to the left edge and the bar to 0. Maximum grows by LargeChange because a
            ' WinForms scroll bar reaches only Maximum - LargeChange + 1 through user input.
            If PixelToTwips(CInt(logOrgX), DpiX) > 8 Then
                logOrgX = TwipsToPixel(8, DpiX)
                hscr.Maximum = hscr.Maximum + hscr.LargeChange
                hscr.Value = hscr.Minimum

            ElseIf winScrPx - PixelToTwips(CInt(logOrgX), DpiX) - formWide > 8 Then
                ' If the form's right edge would end more than 8 units inside the window, the view
                ' snaps so that the edge sits 8 units in, and the thumb moves to the end of its
                ' reachable range.
                hscr.Maximum = hscr.Maximum + hscr.LargeChange
                logOrgX = TwipsToPixel(CInt(winScrPx - formWide + 8), DpiX)
                hscr.Value = 1 + hscr.Maximum - hscr.LargeChange
            Else
                ' Otherwise, the bar value is the origin's distance in logical units, taken as an
                ' absolute value.
                hscr.Value = CInt(Math.Abs(PixelToTwips(CInt(logOrgX), DpiX)))
                hscr.Maximum = hscr.Maximum + hscr.LargeChange
            End If
        Else
            ' A form narrower than the window is centred, and the horizontal bar is not changed
            ' here.
            logOrgX = TwipsToPixel(CInt((winScrPx - formWidth) / 2), DpiX)
        End If

        ' The vertical axis repeats the same steps with orgy, vscr and DpiY.
        If formLong > winScrPy Then
            logOrgY = TwipsToPixel(CInt(winScrPy / 2 - orgPoint.Y - 8), DpiY)
            With vscr
                .Maximum = CInt(formLong - winScrPy)
                .Minimum = 0
                .Enabled = True
                .LargeChange = CInt(vscr.Maximum / 5)
                .SmallChange = CInt(vscr.Maximum / 10)
            End With

            If PixelToTwips(CInt(logOrgY), DpiY) > 8 Then
                logOrgY = TwipsToPixel(8, DpiY)
                vscr.Maximum = vscr.Maximum + vscr.LargeChange
                vscr.Value = vscr.Minimum

            ElseIf winScrPy - PixelToTwips(CInt(logOrgY), DpiY) - formLong > 8 Then
                vscr.Maximum = vscr.Maximum + vscr.LargeChange
                logOrgY = TwipsToPixel(CInt(winScrPy - formLong + 8), DpiY)
                vscr.Value = 1 + vscr.Maximum - vscr.LargeChange
            Else
                vscr.Value = CInt(Math.Abs(PixelToTwips(CInt(logOrgY), DpiY)))
                vscr.Maximum = vscr.Maximum + vscr.LargeChange
            End If
        Else
            logOrgY = TwipsToPixel(CInt((winScrPy - formHeigh) / 2), DpiY)
        End If

        ' The bar positions after layout are saved in giPreXscrPos and giPreYscrPos.
        giPreXscrPos = hscr.Value
        giPreYscrPos = vscr.Value


    End Sub

    ''' <summary>
    ''' Switches from fit mode to expanded view. It returns False and changes nothing when the view
    ''' is already expanded, so ExpandDisp2 cannot double the Dpi twice in a row.
    ''' </summary>
    Public Function ExpandDisp(ByRef pic As System.Windows.Forms.PictureBox, ByRef vscr As System.Windows.Forms.VScrollBar, ByRef hscr As System.Windows.Forms.HScrollBar) As Boolean

        bScrollClick = False
        If dispmode = 0 Then
            dispmode = EXPAND_DISP

            ExpandDisp2(pic, vscr, hscr)
            ExpandDisp = True
        Else
            ExpandDisp = False
        End If
        bScrollClick = True
    End Function

    ''' <summary>
    ''' Recomputes the layout after the picture box is resized, keeping the current dispmode. Fit
    ''' mode repeats allDisp2's calculation. Expanded mode keeps DpiX and DpiY and resets both bars
    ''' to 0, showing the form's top-left corner.
    ''' </summary>
    Public Sub ViewResize(ByRef pic As System.Windows.Forms.PictureBox, ByRef vscr As System.Windows.Forms.VScrollBar, ByRef hscr As System.Windows.Forms.HScrollBar)
        Dim posx As Integer
        Dim bHeigh As Boolean
        Dim result As Integer

        Dim winRec As RECT
        Dim formHeigh As Short
        Dim formWidth As Short
        Dim formWide As Single
        Dim formLong As Single
        Dim winSrcWide As Single
        Dim winSrcLong As Single
        Dim winx As Single
        Dim winy As Single


        If (formheader.printOrientation = 0) Then
            formWidth = formheader.paperWidth
            formHeigh = formheader.paperHeight
        Else
            formHeigh = formheader.paperWidth
            formWidth = formheader.paperHeight
        End If

        bScrollClick = False

        result = GetClientRect(pic.Handle.ToInt32, winRec)
        ' This is the same fit calculation as allDisp2, with posx in the place of logOrg.
        If dispmode = 0 Then
            winx = CSng(((winRec.Right - winRec.Left) * 2540) / (formWidth + 2.8222222222222224))
            winy = CSng(((winRec.Bottom - winRec.Top) * 2540) / (formHeigh + 2.8222222222222224))
            bHeigh = False
            If winx > winy Then
                winx = winy
                bHeigh = True
            End If
            DpiX = CInt(winx)
            DpiY = CInt(winx)
            If bHeigh Then
                logOrgY = TwipsToPixel(8, DpiX)
                posx = CInt(((winRec.Right - winRec.Left) - MMToPixel(formWidth, DpiX)) / 2)
                logOrgX = posx
            Else
                posx = CInt(((winRec.Bottom - winRec.Top) - MMToPixel(formHeigh, DpiX)) / 2)
                logOrgY = posx
                logOrgX = TwipsToPixel(8, DpiX)
            End If

            hscr.Maximum = 0
            hscr.Minimum = 0
            hscr.Value = 0
            vscr.Maximum = 0
            vscr.Minimum = 0
            vscr.Value = 0
            vscr.Enabled = False
            hscr.Enabled = False
        Else '拡大表示
            ' The form size plus 16 units of margin, and the client size, are both expressed in
            ' logical units at the current Dpi.
            formWide = MMToTwips(formWidth) + 16
            formLong = MMToTwips(formHeigh) + 16
            winSrcWide = PixelToTwips(winRec.Right, DpiX)
            winSrcLong = PixelToTwips(winRec.Bottom, DpiX)
            If formWide > winSrcWide Then
                ' Unlike ExpandDisp2, Maximum adds another 16 to the overflow, and the steps are a
                ' fifteenth and a twentieth of it. The origin returns to 8 units, so the view
                ' matches the bar value of 0.
                hscr.Maximum = CInt(formWide - winSrcWide + 16)
                hscr.Minimum = 0
                hscr.Enabled = True
                hscr.LargeChange = CInt(hscr.Maximum / 15)
                hscr.SmallChange = CInt(hscr.Maximum / 20)
                hscr.Value = hscr.Minimum
                logOrgX = TwipsToPixel(8, DpiX)
            Else
                ' An axis that fits is centred and its bar disabled.
                logOrgX = TwipsToPixel(CInt((winSrcWide - MMToTwips(formWidth)) / 2), DpiX)
                hscr.Enabled = False
            End If
            If formLong > winSrcLong Then
                vscr.Maximum = CInt(formLong - winSrcLong + 16)
                vscr.Minimum = 0
                vscr.LargeChange = CInt(vscr.Maximum / 15)
                vscr.SmallChange = CInt(vscr.Maximum / 20)
                vscr.Enabled = True
                vscr.Value = vscr.Minimum
                logOrgY = TwipsToPixel(8, DpiY)
            Else
                logOrgY = TwipsToPixel(CInt((winSrcLong - MMToTwips(formHeigh)) / 2), DpiY)
                vscr.Enabled = False
            End If
            giPreXscrPos = hscr.Value
            giPreYscrPos = vscr.Value
        End If
        bScrollClick = True


    End Sub

End Module
