' Handles mouse movement over Picture1. It turns the cursor position into twips measured from the
' logical origin and shows it in the status bar while the form is being edited. While bTrack is
' set, it draws rubber-band outlines on the window DC using the R2_NOT raster operation, so
' drawing the same shape twice erases it. Each move redraws the old outline and then draws the new
' one, using temprect, prevx/prevy, bFirst, BasePoint/RectPoint and orgx/orgy, which persist
' between calls. When not tracking, it hit-tests the selected object's body and its eight marks
' and picks a cursor shape. Every GDI setting changed for drawing is put back before the DC is
' released.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	Private Sub Picture1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Picture1.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.FromPixelsUserX(eventArgs.X, 0, 230, 232)
        Dim Y As Single = VB6.FromPixelsUserY(eventArgs.Y, 0, 167, 169)
        ' The VB6 conversions above are replaced here. The position becomes the pixel offset from
        ' logOrgX/logOrgY, converted with the form's DPI, so it shares the origin that
        ' SetViewportOrgEx sets below.
        X = modPaint.PixelToTwips(eventArgs.X - logOrgX, modDef.DpiX)
        Y = modPaint.PixelToTwips(eventArgs.Y - logOrgY, modDef.DpiY)

        ' base and movec are the anchor and offset passed to GetMoveCount. adjp receives the
        ' previous viewport origin so it can be restored afterwards.
        Dim base As POINTAPI
        Dim movec As POINTAPI
        Dim adjp As POINTAPI
        Dim OldWinExt As modDef.SIZE
        Dim OldViewExt As modDef.SIZE
        Dim real_point(4) As POINTAPI
        Dim objno As Short
        Dim retv As Integer
        Dim WrkPen As Integer
        Dim bwrk As Boolean
        Dim OldROP2 As Integer
        Dim OldBkMode As Integer
        Dim OldBrush As Integer
        Dim OldMapMode As Integer

        ' The raw HDC is needed for the GDI calls. Both branches below call ReleaseHdc and
        ' Dispose, and the non-tracking branch does so before any of its early Exit Subs.
        Dim p As Graphics = Graphics.FromHwnd(Picture1.Handle)
        Dim hdc As IntPtr = p.GetHdc()

        ' Out-of-range values are clamped to ±30000, not to the limit they crossed. For example, X
        ' = 40000 becomes 30000, while X = 31000 is left unchanged.
        If X < -32768 Then
            X = -30000
        End If
        If Y < -32768 Then
            Y = -30000
        End If
        If X > 32767 Then
            X = 30000
        End If
        If Y > 32767 Then
            Y = 30000
        End If

        If bFormEdit Then
            ' The coordinates are shown in millimetres with one decimal place, for example "X:
            ' 12.5 Y: 40.0".
            sbStatusBar.Panels.Item(2).Text = "X: " & VB6.Format(TwipsToMM(X), "####0.0") & " Y: " & VB6.Format(TwipsToMM(Y), "####0.0")
        End If

        If bTrack Then
            ' Putting the viewport origin at (logOrgX, logOrgY) makes logical (0,0) match the
            ' origin used for X and Y above. The old origin comes back in adjp.
            retv = SetViewportOrgEx(hdc, CInt(logOrgX), CInt(logOrgY), adjp)
            ' In MM_ANISOTROPIC the window and viewport extents below set the
            ' logical-to-pixel scale. The old values are kept so they can be restored after
            ' drawing.
            OldMapMode = SetMapMode(hdc, MM_ANISOTROPIC)
            ' The window extent of 14400 maps onto DpiX by DpiY pixels. At a DpiX of 96, for
            ' example, each pixel spans 150 logical units horizontally.
            retv = SetWindowExtEx(hdc, 14400, 14400, OldWinExt)
            retv = SetViewportExtEx(hdc, modDef.DpiX, modDef.DpiY, OldViewExt)

            ' The TRANSPARENT background mode leaves the gaps of the dotted pen unpainted.
            OldBkMode = SetBkMode(hdc, TRANSPARENT)
            ' Rectangles are drawn with hNullBrush selected. The previous object is kept in
            ' OldBrush and put back at the end.
            OldBrush = SelectObject(hdc, hNullBrush)

            ' Outside select mode, the cursor is snapped to the grid before it becomes endx/endy.
            ' In select mode the raw point is kept: moves are adjusted through GetMoveCount and
            ' resizes snap again below.
            If mode <> MODE_SELECT Then ' Not MOVE mode
                real_point(0).X = X
                real_point(0).Y = Y
                real_point(0) = GetGridAdjustPoint(real_point(0))
                X = real_point(0).X
                Y = real_point(0).Y
            End If
            endx = X
            endy = Y

            ' When nothing is selected, objno keeps its default of 0.
            If currentindex >= 0 Then
                objno = objectindex(currentindex).objno
            End If

            Select Case mode
                Case MODE_SELECT ' MOVE mode

                    ' markpos chooses the drag kind. 0 drags the whole object or group, 1 to 8
                    ' drag a resize mark, and -1 stretches a view rectangle.
                    Select Case markpos
                        Case 0 ' Move Mode
                            ' Nothing is redrawn unless the point has moved since the last outline
                            ' was drawn.
                            If (prevx <> endx) Or (prevy <> endy) Then
                                movec.X = endx - orgx
                                movec.Y = endy - orgy

                                ' The range check uses the raw offset from orgx/orgy. If the
                                ' object's or group's rectangle would reach ±30000, this move
                                ' draws nothing and prevx/prevy stay unchanged. For example, Left
                                ' = -29950 and movec.X = -60 give -30010, so the move is skipped.
                                bwrk = False ' Check Range
                                If selobjtype <> SelGroup3 Then
                                    If obj(objno).r.Left + movec.X <= -30000 Then
                                        bwrk = True
                                    End If
                                    If obj(objno).r.Top + movec.Y <= -30000 Then
                                        bwrk = True
                                    End If
                                    If obj(objno).r.Right + movec.X >= 30000 Then
                                        bwrk = True
                                    End If
                                    If obj(objno).r.Bottom + movec.Y >= 30000 Then
                                        bwrk = True
                                    End If
                                Else
                                    If groupMinRect.Left + movec.X <= -30000 Then
                                        bwrk = True
                                    End If
                                    If groupMinRect.Top + movec.Y <= -30000 Then
                                        bwrk = True
                                    End If
                                    If groupMinRect.Right + movec.X >= 30000 Then
                                        bwrk = True
                                    End If
                                    If groupMinRect.Bottom + movec.Y >= 30000 Then
                                        bwrk = True
                                    End If
                                End If
                                If Not bwrk Then
                                    WrkPen = SelectObject(hdc, hBlackDotPen)
                                    OldROP2 = SetROP2(hdc, R2_NOT)
                                    ' While bFirst is True no outline exists yet, so the erase
                                    ' step is skipped. Redrawing temprect under R2_NOT removes the
                                    ' previous frame's outline.
                                    If Not bFirst Then
                                        Select Case selobjtype
                                            Case LINEOBJECT1, LINEOBJECT2
                                                retv = MoveToEx(hdc, temprect.Left, temprect.Top, real_point(0))
                                                retv = LineTo(hdc, temprect.Right, temprect.Bottom)
                                            Case Else
                                                retv = Rectangle(hdc, temprect.Left, temprect.Top, temprect.Right, temprect.Bottom)
                                        End Select
                                    End If

                                    prevx = endx
                                    prevy = endy
                                    real_point(0).X = prevx
                                    real_point(0).Y = prevy
                                    base.X = orgx
                                    base.Y = orgy

                                    ' The offset actually drawn comes from GetMoveCount with
                                    ' MoveAdjust, so it can differ from the raw offset checked
                                    ' above.
                                    movec = GetMoveCount(real_point(0), base, MoveAdjust)

                                    ' A group is outlined by its bounding rectangle, groupMinRect.
                                    ' A single object is outlined by its own r.
                                    If selobjtype <> SelGroup3 Then
                                        temprect.Left = obj(objno).r.Left + movec.X
                                        temprect.Top = obj(objno).r.Top + movec.Y
                                        temprect.Right = obj(objno).r.Right + movec.X
                                        temprect.Bottom = obj(objno).r.Bottom + movec.Y
                                    Else
                                        temprect.Left = groupMinRect.Left + movec.X
                                        temprect.Top = groupMinRect.Top + movec.Y
                                        temprect.Right = groupMinRect.Right + movec.X
                                        temprect.Bottom = groupMinRect.Bottom + movec.Y
                                    End If
                                    Select Case selobjtype
                                        Case LINEOBJECT1, LINEOBJECT2
                                            retv = MoveToEx(hdc, temprect.Left, temprect.Top, real_point(0))
                                            retv = LineTo(hdc, temprect.Right, temprect.Bottom)
                                        Case Else
                                            retv = Rectangle(hdc, temprect.Left, temprect.Top, temprect.Right, temprect.Bottom)
                                    End Select
                                    ' SelectObject and SetROP2 return the previous values, so
                                    ' passing the saved ones back restores the DC.
                                    WrkPen = SelectObject(hdc, WrkPen)
                                    OldROP2 = SetROP2(hdc, OldROP2)
                                    ' The outline's new rectangle is passed to ObjectPositionDisp.
                                    ObjectPositionDisp(selobjtype, temprect)
                                End If
                                bFirst = False
                            End If

                        ' When resizing, BasePoint is the fixed corner and RectPoint the moving
                        ' one. The outline always spans from BasePoint to RectPoint.
                        Case 1, 2, 3, 4, 5, 6, 7, 8
                            real_point(0).X = X
                            real_point(0).Y = Y
                            ' The point is snapped here because the select-mode path above skipped
                            ' snapping.
                            real_point(0) = GetGridAdjustPoint(real_point(0))
                            endx = real_point(0).X
                            endy = real_point(0).Y
                            If (prevx <> endx) Or (prevy <> endy) Then
                                WrkPen = SelectObject(hdc, hBlackDotPen)
                                OldROP2 = SetROP2(hdc, R2_NOT)
                                If Not bFirst Then
                                    If objectindex(currentindex).objtype <> LINEOBJECT1 And objectindex(currentindex).objtype <> LINEOBJECT2 Then
                                        retv = Rectangle(hdc, BasePoint.X, BasePoint.Y, RectPoint.X, RectPoint.Y)
                                    Else
                                        retv = MoveToEx(hdc, BasePoint.X, BasePoint.Y, real_point(0))
                                        retv = LineTo(hdc, RectPoint.X, RectPoint.Y)
                                    End If
                                End If
                                If objectindex(currentindex).objtype <> LINEOBJECT2 Then ' For Not LineTo
                                    ' An image with bShiftKey nonzero keeps its bitmap aspect
                                    ' ratio. Every other case resizes freely. Marks 5 and 6 change
                                    ' only the vertical extent, marks 7 and 8 only the horizontal
                                    ' one.
                                    If objectindex(currentindex).objtype <> IMAGEOBJECT Or (objectindex(currentindex).objtype = IMAGEOBJECT And bShiftKey = 0) Then ' big change size
                                        Select Case markpos
                                            Case 5, 6
                                                RectPoint.Y = endy
                                            Case 7, 8
                                                RectPoint.X = endx
                                            Case Else
                                                RectPoint.X = endx
                                                RectPoint.Y = endy
                                        End Select
                                    Else ' scale or fix
                                        If Not (markpos = 5 Or markpos = 6) Then
                                            RectPoint.X = endx
                                            Select Case markpos
                                                Case 2, 3, 7
                                                    ' The height follows the width through bmh/bmw. For
                                                    ' example, with bmw = 200, bmh = 100 and endx 400
                                                    ' right of BasePoint, mark 1 gives RectPoint.Y =
                                                    ' BasePoint.Y + 200, and mark 2 gives BasePoint.Y -
                                                    ' 200.
                                                    RectPoint.Y = BasePoint.Y - ((obj(objno).bmh * (endx - BasePoint.X)) / obj(objno).bmw)
                                                Case 1, 4, 8
                                                    RectPoint.Y = BasePoint.Y + ((obj(objno).bmh * (endx - BasePoint.X)) / obj(objno).bmw)
                                            End Select
                                        ElseIf Not (markpos = 7 Or markpos = 8) Then
                                            RectPoint.Y = endy
                                            Select Case markpos
                                                Case 5
                                                    ' For marks 5 and 6 the width is derived from the
                                                    ' height, with the sign depending on the mark.
                                                    RectPoint.X = BasePoint.X - ((obj(objno).bmw * (endy - BasePoint.Y)) / obj(objno).bmh)
                                                Case 6
                                                    RectPoint.X = BasePoint.X + ((obj(objno).bmw * (endy - BasePoint.Y)) / obj(objno).bmh)
                                            End Select
                                        End If
                                    End If
                                Else
                                    ' A LINEOBJECT2 is kept horizontal or vertical, whichever axis
                                    ' the raw cursor has moved farther on. For example, dx = 50
                                    ' and dy = 20 give a horizontal line at BasePoint.Y.
                                    If Math.Abs(X - BasePoint.X) > Math.Abs(Y - BasePoint.Y) Then
                                        RectPoint.X = endx
                                        RectPoint.Y = BasePoint.Y
                                    Else
                                        RectPoint.X = BasePoint.X
                                        RectPoint.Y = endy
                                    End If
                                End If
                                prevx = endx
                                prevy = endy
                                If objectindex(currentindex).objtype <> LINEOBJECT1 And objectindex(currentindex).objtype <> LINEOBJECT2 Then
                                    retv = Rectangle(hdc, BasePoint.X, BasePoint.Y, RectPoint.X, RectPoint.Y)
                                Else
                                    retv = MoveToEx(hdc, BasePoint.X, BasePoint.Y, real_point(0))
                                    retv = LineTo(hdc, RectPoint.X, RectPoint.Y)
                                End If
                                WrkPen = SelectObject(hdc, WrkPen)
                                OldROP2 = SetROP2(hdc, OldROP2)
                                ' The rectangle is built from the two corner points as they are.
                                ' If the drag crosses the anchor, Right can be less than Left.
                                ObjectPositionDisp(selobjtype, New RECT With {.Left = BasePoint.X, .Top = BasePoint.Y, .Right = RectPoint.X, .Bottom = RectPoint.Y})
                                bFirst = False
                            End If
                        ' Only the Right/Bottom corner follows the cursor. No bFirst check is made
                        ' here, so the first Rectangle always inverts whatever temprect currently
                        ' holds.
                        Case -1  ' View Mode on the Draw Object
                            WrkPen = SelectObject(hdc, hBlackDotPen)
                            OldROP2 = SetROP2(hdc, R2_NOT)
                            retv = Rectangle(hdc, temprect.Left, temprect.Top, temprect.Right, temprect.Bottom)
                            temprect.Right = X
                            temprect.Bottom = Y
                            retv = Rectangle(hdc, temprect.Left, temprect.Top, temprect.Right, temprect.Bottom)
                            OldROP2 = SetROP2(hdc, OldROP2)
                            WrkPen = SelectObject(hdc, WrkPen)
                            ' Status panel 3 is cleared while the view rectangle is being
                            ' stretched.
                            sbStatusBar.Panels.Item(3).Text = ""
                    End Select
                ' Creation modes use the solid black pen instead of the dotted one, but they erase
                ' and redraw the same way. Their Left/Top start point stays fixed.
                Case MODE_LINE1, MODE_LINE2, MODE_RECT, MODE_BARCODE, MODE_TEXT, MODE_CIRCLE
                    WrkPen = SelectObject(hdc, hBlackPen)
                    OldROP2 = SetROP2(hdc, R2_NOT)
                    Select Case mode
                        Case MODE_LINE1, MODE_LINE2
                            retv = MoveToEx(hdc, temprect.Left, temprect.Top, real_point(0))
                            retv = LineTo(hdc, temprect.Right, temprect.Bottom)
                            If mode = MODE_LINE1 Then
                                temprect.Right = X
                                temprect.Bottom = Y
                            Else
                                ' MODE_LINE2 constrains the line to the axis of larger movement
                                ' from the start point, the same rule as the LINEOBJECT2 resize.
                                If Math.Abs(X - temprect.Left) > Math.Abs(Y - temprect.Top) Then
                                    temprect.Right = X
                                    temprect.Bottom = temprect.Top
                                Else
                                    temprect.Right = temprect.Left
                                    temprect.Bottom = Y
                                End If
                            End If
                            retv = MoveToEx(hdc, temprect.Left, temprect.Top, real_point(0))
                            retv = LineTo(hdc, temprect.Right, temprect.Bottom)
                        Case MODE_RECT, MODE_BARCODE, MODE_TEXT, MODE_CIRCLE
                            retv = Rectangle(hdc, temprect.Left, temprect.Top, temprect.Right, temprect.Bottom)
                            temprect.Right = X
                            temprect.Bottom = Y
                            retv = Rectangle(hdc, temprect.Left, temprect.Top, temprect.Right, temprect.Bottom)
                    End Select
                    OldROP2 = SetROP2(hdc, OldROP2)
                    WrkPen = SelectObject(hdc, WrkPen)
                Case Else
            End Select
            ' Restoration undoes each setting made at the top of the block. The HDC must then be
            ' released before the Graphics object is disposed.
            OldBrush = SelectObject(hdc, OldBrush)
            retv = SetViewportOrgEx(hdc, adjp.X, adjp.Y, adjp)
            OldMapMode = SetMapMode(hdc, OldMapMode)
            retv = SetWindowExtEx(hdc, OldWinExt.cx, OldWinExt.cy, OldWinExt)
            retv = SetViewportExtEx(hdc, OldViewExt.cx, OldViewExt.cy, OldViewExt)
            OldBkMode = SetBkMode(hdc, OldBkMode)
            p.ReleaseHdc(hdc) : p.Dispose()
        Else
            ' Nothing is drawn on this path, so the DC is released at once. The rest only chooses
            ' the cursor.
            p.ReleaseHdc(hdc) : p.Dispose()
            If currentindex >= 0 Then  ' view select rect
                objno = objectindex(currentindex).objno
                temprect = SearchRectGet(obj(objno).r, 0)
                ' Lines, rectangles and circles skip the plain rectangle test and are hit-tested
                ' by SelectRect or SelectLine below. Because the comparisons are strict, a point
                ' exactly on the border does not count.
                If objectindex(currentindex).objtype <> LINEOBJECT1 And objectindex(currentindex).objtype <> LINEOBJECT2 And objectindex(currentindex).objtype <> RECTOBJECT And objectindex(currentindex).objtype <> CIRCLEOBJECT Then
                    If (temprect.Left < X And temprect.Top < Y And temprect.Right > X And temprect.Bottom > Y) Then
                        Picture1.Cursor = System.Windows.Forms.Cursors.SizeAll
                        Exit Sub
                    End If
                End If

                If objectindex(currentindex).objtype = RECTOBJECT Or objectindex(currentindex).objtype = CIRCLEOBJECT Then
                    If SelectRect(currentindex, X, Y) = True Then
                        Picture1.Cursor = System.Windows.Forms.Cursors.SizeAll
                        Exit Sub
                    End If

                ElseIf objectindex(currentindex).objtype = LINEOBJECT1 Or objectindex(currentindex).objtype = LINEOBJECT2 Then
                    ' Lines are tested against their rectangle and pen width, not the whole
                    ' bounding area.
                    If SelectLine(obj(objno).r, obj(objno).penWidth, X, Y) = True Then
                        Picture1.Cursor = System.Windows.Forms.Cursors.SizeAll
                        Exit Sub
                    End If
                End If


                Dim i As Integer
                ' The marks are tested in order from 1 to 8, and the first one containing the
                ' point decides the cursor. The cursor directions match the resize rules above:
                ' marks 5 and 6 are vertical, 7 and 8 horizontal, and the rest diagonal.
                For i = 1 To 8
                    If objectindex(currentindex).mark(i).Left < X And objectindex(currentindex).mark(i).Top < Y And objectindex(currentindex).mark(i).Right > X And objectindex(currentindex).mark(i).Bottom > Y Then
                        Select Case i
                            Case 1, 4
                                Picture1.Cursor = System.Windows.Forms.Cursors.SizeNWSE
                            Case 2, 3
                                Picture1.Cursor = System.Windows.Forms.Cursors.SizeNESW
                            Case 5, 6
                                Picture1.Cursor = System.Windows.Forms.Cursors.SizeNS
                            Case 7, 8
                                Picture1.Cursor = System.Windows.Forms.Cursors.SizeWE
                        End Select
                        Exit Sub
                    End If
                Next i
            End If
            ' The arrow is shown when nothing is selected, or when neither the body nor any mark
            ' is under the cursor.
            Picture1.Cursor = System.Windows.Forms.Cursors.Arrow
        End If
    End Sub
End Class
