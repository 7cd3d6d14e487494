' Handles grid snapping, keyboard moving and resizing, hit testing and some interface state for
' drawn objects, all in twips. The code shares form state: the obj and objectindex arrays,
' currentindex, selobjtype, groupMinRect and the mnuViewGridAdjust check. ObjectMove is the main
' path: it records undo, snaps the chosen edge to the next grid line, checks the new rectangle,
' stores it, repaints the old and new areas and refreshes the status bar through
' ObjectPositionDisp. GetGridAdjustPoint, ModGet and GetMoveCount use the same twip-to-grid-cell
' arithmetic for points and drag offsets. SelectLine and SelectRect build temporary GDI regions to
' test whether a point hits an object, and the remaining handlers switch modes, enable menus,
' forward finished scrolls and loop Initialize or Preserve over the object arrays.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Writes the selected object's kind, position and size to status bar panel 3, and clears the
    ''' panel when nSelectObject is zero or less. r is only read; each value goes through TwipsToMM
    ''' and is shown with one decimal.
    ''' </summary>
    Private Sub ObjectPositionDisp(ByVal objtype As Byte, ByRef r As RECT)
        Dim sdat As String
        Dim tw As Short

        If nSelectObject > 0 Then
            sdat = ""
            ' A group gets no field prefix. Every other type starts with one of two resource
            ' strings, chosen by whether fieldType is zero.
            If objtype <> GROUPOBJECT Then
                If objectindex(currentindex).fieldType = 0 Then
                    sdat = My.Resources.str5313 & " "
                Else
                    sdat = My.Resources.str5314 & " "
                End If
            End If

            Select Case objtype
                Case LINEOBJECT1, LINEOBJECT2
                    sdat = sdat & My.Resources.str5307
                Case RECTOBJECT
                    sdat = sdat & My.Resources.str5308
                Case CIRCLEOBJECT
                    sdat = sdat & My.Resources.str5318
                Case IMAGEOBJECT
                    sdat = sdat & My.Resources.str5309
                Case BARCODEOBJECT
                    sdat = sdat & My.Resources.str5310
                Case TEXTOBJECT
                    sdat = sdat & My.Resources.str5311
                Case GROUPOBJECT 'グループ
                    ' The group label replaces the text instead of being appended to a prefix.
                    sdat = My.Resources.str5312
                ' An unlisted type keeps only the prefix.
                Case Else
            End Select

            ' Width and height come from Right-Left and Bottom-Top, so a line whose corners run
            ' backwards shows a negative size.
            sbStatusBar.Panels(3).Text = sdat & " X: " & VB6.Format(TwipsToMM(r.Left), "####0.0") & " Y: " & VB6.Format(TwipsToMM(r.Top), "####0.0") & " W: " & VB6.Format(TwipsToMM(r.Right - r.Left), "####0.0") & " H: " & VB6.Format(TwipsToMM(r.Bottom - r.Top), "####0.0")
        Else
            sbStatusBar.Panels(3).Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Snaps a twip point to the nearest grid line, using the grid units when grid adjust is
    ''' checked and a unit of 1 otherwise. Because p is ByRef, the caller's point is overwritten as
    ''' well as returned.
    ''' </summary>
    Private Function GetGridAdjustPoint(ByRef p As POINTAPI) As POINTAPI
        Dim unx, uny As Integer
        Dim pixx, pixy As Integer
        Dim px, py As Integer
        Dim ux, uy As Integer

        If mnuViewGridAdjust.Checked Then
            unx = gridUnitX
            uny = gridUnitY
        Else
            unx = 1
            uny = 1
        End If

        pixx = MMToTwips(unx)
        pixy = MMToTwips(uny)

        ' p.X*254/1440 turns twips into tenths of a millimetre (1440 twips and 25.4 mm per inch),
        ' and the integer division by unx counts whole cells after the Double quotient is
        ' converted to a whole number.
        ux = p.X * 254 / 1440 \ unx
        ' px is the twip remainder past that cell line. For example, p.X=1000 and unx=1 give 176
        ' tenths and a remainder of about 2 twips.
        px = p.X - (ux * 1440 * unx / 254)
        ' Rounds away from zero only when the remainder passes half a cell, and the sign tests
        ' make negative coordinates round the same way as positive ones.
        If px > (pixx / 2) And p.X > 0 Then
            ux = ux + 1
        ElseIf px < (-pixx) / 2 And p.X < 0 Then
            ux = ux - 1
        End If

        ' The snapped cell count is turned back into twips with MMToTwips.
        p.X = MMToTwips(ux * unx)

        ' The Y axis repeats the same rounding with uny and pixy.
        uy = p.Y * 254 / 1440 \ uny
        py = p.Y - (uy * 1440 * uny / 254)
        If py > (pixy / 2) And p.Y > 0 Then
            uy = uy + 1
        ElseIf py < (-pixy) / 2 And p.Y < 0 Then
            uy = uy - 1
        End If

        p.Y = MMToTwips(uy * uny)

        GetGridAdjustPoint = p
    End Function

    ''' <summary>
    ''' Returns how far p lies past its last whole grid cell on each axis, in twips, using the same
    ''' cell division as GetGridAdjustPoint. Because p is ByRef, the caller's point is overwritten
    ''' with these offsets.
    ''' </summary>
    Private Function ModGet(ByRef p As POINTAPI) As POINTAPI
        Dim unx, uny As Integer
        Dim ux, uy As Integer

        If mnuViewGridAdjust.Checked Then
            unx = gridUnitX
            uny = gridUnitY
        Else
            unx = 1
            uny = 1
        End If

        Dim pixx As Integer = MMToTwips(unx)
        Dim pixy As Integer = MMToTwips(uny)

        ux = p.X * 254 / 1440 \ unx
        p.X = p.X - (ux * 1440 * unx / 254)

        uy = p.Y * 254 / 1440 \ uny
        p.Y = p.Y - (uy * 1440 * uny / 254)

        ModGet = p
    End Function

    ''' <summary>
    ''' Turns a raw drag delta, prev minus org, into a delta that lands on grid lines, with moveadj
    ''' giving the object's offset inside its current cell. Each axis is handled on its own, and the
    ''' result is returned as a new point.
    ''' </summary>
    Private Function GetMoveCount(ByRef prev As POINTAPI, ByRef org As POINTAPI, ByRef moveadj As POINTAPI) As POINTAPI
        Dim unx, uny As Integer
        Dim pixx, pixy As Integer
        Dim w, h As Integer
        Dim xadj, yadj As Boolean
        Dim buf As POINTAPI

        xadj = False
        yadj = False
        ' buf starts at zero, so an axis with no drag returns zero.
        buf.X = 0
        buf.Y = 0
        If mnuViewGridAdjust.Checked Then
            unx = gridUnitX
            uny = gridUnitY
        Else
            unx = 1
            uny = 1
        End If

        pixx = MMToTwips(unx)
        pixy = MMToTwips(uny)

        ' Moving right crosses the next grid line once w exceeds pixx - moveadj.X. Only the part
        ' beyond that line is later rounded to whole cells, and xadj records that the distance to
        ' the first line must be added back.
        w = prev.X - org.X
        If w > 0 Then
            If w > pixx - moveadj.X Then
                buf.X = w - (pixx - moveadj.X)
                xadj = True
            Else
                buf.X = w
            End If
        ElseIf w < 0 Then
            ' Moving left, the previous grid line is moveadj.X away, so anything past it is the
            ' part that gets rounded.
            If w < (0 - moveadj.X) Then
                buf.X = w + moveadj.X
                xadj = True
            Else
                buf.X = w
            End If
        End If

        h = prev.Y - org.Y
        If h > 0 Then
            If h > pixy - moveadj.Y Then
                buf.Y = h - (pixy - moveadj.Y)
                yadj = True
            Else
                buf.Y = h
            End If
        ElseIf h < 0 Then
            If h < (0 - moveadj.Y) Then
                buf.Y = h + moveadj.Y
                yadj = True
            Else
                buf.Y = h
            End If
        End If

        ' Rounds the remainder to whole cells with the same twip-to-tenths division. For example,
        ' with 100-twip cells, moveadj.X=30 and w=250 leave 180, which rounds to 100; adding 70
        ' back gives 170, taking the object from offset 30 to 200, on a line.
        Dim fx As Integer = buf.X * 254 / 1440 \ unx
        buf.X = fx * 1440 * unx / 254
        Dim fy As Integer = buf.Y * 254 / 1440 \ uny
        buf.Y = fy * 1440 * uny / 254

        ' Adds back the stretch to the first crossed line: pixx - moveadj.X when moving right, or
        ' -moveadj.X when moving left.
        If xadj = True Then
            If w > 0 Then
                buf.X = buf.X + (pixx - moveadj.X)
            Else
                buf.X = buf.X - moveadj.X
            End If
        End If
        If yadj = True Then
            If h > 0 Then
                buf.Y = buf.Y + (pixy - moveadj.Y)
            Else
                buf.Y = buf.Y - moveadj.Y
            End If
        End If

        GetMoveCount = buf
    End Function

    ''' <summary>
    ''' direction is 0 up, 1 down, 2 left, 3 right. With bS False the whole rectangle steps to the
    ''' adjacent grid line. With bS True only the bottom or right edge moves, so up and left shrink
    ''' and down and right grow. Because direction is ByRef, the caller sees it set to -1.
    ''' </summary>
    Private Sub ObjectMove(ByRef direction As Short, ByRef bS As Boolean)
        Dim objno As Short
        Dim moveAxis As Short
        Dim unx, uny As Integer
        Dim tmpr, cr, nr As RECT
        Dim buf, pixx, pixy, pr, cntX, cntY, i As Integer
        Dim Index2 As Short

        ' objno is set only for a single selection with a valid current index, and the
        ' single-object branches below rely on it. Resizing a barcode whose barcodeType is 8 is
        ' refused.
        If selobjtype <> SelGroup3 And currentindex >= 0 Then
            objno = objectindex(currentindex).objno
            If bS And objectindex(currentindex).objtype = BARCODEOBJECT And obj(objectindex(currentindex).objno).barcodeType = 8 Then Exit Sub
        End If

        If direction = 0 Or direction = 1 Then
            moveAxis = 1
        Else
            moveAxis = 0
        End If

        ' Groups can only be moved, not resized.
        If bS And selobjtype = SelGroup3 Then
            Exit Sub
        End If
        ' A vertical LINEOBJECT2 cannot be resized sideways and a horizontal one cannot be resized
        ' vertically, since only its length can change.
        If bS And selobjtype = LINEOBJECT2 Then
            If (obj(objno).r.Left = obj(objno).r.Right And (direction = 2 Or direction = 3)) Or (obj(objno).r.Top = obj(objno).r.Bottom And (direction = 0 Or direction = 1)) Then
                Exit Sub
            End If
        End If

        ' Undo state is taken before any change, so it is recorded even when a later check leaves
        ' the object as it was.
        UndoInfoSet(4)

        If mnuViewGridAdjust.Checked Then
            unx = gridUnitX
            uny = gridUnitY
        Else
            unx = 1
            uny = 1
        End If

        ' cr is the rectangle being stepped: the group's bounding rectangle or the single object's
        ' rectangle.
        If selobjtype = SelGroup3 Then
            cr = groupMinRect
        Else
            cr = obj(objno).r
        End If

        pixx = MMToTwips(unx)
        pixy = MMToTwips(uny)

        ' Refuses the step when the edge that will move, pushed one cell, would reach ±30000
        ' twips. In resize mode only the bottom or right edge is checked, and only against the
        ' upper limit.
        If bS = False Then
            Select Case direction
                Case 0
                    buf = cr.Top
                    If buf - pixy <= -30000 Then GoTo ObjectMOvebreak
                Case 1
                    buf = cr.Bottom
                    If buf + pixy >= 30000 Then GoTo ObjectMOvebreak
                Case 2
                    buf = cr.Left
                    If buf - pixx <= -30000 Then GoTo ObjectMOvebreak
                Case 3
                    buf = cr.Right
                    If buf + pixx >= 30000 Then GoTo ObjectMOvebreak
            End Select
        Else
            Select Case direction
                Case 0, 1
                    buf = cr.Bottom
                    If buf + pixy >= 30000 Then GoTo ObjectMOvebreak
                Case 2, 3
                    buf = cr.Right
                    If buf + pixx >= 30000 Then GoTo ObjectMOvebreak
            End Select
        End If

        ' Snaps the moving edge. For a move this is Top or Left and the whole rectangle follows;
        ' for a resize it is Bottom or Right.
        Select Case direction
            Case 0, 1
                If bS = False Then
                    i = cr.Top
                Else
                    i = cr.Bottom
                End If
                ' i*254/144 gives hundredths of a millimetre; cntY keeps the tenths and pr the
                ' dropped hundredth, and a dropped digit above 4 rounds cntY away from zero. For
                ' example, i=1000 gives 1764, then cntY 176 and pr 4, so no rounding.
                buf = i * 254 / 144
                cntY = buf \ 10
                pr = Math.Abs(buf) - (Math.Abs(cntY) * 10)
                If pr > 4 Then
                    If cntY >= 0 Then
                        cntY += +1
                    Else
                        cntY += -1
                    End If
                End If
                ' Splits the value into whole cells of uny and a remainder. With uny=10, 176 gives
                ' 17 cells and a remainder of 6.
                pr = cntY Mod uny
                cntY = cntY \ uny
                ' For a positive edge, up already truncates to the line above, so only an edge
                ' exactly on a line steps back a full cell; down always steps to the next line. In
                ' the example, up gives 17 and down gives 18.
                If direction = 0 Then
                    If pr = 0 Then
                        cntY += -1
                    End If
                Else
                    cntY += +1
                End If
                ' The step is purely vertical: pixy becomes the twip distance from the old edge to
                ' the target line, and pixx is cleared so the shift leaves X alone.
                pixx = 0
                buf = MMToTwips(cntY * uny)
                pixy = buf - i
            Case Else
                ' The horizontal case mirrors the vertical one, using unx, Left or Right, and
                ' direction 2 as the backward step.
                If bS = False Then
                    i = cr.Left
                Else
                    i = cr.Right
                End If
                buf = i * 254 / 144
                cntX = buf \ 10
                pr = Math.Abs(buf) - (Math.Abs(cntX) * 10)
                If pr > 4 Then
                    If cntX >= 0 Then
                        cntX += +1
                    Else
                        cntX += -1
                    End If
                End If
                pr = cntX Mod unx
                cntX = cntX \ unx
                If direction = 2 Then
                    If pr = 0 Then
                        cntX += -1
                    End If
                Else
                    cntX += +1
                End If
                buf = MMToTwips(cntX * unx)
                pixx = buf - i
                pixy = 0
        End Select

        ' A move shifts all four edges by the same offset and reports direction -1 to the caller.
        If bS = False Then
            nr.Left = cr.Left + pixx
            nr.Top = cr.Top + pixy
            nr.Right = cr.Right + pixx
            nr.Bottom = cr.Bottom + pixy
            direction = -1
        Else
            ' A resize adds the offset only to Bottom or Right, so the top-left corner stays put.
            ' Directions 0 and 1, and likewise 2 and 3, build the rectangle the same way because
            ' the sign is already in pixy or pixx.
            Select Case direction
                Case 0
                    nr.Left = cr.Left
                    nr.Top = cr.Top
                    nr.Right = cr.Right
                    nr.Bottom = cr.Bottom + pixy
                Case 1
                    nr.Left = cr.Left
                    nr.Top = cr.Top
                    nr.Right = cr.Right
                    nr.Bottom = cr.Bottom + pixy
                Case 2
                    nr.Left = cr.Left
                    nr.Top = cr.Top
                    nr.Right = cr.Right + pixx
                    nr.Bottom = cr.Bottom
                Case 3
                    nr.Left = cr.Left
                    nr.Top = cr.Top
                    nr.Right = cr.Right + pixx
                    nr.Bottom = cr.Bottom
                Case Else
                    nr.Left = cr.Left
                    nr.Top = cr.Top
                    nr.Right = cr.Right
                    nr.Bottom = cr.Bottom
                    direction = -1
            End Select
        End If

        ' Resize results are checked before use. Any failure jumps to ObjectMOvebreak, leaving the
        ' object and bFormModify unchanged.
        If bS Then
            Select Case selobjtype
                Case LINEOBJECT1 '線分
                    ' Together these checks reject a line collapsed to a point and a line whose
                    ' Right has passed Left.
                    If nr.Left = nr.Right And nr.Top = nr.Bottom Then GoTo ObjectMOvebreak
                    If nr.Top <= nr.Bottom Then 'y軸がプラス
                        If nr.Right < nr.Left Or nr.Bottom < nr.Top Then GoTo ObjectMOvebreak
                    Else
                        If nr.Right < nr.Left Or nr.Bottom > nr.Top Then GoTo ObjectMOvebreak
                    End If
                Case LINEOBJECT2 '指示線
                    ' A LINEOBJECT2 must stay horizontal or vertical and keep a nonzero length.
                    If nr.Left <> nr.Right And nr.Top <> nr.Bottom Then GoTo ObjectMOvebreak
                    If nr.Left = nr.Right And nr.Top = nr.Bottom Then GoTo ObjectMOvebreak
                Case Else
                    ' Other objects must keep a width and height of more than 5 twips.
                    If nr.Left + 5 >= nr.Right Or nr.Top + 5 >= nr.Bottom Then GoTo ObjectMOvebreak
            End Select
        End If
        If selobjtype <> SelGroup3 Then		'単体
            ' MarkFree runs before the rectangle changes, and tmpr keeps the old rectangle so both
            ' the old and new areas are repainted.
            MarkFree(-1, False)
            tmpr = obj(objno).r
            If objectindex(currentindex).objtype <> LINEOBJECT1 And objectindex(currentindex).objtype <> LINEOBJECT2 Then
                obj(objno).r = nr
                LogInvalidateRect(tmpr, 0, 0, Picture1)
                LogInvalidateRect(obj(objno).r, 0, 0, Picture1)
            Else
                ' Lines store their rectangle through SearchRectGet, and their repaint area is
                ' widened by the pen width converted to pixels at DpiX.
                obj(objno).r = SearchRectGet(nr, objectindex(currentindex).objtype)
                LogInvalidateRect(tmpr, TwipsToPixel(obj(objno).penWidth, DpiX), 1, Picture1)
                LogInvalidateRect(obj(objno).r, TwipsToPixel(obj(objno).penWidth, DpiX), 1, Picture1)
            End If
            ' The status bar shows the rectangle as stored, which for lines is the SearchRectGet
            ' result.
            ObjectPositionDisp(objectindex(currentindex).objtype, obj(objectindex(currentindex).objno).r)
        Else											'マルチ
            ' Group move: repaints the old group area widened by the largest pen width, then
            ' shifts each object whose GrpNo is above zero by the same pixx and pixy.
            LogInvalidateRect(cr, TwipsToPixel(maxPenWidth, DpiX), 0, Picture1)
            For Index2 = 0 To formheader.nObject - 1
                If objectindex(Index2).GrpNo > 0 Then
                    MarkFree(Index2, False)
                    obj(objectindex(Index2).objno).r.Left = obj(objectindex(Index2).objno).r.Left + pixx
                    obj(objectindex(Index2).objno).r.Top = obj(objectindex(Index2).objno).r.Top + pixy
                    obj(objectindex(Index2).objno).r.Right = obj(objectindex(Index2).objno).r.Right + pixx
                    obj(objectindex(Index2).objno).r.Bottom = obj(objectindex(Index2).objno).r.Bottom + pixy
                End If
            Next Index2

            ' nr is groupMinRect shifted by the same offsets, so the bounding rectangle stays in
            ' step with its members.
            groupMinRect = nr
            ObjectPositionDisp(GROUPOBJECT, groupMinRect)
            LogInvalidateRect(nr, TwipsToPixel(maxPenWidth, DpiX), 0, Picture1)
        End If

        ' This is reached only on success; every refused step jumps past it to the label.
        bFormModify = True
ObjectMOvebreak:

    End Sub

    ''' <summary>
    ''' Hit test for a line stored as the two corners of r: builds a four-point band around it as a
    ''' GDI region and checks whether (X, Y) falls inside. The half-width w is 8 pixels in twips, or
    ''' half the pen width pw if that is wider.
    ''' </summary>
    Private Function SelectLine(ByRef r As RECT, ByRef pw As Integer, ByRef X As Single, ByRef Y As Single) As Boolean
        Dim rgn As Integer
        Dim dX, dY As Short
        Dim w As Integer
        Dim selp As POINTAPI
        Dim sp(4) As POINTAPI

        selp.X = X
        selp.Y = Y

        w = 8
        w = PixelToTwips(w, DpiX)
        If pw / 2 > w Then
            w = pw / 2
        End If

        Dim flg As Short = 1
        If r.Left = r.Right Then 'y軸
            dX = 1
            dY = 0
        ElseIf r.Top = r.Bottom Then
            dX = 0 : dY = 1
        Else
            ' Diagonal lines are reordered so Left holds the smaller X, swapping both ends
            ' together. Because r is ByRef, the caller's rectangle is reordered too.
            If r.Left > r.Right Then
                Dim wp As Integer = r.Right
                r.Right = r.Left
                r.Left = wp

                wp = r.Bottom
                r.Bottom = r.Top
                r.Top = wp
            End If
            flg = 0 '直線以外
        End If

        ' After the swap, Bottom < Top means the line rises to the right, so the band corners are
        ' offset along (1, 1); a falling line uses (1, -1). Either way the offset runs across the
        ' line.
        If flg = 0 Then
            If r.Bottom < r.Top Then 'y軸マイナス
                sp(0).X = r.Left + w : sp(0).Y = r.Top + w
                sp(1).X = r.Left - w : sp(1).Y = r.Top - w
                sp(2).X = r.Right - w : sp(2).Y = r.Bottom - w
                sp(3).X = r.Right + w : sp(3).Y = r.Bottom + w
            Else
                sp(0).X = r.Left - w : sp(0).Y = r.Top + w
                sp(1).X = r.Left + w : sp(1).Y = r.Top - w
                sp(2).X = r.Right + w : sp(2).Y = r.Bottom - w
                sp(3).X = r.Right - w : sp(3).Y = r.Bottom + w
            End If
            ' The region is deleted on both exits, so no GDI handle is left behind.
            rgn = CreatePolygonRgn(sp(0), 4, WINDING)
            If PtInRegion(rgn, selp.X, selp.Y) Then
                DeleteObject(rgn)
                SelectLine = True
                Exit Function
            End If
            DeleteObject(rgn)
        Else
            ' For an axis-aligned line, dX and dY pick the crossing axis: the band is 2w wide
            ' across the line, and its ends are moved w along the line, from Top toward Bottom and
            ' from Left toward Right.
            sp(0).X = r.Left - (w * dX) + (w * dY) : sp(0).Y = r.Top - (w * dY) + (w * dX)
            sp(1).X = r.Left + (w * dX) + (w * dY) : sp(1).Y = r.Top + (w * dY) + (w * dX)
            sp(2).X = r.Right + (w * dX) - (w * dY) : sp(2).Y = r.Bottom + (w * dY) - (w * dX)
            sp(3).X = r.Right - (w * dX) - (w * dY) : sp(3).Y = r.Bottom - (w * dY) - (w * dX)
            rgn = CreatePolygonRgn(sp(0), 4, WINDING)
            If PtInRegion(rgn, selp.X, selp.Y) Then
                DeleteObject(rgn)
                SelectLine = True
                Exit Function
            End If
            DeleteObject(rgn)
        End If

        SelectLine = False
    End Function

    ''' <summary>
    ''' Hit test for the rectangle object at objectindex(Index). A filled shape (brushStyle not
    ''' zero) is hit anywhere strictly inside its rectangle; an unfilled one is hit only on a frame
    ''' along its edges, as thick as 8 pixels in twips or the pen width, whichever is larger.
    ''' </summary>
    Private Function SelectRect(ByRef Index As Short, ByRef X As Single, ByRef Y As Single) As Boolean
        Dim w1, w2, w3 As Integer
        Dim selr As RECT
        Dim selp As POINTAPI
        Dim objno As Short
        Dim w, wx, wy As Integer

        selp.X = X
        selp.Y = Y

        objno = objectindex(Index).objno
        w = 8
        w = PixelToTwips(w, DpiX)
        If obj(objno).penWidth > w Then
            w = obj(objno).penWidth
        End If
        selr = obj(objno).r

        If obj(objno).brushStyle <> 0 Then
            If obj(objno).r.Left < selp.X And obj(objno).r.Top < selp.Y And obj(objno).r.Right > selp.X And obj(objno).r.Bottom > selp.Y Then  '内部
                SelectRect = True
                Exit Function
            End If
        Else
            ' The frame thickness is capped at half the width and half the height, so a small
            ' rectangle's frame covers it completely and the inner rectangle never turns inside
            ' out.
            If w > (selr.Right - selr.Left) / 2 Then
                wx = (selr.Right - selr.Left) / 2
            Else
                wx = w
            End If

            If w > (selr.Bottom - selr.Top) / 2 Then
                wy = (selr.Bottom - selr.Top) / 2
            Else
                wy = w
            End If

            ' The frame region is the outer rectangle minus the inner one. w3 is a 1x1 placeholder
            ' that CombineRgn overwrites with the result, and w is reused for CombineRgn's return
            ' value.
            w1 = CreateRectRgn(selr.Left, selr.Top, selr.Right, selr.Bottom)
            selr.Left = selr.Left + wx : selr.Top = selr.Top + wy
            selr.Right = selr.Right - wx : selr.Bottom = selr.Bottom - wy
            w2 = CreateRectRgn(selr.Left, selr.Top, selr.Right, selr.Bottom)
            w3 = CreateRectRgn(0, 0, 1, 1)
            w = CombineRgn(w3, w1, w2, RGN_DIFF)
            ' Source regions are deleted straight after combining, and w3 is deleted on both exit
            ' paths.
            DeleteObject(w1)
            DeleteObject(w2)
            If PtInRegion(w3, selp.X, selp.Y) Then '内部
                DeleteObject(w3)
                SelectRect = True
                Exit Function
            End If
            DeleteObject(w3)
        End If

        SelectRect = False
    End Function

    ''' <summary>
    ''' Enables or disables this fixed set of toolbar buttons and menu items, all with the same
    ''' value bf. Items not listed here, such as tsbFileNew, keep their current state.
    ''' </summary>
    Public Sub MenuSetup(ByRef bf As Boolean)
        tsbFileSave.Enabled = bf
        tsbFilePrint.Enabled = bf
        tsbEditCopy.Enabled = bf
        tsbEditPaste.Enabled = bf
        tsbObjectSelect.Enabled = bf
        tsbObjectLine1.Enabled = bf
        tsbObjectLine2.Enabled = bf
        tsbObjectRect.Enabled = bf
        tsbObjectCircle.Enabled = bf
        tsbObjectImage.Enabled = bf
        tsbObjectBarcode.Enabled = bf
        tsbObjectText.Enabled = bf
        tsbEditForward.Enabled = bf
        tsbEditBackside.Enabled = bf
        tsbObjectLock.Enabled = bf

        mnuFileSave.Enabled = bf
        mnuFileSaveAs.Enabled = bf
        mnuFileClose.Enabled = bf
        mnuFilePageSetup.Enabled = bf
        mnuFilePrintAdjust.Enabled = bf
        mnuFilePrint.Enabled = bf
        mnuEditCopy.Enabled = bf
        mnuEditPaste.Enabled = bf
        mnuEditLeft.Enabled = bf
        mnuEditRight.Enabled = bf
        mnuEditCenter.Enabled = bf
        mnuEditTop.Enabled = bf
        mnuEditBottom.Enabled = bf
        mnuEditSelectAll.Enabled = bf
        mnuObjectSelect.Enabled = bf
        mnuObjectLine1.Enabled = bf
        mnuObjectLine2.Enabled = bf
        mnuObjectRect.Enabled = bf
        mnuObjectCircle.Enabled = bf
        mnuObjectImage.Enabled = bf
        mnuObjectBarcode.Enabled = bf
        mnuObjectText.Enabled = bf
        mnuEditForward.Enabled = bf
        mnuEditBackside.Enabled = bf
        mnuObjectLock.Enabled = bf
        mnuObjectUnlock.Enabled = bf
        mnuObjectDelete.Enabled = bf
        mnuViewAllDisp.Enabled = bf
        mnuViewExpandDisp.Enabled = bf
        mnuViewGridDisp.Enabled = bf
        mnuViewGridAdjust.Enabled = bf
        mnuViewGridSetup.Enabled = bf
    End Sub

    ''' <summary>
    ''' Switches to circle mode: clears the check on the current mode's menu item and toolbar
    ''' button, then checks both circle items. MODE_CIRCLE needs no clearing, since its items are
    ''' checked again below.
    ''' </summary>
    Public Sub mnuObjectCircle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuObjectCircle.Click
        Select Case mode
            Case MODE_SELECT
                mnuObjectSelect.Checked = False
                tsbObjectSelect.Checked = False
            Case MODE_LINE1
                mnuObjectLine1.Checked = False
                tsbObjectLine1.Checked = False
            Case MODE_LINE2
                mnuObjectLine2.Checked = False
                tsbObjectLine2.Checked = False
            Case MODE_RECT
                mnuObjectRect.Checked = False
                tsbObjectRect.Checked = False
            Case MODE_CIRCLE
            Case MODE_BARCODE
                mnuObjectBarcode.Checked = False
                tsbObjectBarcode.Checked = False
            Case MODE_TEXT
                mnuObjectText.Checked = False
                tsbObjectText.Checked = False
        End Select
        mode = MODE_CIRCLE
        mnuObjectCircle.Checked = True
        tsbObjectCircle.Checked = True
    End Sub

    ''' <summary>
    ''' Acts only on EndScroll, so VScroll1_Change runs once with the final position when scrolling
    ''' ends, not on every intermediate step.
    ''' </summary>
    Private Sub VScroll1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles VScroll1.Scroll
        Select Case eventArgs.Type
            Case System.Windows.Forms.ScrollEventType.EndScroll
                VScroll1_Change(eventArgs.NewValue)

        End Select
    End Sub

    ''' <summary>
    ''' Does the same as the vertical handler, passing the final horizontal value to
    ''' HScroll1_Change.
    ''' </summary>
    Private Sub HScroll1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles HScroll1.Scroll
        Select Case eventArgs.Type
            Case System.Windows.Forms.ScrollEventType.EndScroll
                HScroll1_Change(eventArgs.NewValue)

        End Select
    End Sub

    ''' <summary>
    ''' Calls Initialize on obj elements 1 through nDim. Element 0 is not touched, and an nDim of
    ''' zero or less does nothing.
    ''' </summary>
    Private Sub InitializeObjArray(ByVal nDim As Integer)
        Dim i As Integer

        For i = 1 To nDim
            obj(i).Initialize()
        Next

    End Sub

    ''' <summary>
    ''' Uses the same loop over objectindex elements 1 through nDim, again skipping element 0.
    ''' </summary>
    Private Sub InitializeObjectindexArray(ByVal nDim As Integer)
        Dim i As Integer

        For i = 1 To nDim
            objectindex(i).Initialize()
        Next

    End Sub

    ''' <summary>
    ''' Calls Preserve on obj elements 1 through nDim, skipping element 0 like the initializers.
    ''' </summary>
    Private Sub PreserveObjArray(ByVal nDim As Integer)
        Dim i As Integer

        For i = 1 To nDim
            obj(i).Preserve()
        Next

    End Sub

    ''' <summary>
    ''' Uses the same Preserve loop for objectindex elements 1 through nDim.
    ''' </summary>
    Private Sub PreserveObjectindexArray(ByVal nDim As Integer)
        Dim i As Integer

        For i = 1 To nDim
            objectindex(i).Preserve()
        Next

    End Sub

    ''' <summary>
    ''' F1 help opens the table of contents of the help file set on HelpProvider1.
    ''' </summary>
    Private Sub frmMain_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Windows.Forms.HelpNavigator.TableOfContents)
    End Sub

    ''' <summary>
    ''' The new-file toolbar button goes straight to PageSetup with True.
    ''' </summary>
    Private Sub tsbFileNew_Click(sender As Object, e As EventArgs) Handles tsbFileNew.Click
        PageSetup(True)
    End Sub
End Class
