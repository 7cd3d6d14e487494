' Turns presses on Picture1 into a selection, handle drags, group bounds and edge alignment for
' drawing objects. SearchObject first tests the single selected object's handles and body and then
' scans every object. It records the result in shared form state: the GrpNo flags in objectindex,
' nSelectObject, currentindex, markpos, selobjtype, temprect, groupMinRect and the lock check
' marks. MarkFree erases handle rectangles through a device context placed at the logical origin
' that the two scroll handlers move. SearchObject and ObjectGroupCreate also record reference
' edges in groupTopPosition, groupBottomPosition, groupLeftPosition and groupRightPosition, which
' GroupPositionAdjust reads as its alignment targets.
Option Strict Off
Option Explicit On

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	'カーソルのあたっているポイントの検索
    Private Sub SearchObject(ByRef X As Single, ByRef Y As Single)
        ' Hit-tests the press at X, Y. A hit on a handle of the single selected object sets
        ' markpos to that handle number, 1 to 8. A hit on the selection's body sets it to 0. A
        ' miss leaves -1 and falls through to a scan of every object. Ctrl skips the first step,
        ' so a Ctrl-click always reaches the scan, where it toggles the hit object in or out of
        ' the group.
        Dim i, j As Short
        Dim AdjSize As Integer
        Dim MarkObj As Integer
        Dim sSearching As Short
        Dim bSearchingFlg As Boolean
        Dim bSearchingLock As Boolean
        Dim lpPoint(4) As POINTAPI
        Dim itemRect As RECT
        Dim iPass As Integer

        'SEARCH範囲を取得する（8PIXEL分の大きさ）
        AdjSize = 8

        'SEARCH範囲をTWIPSに変換する。
        AdjSize = PixelToTwips(AdjSize, DpiX)
        ' Both the previous and the original mouse position start at the press point.
        prevx = X '前回のマウス座標
        prevy = Y '前回のマウス座標
        orgx = X '初期マウス座標
        orgy = Y '初期マウス座標
        ' -1 means nothing under the cursor yet; the blocks below raise it to 0 for a body hit or
        ' to 1 to 8 for a handle.
        markpos = -1

        '現在、選択されているオブジェクトの処理

        If bCtrlKey = False Then
            ' A single selection keeps its index in currentindex; a group keeps it at -1 and is
            ' tested in the nSelectObject branch instead.
            If currentindex >= 0 Then

                MarkObj = objectindex(currentindex).objno

                'ポイントの検索
                For i = 1 To 8 Step 1
                    temprect = objectindex(currentindex).mark(i)
                    If (temprect.Left <= X And temprect.Top <= Y And temprect.Right >= X And temprect.Bottom >= Y) Then
                        bTrack = True
                        markpos = i
                        temprect = obj(objectindex(currentindex).objno).r
                        selobjtype = objectindex(currentindex).objtype
                        ' The handles are erased as soon as one is grabbed, and the object stays
                        ' grouped because bRemoveSelect is False.
                        MarkFree(currentindex, False)
                        Exit For
                    End If
                Next i

                ' This runs whether or not a handle was hit; the containment test in the last
                ' branch below uses this search rectangle, while the rectangle and line branches
                ' test the object itself.
                temprect = SearchRectGet(obj(MarkObj).r, objectindex(currentindex).objtype)

                'エリアの検索
                If markpos = -1 Then
                    ' Rectangles and circles go through SelectRect, lines through SelectLine with
                    ' their pen width, and other types through containment in the search
                    ' rectangle, where points on an edge count as inside.
                    If objectindex(currentindex).objtype = RECTOBJECT Or objectindex(currentindex).objtype = CIRCLEOBJECT Then
                        If SelectRect(currentindex, X, Y) = True Then
                            bTrack = True
                            markpos = 0
                            temprect = obj(MarkObj).r
                            selobjtype = objectindex(currentindex).objtype
                        End If
                    ElseIf objectindex(currentindex).objtype = LINEOBJECT1 Or objectindex(currentindex).objtype = LINEOBJECT2 Then
                        If SelectLine(obj(MarkObj).r, obj(MarkObj).penWidth, X, Y) = True Then
                            bTrack = True
                            markpos = 0
                            temprect = obj(MarkObj).r
                            selobjtype = objectindex(currentindex).objtype
                        End If
                    Else
                        If (temprect.Left <= X And temprect.Top <= Y And temprect.Right >= X And temprect.Bottom >= Y) Then
                            bTrack = True
                            markpos = 0
                            temprect = obj(MarkObj).r
                            selobjtype = objectindex(currentindex).objtype
                        End If
                    End If
                End If
            ElseIf nSelectObject > 0 Then

                ' With a group, a hit on any member's body selects the whole group for moving, so
                ' temprect becomes groupMinRect and selobjtype SelGroup3; the first matching
                ' member ends the loop.
                For i = 0 To formheader.nObject - 1
                    If objectindex(i).GrpNo = 1 Then

                        If objectindex(i).objtype = RECTOBJECT Or objectindex(i).objtype = CIRCLEOBJECT Then
                            If SelectRect(i, X, Y) = True Then
                                bTrack = True
                                markpos = 0
                                temprect = groupMinRect
                                selobjtype = SelGroup3
                                Exit For
                            End If
                        ElseIf objectindex(i).objtype = LINEOBJECT1 Or objectindex(i).objtype = LINEOBJECT2 Then
                            If SelectLine(obj(objectindex(i).objno).r, obj(objectindex(i).objno).penWidth, X, Y) = True Then
                                bTrack = True
                                markpos = 0
                                temprect = groupMinRect
                                selobjtype = SelGroup3
                                Exit For
                            End If
                        Else
                            If obj(objectindex(i).objno).r.Left <= X And obj(objectindex(i).objno).r.Top <= Y And obj(objectindex(i).objno).r.Right >= X And obj(objectindex(i).objno).r.Bottom >= Y Then
                                bTrack = True
                                markpos = 0
                                temprect = groupMinRect
                                selobjtype = SelGroup3
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If
        End If

        ' Preset to True so that a hit already found on the existing selection skips the miss
        ' handling below and keeps nSelectObject.
        bSearchingFlg = True
        If markpos = -1 Then  '選択していない場合

            ' A plain click on something new drops the old selection first, GrpNo flags included;
            ' a Ctrl-click keeps it so the hit object can be added or removed.
            If bCtrlKey = False Then
                MarkFree(-1, True)
                nSelectObject = 0
            End If

            currentindex = -1

            ' The first pass looks only at objects whose fieldType is 1 and the second only at
            ' fieldType 0, so a fieldType 1 object wins over a fieldType 0 object under the same
            ' point. Within a pass the scan runs from the highest index down and stops at the
            ' first hit.
            sSearching = 1
            For iPass = 0 To 1
                For i = formheader.nObject - 1 To 0 Step -1
                    ' Reset for each object, so a full pass without a hit leaves False and the
                    ' second pass runs. With no objects the loop body never runs, the flag keeps
                    ' the True set above and the second pass is skipped.
                    bSearchingFlg = False
                    If objectindex(i).fieldType = sSearching Then
                        MarkObj = objectindex(i).objno
                        ' Locked objects can still be picked by a plain click; only a Ctrl-click
                        ' passes over them.
                        If objectindex(i).locked = 0 Or bCtrlKey = False Then
                            temprect = SearchRectGet(obj(MarkObj).r, objectindex(i).objtype)
                            If objectindex(i).objtype = LINEOBJECT1 Or objectindex(i).objtype = LINEOBJECT2 Then
                                bSearchingFlg = SelectLine(temprect, obj(MarkObj).penWidth, X, Y)
                            ElseIf objectindex(i).objtype = RECTOBJECT Or objectindex(i).objtype = CIRCLEOBJECT Then
                                bSearchingFlg = SelectRect(i, X, Y)
                            Else
                                If temprect.Left <= X And temprect.Top <= Y And temprect.Right >= X And temprect.Bottom >= Y Then
                                    bSearchingFlg = True
                                End If
                            End If
                        End If

                        If bSearchingFlg = True Then
                            bTrack = True
                            temprect = obj(MarkObj).r
                            ' Ctrl-clicking an object that is already grouped removes it and
                            ' erases its handles; any other hit adds it and draws its handles.
                            If bCtrlKey = True And objectindex(i).GrpNo = 1 Then
                                objectindex(i).GrpNo = 0
                                MarkFree(i, False)
                            Else
                                objectindex(i).GrpNo = 1
                                MarkSet(i, False, Picture1)
                            End If

                            ' The group is recounted from the GrpNo flags rather than adjusted by
                            ' one. currentindex ends on the highest grouped index, which is the
                            ' selected object when the count is 1. groupMinRect starts as the hit
                            ' object's rectangle and is rebuilt below when two or more objects are
                            ' grouped.
                            nSelectObject = 0
                            currentindex = -1
                            groupMinRect = temprect

                            For j = 0 To formheader.nObject - 1
                                If objectindex(j).GrpNo = 1 Then
                                    nSelectObject = nSelectObject + 1
                                    currentindex = j
                                End If
                            Next j

                            If nSelectObject > 1 Then
                                currentindex = -1
                                markpos = 0
                                selobjtype = SelGroup3
                            ElseIf nSelectObject = 1 Then
                                markpos = 0
                                selobjtype = objectindex(currentindex).objtype
                            ElseIf nSelectObject = 0 Then
                                currentindex = -1
                                markpos = -1
                                selobjtype = -1
                                bTrack = False
                            End If

                            Exit For
                        End If
                    End If
                Next i
                If bSearchingFlg = True Then
                    Exit For
                End If
                sSearching = 0
            Next iPass
        End If

        ' A miss zeroes the count, so the mark handling below takes its last branch and
        ' MarkFree(-1, True) clears every GrpNo flag, even after a Ctrl-click on empty space.
        If bSearchingFlg = False Then
            nSelectObject = 0
        End If

        bSearchingLock = True
        ' The group bounds are rebuilt from all members, starting from extreme values so that the
        ' first member replaces every edge. bSearchingLock stays True only when every member is
        ' locked, and only then are the lock menu item and button checked.
        If nSelectObject > 1 Then
            groupMinRect.Left = 2147483647
            groupMinRect.Top = 2147483647
            groupMinRect.Right = -2147483648!
            groupMinRect.Bottom = -2147483648!
            maxPenWidth = 0

            For j = 0 To formheader.nObject - 1
                If objectindex(j).GrpNo = 1 Then
                    ' Every member is measured with SearchRectGet type 0, whatever its own type.
                    itemRect = SearchRectGet(obj(objectindex(j).objno).r, 0)
                    If objectindex(j).locked = 0 Then
                        bSearchingLock = False
                    End If

                    ' The reference edges come from the extreme members: a new leftmost member
                    ' supplies groupTopPosition and groupBottomPosition, and a new topmost member
                    ' supplies groupLeftPosition and groupRightPosition. With member A at Left
                    ' 100, Top 300 and member B at Left 400, Top 50, top alignment later uses A's
                    ' top, 300, and left alignment uses B's left, 400. On ties the lower index is
                    ' kept.
                    If groupMinRect.Left > itemRect.Left Then
                        groupMinRect.Left = itemRect.Left
                        groupTopPosition = itemRect.Top
                        groupBottomPosition = itemRect.Bottom
                    End If

                    If groupMinRect.Top > itemRect.Top Then
                        groupMinRect.Top = itemRect.Top
                        groupLeftPosition = itemRect.Left
                        groupRightPosition = itemRect.Right
                    End If
                    If groupMinRect.Right < itemRect.Right Then
                        groupMinRect.Right = itemRect.Right
                    End If
                    If groupMinRect.Bottom < itemRect.Bottom Then
                        groupMinRect.Bottom = itemRect.Bottom
                    End If

                    ' maxPenWidth keeps the widest pen among line members only.
                    If objectindex(j).objtype = LINEOBJECT1 Or objectindex(j).objtype = LINEOBJECT2 Then
                        If obj(objectindex(j).objno).penWidth > maxPenWidth Then
                            maxPenWidth = obj(objectindex(j).objno).penWidth
                        End If
                    End If
                End If
            Next j
            If bSearchingLock = True Then
                mnuObjectLock.Checked = True
                tsbObjectLock.Checked = True
            Else
                mnuObjectLock.Checked = False
                tsbObjectLock.Checked = False
            End If

            temprect = groupMinRect
            ' Erases every member's handles but keeps their GrpNo flags, since bRemoveSelect
            ' defaults to False.
            MarkFree(-1)
        ElseIf nSelectObject = 1 Then
            ' A single selection shows its own lock state.
            If objectindex(currentindex).locked = 1 Then
                mnuObjectLock.Checked = True
                tsbObjectLock.Checked = True
            Else
                mnuObjectLock.Checked = False
                tsbObjectLock.Checked = False
            End If

            MarkFree(currentindex)
        Else

            mnuObjectLock.Checked = False
            tsbObjectLock.Checked = False

            MarkFree(-1, True)
        End If

        ' MarkObj names the object whose rectangle supplies the drag points. It is -1 for a group
        ' or for no selection, and in those cases markpos can only be 0 or -1.
        If currentindex >= 0 Then
            MarkObj = objectindex(currentindex).objno
        Else
            MarkObj = -1
        End If

        ' markpos 0, a body hit, matches no case and leaves BasePoint and RectPoint as they were.
        Select Case markpos
            ' A press on empty space starts tracking from a zero-size rectangle at the press
            ' point.
            Case -1                                             '選択領域外の場合
                currentindex = -1
                temprect.Left = X
                temprect.Top = Y
                temprect.Right = X
                temprect.Bottom = Y
                bTrack = True

            ' BasePoint is the corner that stays put and RectPoint the corner that moves. For
            ' handle 1 on a rectangle with Left 100, Top 200, Right 500 and Bottom 600, BasePoint
            ' is (500, 600) and RectPoint is (100, 200).
            Case 1                                              '左上の場合
                BasePoint.X = obj(MarkObj).r.Right
                BasePoint.Y = obj(MarkObj).r.Bottom
                RectPoint.X = obj(MarkObj).r.Left
                RectPoint.Y = obj(MarkObj).r.Top

            ' Handles 2 and 5 both keep the bottom-left corner and move the top-right one, so the
            ' side handle is handled like the corner here.
            Case 2, 5
                BasePoint.X = obj(MarkObj).r.Left '右上、右中の場合
                BasePoint.Y = obj(MarkObj).r.Bottom
                RectPoint.X = obj(MarkObj).r.Right
                RectPoint.Y = obj(MarkObj).r.Top

            ' Handles 3 and 7 keep the top-right corner and move the bottom-left one.
            Case 3, 7                                           '左下、左中
                BasePoint.X = obj(MarkObj).r.Right
                BasePoint.Y = obj(MarkObj).r.Top
                RectPoint.X = obj(MarkObj).r.Left
                RectPoint.Y = obj(MarkObj).r.Bottom

            ' Handles 4, 6 and 8 keep the top-left corner and move the bottom-right one.
            Case 4, 6, 8                                        '右下、下、中の場合
                BasePoint.X = obj(MarkObj).r.Left
                BasePoint.Y = obj(MarkObj).r.Top
                RectPoint.X = obj(MarkObj).r.Right
                RectPoint.Y = obj(MarkObj).r.Bottom

        End Select

    End Sub
    'アクティブオブジェクトの表示解除
    Private Sub MarkFree(ByRef Index As Short, Optional ByRef bRemoveSelect As Boolean = False)

        ' Clears handles 1 to 8 of every grouped object and of the object at Index, and
        ' invalidates each one's mark(0) area on Picture1. With bRemoveSelect those objects also
        ' leave the group. An Index of -1 matches no object, so then only grouped objects are
        ' touched.
        Dim i, j As Short
        Dim Org As POINTAPI
        Dim prevMode As Integer
        Dim prevBKMode As Integer
        Dim DefExt, GrpExt As SIZE
        Dim temprect As RECT
        Dim pointpen(9) As Integer '
        Dim g As System.Drawing.Graphics
        Dim hDC As IntPtr

        ' The device context is taken from a Graphics object and given the logical mapping used
        ' for drawing: origin at logOrgX, logOrgY, with 14400 logical units spanning DpiX pixels
        ' across and DpiY down, so at 96 DPI one pixel is 150 units.
        g = System.Drawing.Graphics.FromHwnd(Picture1.Handle)
        hDC = g.GetHdc
        ' Each setter hands back the previous setting so it can be put back below.
        Call SetViewportOrgEx(hDC, logOrgX, logOrgY, Org)
        prevMode = SetMapMode(hDC, MM_ANISOTROPIC)
        prevBKMode = SetBkMode(hDC, TRANSPARENT)                              '背景モード（TRANSPARENT）
        Call SetWindowExtEx(hDC, 14400, 14400, GrpExt)
        Call SetViewportExtEx(hDC, DpiX, DpiY, DefExt)
        For i = 0 To formheader.nObject - 1
            If (0 < objectindex(i).GrpNo) Or (i = Index) Then
                If bRemoveSelect Then
                    objectindex(i).GrpNo = 0
                End If
                ' mark(0) is read first and kept, since it gives the area to invalidate; only
                ' handles 1 to 8 are zeroed.
                For j = 0 To 8
                    If j = 0 Then
                        temprect = objectindex(i).mark(0)
                    Else
                        objectindex(i).mark(j).Left = 0
                        objectindex(i).mark(j).Top = 0
                        objectindex(i).mark(j).Right = 0
                        objectindex(i).mark(j).Bottom = 0
                    End If
                    ' Invalidation runs once per object, after all its handles are cleared. Lines
                    ' pass their pen width converted to pixels and a third argument of 1; other
                    ' types pass 10 and 0.
                    If j = 8 Then
                        If objectindex(i).objtype <> LINEOBJECT1 And objectindex(i).objtype <> LINEOBJECT2 Then
                            LogInvalidateRect(temprect, 10, 0, Picture1)
                        Else
                            LogInvalidateRect(temprect, TwipsToPixel(obj(objectindex(i).objno).penWidth, DpiX), 1, Picture1)
                        End If

                    End If
                Next j
            End If
        Next i

        ' The mapping is put back in reverse order, and ReleaseHdc pairs with the GetHdc above
        ' before the Graphics is disposed.
        Call SetViewportOrgEx((hDC), Org.X, Org.Y, Org)
        Call SetWindowExtEx((hDC), GrpExt.cx, GrpExt.cy, GrpExt)
        Call SetViewportExtEx((hDC), DefExt.cx, DefExt.cy, DefExt)
        prevMode = SetMapMode(hDC, prevMode)
        prevBKMode = SetBkMode(hDC, prevBKMode)
        g.ReleaseHdc(hDC) : g.Dispose()


    End Sub
    ''' <summary>
    ''' Only in EXPAND_DISP mode does scrolling move the view. The logical origin shifts by the
    ''' change in scroll value, converted by TwipsToPixel, and the new value is kept for the next
    ''' change, so moving from 100 to 300 passes -200 to TwipsToPixel. The picture is refreshed only
    ''' while bScrollClick is set; otherwise only logOrgY changes here.
    ''' </summary>
    Private Sub VScroll1_Change(ByVal newScrollValue As Integer)
        If dispmode = EXPAND_DISP Then
            logOrgY = logOrgY + TwipsToPixel(giPreYscrPos - newScrollValue, DpiY)
            giPreYscrPos = newScrollValue
            If bScrollClick Then
                Picture1.Refresh()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same as the vertical handler, using logOrgX, giPreXscrPos and DpiX.
    ''' </summary>
    Private Sub HScroll1_Change(ByVal newScrollValue As Integer)
        If dispmode = EXPAND_DISP Then
            logOrgX = logOrgX + TwipsToPixel(giPreXscrPos - newScrollValue, DpiX)
            giPreXscrPos = newScrollValue
            If bScrollClick Then
                Picture1.Refresh()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Groups objects lying strictly inside GroupRect, or all unlocked ones when selectAll is 1. It then
    ''' sets the lock check marks and the selection type from the count.
    ''' </summary>
    Private Sub ObjectGroupCreate(ByRef selectAll As Short)
        'Data Definition
        Dim i, index As Integer
        Dim temprect As RECT
        Dim bAllLocked As Boolean
        Dim objno As Integer

        ' The count and bounds are rebuilt from scratch, with the bounds at extreme values so the
        ' first grouped object sets every edge. GrpNo is only ever set to 1 here, never cleared,
        ' so an object already grouped but outside the band keeps its flag without being counted.
        nSelectObject = 0
        groupMinRect.Left = 2147483647
        groupMinRect.Top = 2147483647
        groupMinRect.Right = -2147483648!
        groupMinRect.Bottom = -2147483648!
        bAllLocked = True
        maxPenWidth = 0
        For i = 0 To formheader.nObject - 1
            Select Case objectindex(i).objtype
                ' Only these seven types can join a group; any other type is passed over.
                Case LINEOBJECT1, LINEOBJECT2, RECTOBJECT, IMAGEOBJECT, BARCODEOBJECT, TEXTOBJECT, CIRCLEOBJECT

                    temprect = SearchRectGet(obj(objectindex(i).objno).r, 0)
                    ' And binds tighter than Or, so selectAll 1 takes every object of these types
                    ' whatever GroupRect is. The outer lock test still applies, so locked objects
                    ' are never grouped. Containment is strict, so an object touching the band
                    ' edge is left out.
                    If (temprect.Left > GroupRect.Left And temprect.Top > GroupRect.Top And temprect.Right < GroupRect.Right And temprect.Bottom < GroupRect.Bottom Or selectAll = 1) And objectindex(i).locked = 0 Then
                        If objectindex(i).locked = 0 Then '2004.3.24
                            bAllLocked = False
                        End If
                        objectindex(i).GrpNo = 1
                        nSelectObject = nSelectObject + 1 '0020
                        objno = objectindex(i).objno
                        index = i

                        ' Lines get MarkSet with True as the second argument, other types with
                        ' False.
                        If objectindex(i).objtype = LINEOBJECT1 Or objectindex(i).objtype = LINEOBJECT2 Then
                            MarkSet(i, True, Picture1)
                        Else
                            MarkSet(i, False, Picture1)
                        End If

                        ' Same reference-edge rule as in SearchObject: the leftmost object
                        ' supplies groupTopPosition and groupBottomPosition, the topmost supplies
                        ' groupLeftPosition and groupRightPosition, and ties keep the lower index.
                        If groupMinRect.Left > temprect.Left Then
                            groupMinRect.Left = temprect.Left
                            groupTopPosition = temprect.Top
                            groupBottomPosition = temprect.Bottom
                        End If
                        If groupMinRect.Top > temprect.Top Then
                            groupMinRect.Top = temprect.Top
                            groupLeftPosition = temprect.Left
                            groupRightPosition = temprect.Right
                        End If
                        If groupMinRect.Right < temprect.Right Then
                            groupMinRect.Right = temprect.Right
                        End If
                        If groupMinRect.Bottom < temprect.Bottom Then
                            groupMinRect.Bottom = temprect.Bottom
                        End If

                        If objectindex(i).objtype = LINEOBJECT1 Or objectindex(i).objtype = LINEOBJECT2 Then
                            If obj(objectindex(i).objno).penWidth > maxPenWidth Then
                                maxPenWidth = obj(objectindex(i).objno).penWidth
                            End If
                        End If
                    End If
            End Select
        Next i
        ' A group has no current index; it is set again below only when exactly one object was
        ' taken.
        currentindex = -1

        ' Two or more objects are shown by the group's bounding rectangle.
        If nSelectObject > 1 Then
            selobjtype = SelGroup3
            If bAllLocked = True Then
                mnuObjectLock.Checked = True
                tsbObjectLock.Checked = True
            Else
                mnuObjectLock.Checked = False
                tsbObjectLock.Checked = False
            End If

            ObjectPositionDisp(GROUPOBJECT, groupMinRect)
        ElseIf nSelectObject = 1 Then
            If bAllLocked = True Then
                mnuObjectLock.Checked = True
                tsbObjectLock.Checked = True
            Else
                mnuObjectLock.Checked = False
                tsbObjectLock.Checked = False
            End If

            ' index holds the last object taken, which is the only one when the count is 1; that
            ' object is shown through its own rectangle and GroupRect and groupMinRect are zeroed.
            currentindex = index
            selobjtype = objectindex(currentindex).objtype
            ObjectPositionDisp(objectindex(currentindex).objtype, obj(objectindex(currentindex).objno).r)
            GroupRect.Top = 0
            GroupRect.Left = 0
            GroupRect.Bottom = 0
            GroupRect.Right = 0
            groupMinRect.Top = 0
            groupMinRect.Left = 0
            groupMinRect.Bottom = 0
            groupMinRect.Right = 0
        Else
            mnuObjectLock.Checked = False
            tsbObjectLock.Checked = False

            ' Nothing taken: no selection type and an empty status bar panel 3.
            selobjtype = -1
            sbStatusBar.Panels(3).Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Aligns every grouped object to one reference edge: bdir 0 moves tops to groupTopPosition, 1
    ''' lefts to groupLeftPosition, 2 bottoms to groupBottomPosition and 3 rights to
    ''' groupRightPosition. Objects keep their size. groupMinRect takes the aligned edge, and its
    ''' opposite edge is rebuilt from the moved objects. nSelectObject is recounted from the grouped
    ''' objects of the seven handled types. Any other bdir moves nothing and only recounts.
    ''' </summary>
    Private Sub GroupPositionAdjust(ByRef bdir As Integer)

        Dim i, MoveX, MoveY As Integer

        Dim grouperect As RECT

        nSelectObject = 0
        Select Case bdir
            ' The opposite edge starts at an extreme value so the loop can widen it to the
            ' farthest moved object; the two edges across the other axis stay as they were, since
            ' alignment along one axis moves nothing along the other.
            Case 0 'TOP
                groupMinRect.Top = groupTopPosition
                groupMinRect.Bottom = -2147483648.0#
            Case 1 'LEFT
                groupMinRect.Left = groupLeftPosition
                groupMinRect.Right = -2147483648.0#
            Case 2 'BOTTOM
                groupMinRect.Bottom = groupBottomPosition
                groupMinRect.Top = 2147483647
            Case 3 'RIGHT
                groupMinRect.Right = groupRightPosition
                groupMinRect.Left = 2147483647
        End Select

        For i = 0 To formheader.nObject - 1
            If objectindex(i).GrpNo = 1 Then
                Select Case objectindex(i).objtype
                    Case RECTOBJECT, IMAGEOBJECT, BARCODEOBJECT, TEXTOBJECT, CIRCLEOBJECT
                        grouperect = obj(objectindex(i).objno).r
                        Select Case bdir
                            Case 0 'top
                                ' The rectangle is shifted, not resized: Top 500, Bottom 900 and
                                ' reference 200 give Top 200, Bottom 600. grouperect holds the old
                                ' values, so the order of the two assignments does not matter; the
                                ' group's opposite edge takes the moved one.
                                obj(objectindex(i).objno).r.Bottom = grouperect.Bottom + groupTopPosition - grouperect.Top
                                obj(objectindex(i).objno).r.Top = groupTopPosition
                                If obj(objectindex(i).objno).r.Bottom > groupMinRect.Bottom Then
                                    groupMinRect.Bottom = obj(objectindex(i).objno).r.Bottom
                                End If
                            Case 1 'left
                                obj(objectindex(i).objno).r.Right = grouperect.Right + groupLeftPosition - grouperect.Left
                                obj(objectindex(i).objno).r.Left = groupLeftPosition
                                If obj(objectindex(i).objno).r.Right > groupMinRect.Right Then
                                    groupMinRect.Right = obj(objectindex(i).objno).r.Right
                                End If
                            Case 2 'bottom
                                obj(objectindex(i).objno).r.Top = groupBottomPosition - grouperect.Bottom + grouperect.Top
                                obj(objectindex(i).objno).r.Bottom = groupBottomPosition
                                If obj(objectindex(i).objno).r.Top < groupMinRect.Top Then
                                    groupMinRect.Top = obj(objectindex(i).objno).r.Top
                                End If
                            Case 3 'right
                                obj(objectindex(i).objno).r.Left = groupRightPosition - grouperect.Right + grouperect.Left
                                obj(objectindex(i).objno).r.Right = groupRightPosition
                                If obj(objectindex(i).objno).r.Left < groupMinRect.Left Then
                                    groupMinRect.Left = obj(objectindex(i).objno).r.Left
                                End If
                        End Select

                        nSelectObject = nSelectObject + 1
                    Case LINEOBJECT1, LINEOBJECT2
                        ' A line's rectangle can hold its ends in either order, so the vertical
                        ' cases compare Top with Bottom before moving it.
                        grouperect = obj(objectindex(i).objno).r

                        Select Case bdir
                            Case 0 'top

                                ' When Top is the smaller value the line shifts like a rectangle.
                                ' Otherwise Bottom is the smaller end and goes to the reference:
                                ' with Top 900, Bottom 500 and reference 200, MoveY is -300,
                                ' Bottom becomes 200 and Top 600, and Top is then the value that
                                ' can widen groupMinRect.Bottom. Equal ends take the second branch
                                ' with the same result.
                                If grouperect.Top < grouperect.Bottom Then
                                    MoveX = 0
                                    MoveY = groupTopPosition - grouperect.Top
                                    obj(objectindex(i).objno).r.Bottom = grouperect.Bottom + MoveY
                                    obj(objectindex(i).objno).r.Top = groupTopPosition
                                    If obj(objectindex(i).objno).r.Bottom > groupMinRect.Bottom Then
                                        groupMinRect.Bottom = obj(objectindex(i).objno).r.Bottom
                                    End If

                                Else
                                    MoveX = 0
                                    MoveY = groupTopPosition - grouperect.Bottom
                                    obj(objectindex(i).objno).r.Bottom = groupTopPosition
                                    obj(objectindex(i).objno).r.Top = grouperect.Top + MoveY
                                    If obj(objectindex(i).objno).r.Top > groupMinRect.Bottom Then
                                        groupMinRect.Bottom = obj(objectindex(i).objno).r.Top
                                    End If
                                End If

                            Case 1 'left
                                ' Horizontal alignment does not check end order. Left
                                ' always goes to the reference here, as Right does for
                                ' right alignment, and the other end keeps its offset.
                                MoveX = groupLeftPosition - grouperect.Left
                                MoveY = 0
                                obj(objectindex(i).objno).r.Right = grouperect.Right + MoveX
                                obj(objectindex(i).objno).r.Left = groupLeftPosition
                                If obj(objectindex(i).objno).r.Right > groupMinRect.Right Then
                                    groupMinRect.Right = obj(objectindex(i).objno).r.Right
                                End If

                            Case 2 'bottom

                                ' For bottom alignment the larger end goes to groupBottomPosition
                                ' and the other keeps its offset; a line with Top 700, Bottom 300
                                ' and reference 1000 gets Top 1000 and Bottom 600.
                                If grouperect.Top < grouperect.Bottom Then
                                    MoveX = 0
                                    MoveY = groupBottomPosition - grouperect.Bottom
                                    obj(objectindex(i).objno).r.Top = grouperect.Top + MoveY
                                    obj(objectindex(i).objno).r.Bottom = groupBottomPosition
                                    If obj(objectindex(i).objno).r.Top < groupMinRect.Top Then
                                        groupMinRect.Top = obj(objectindex(i).objno).r.Top
                                    End If
                                Else
                                    MoveX = 0
                                    MoveY = groupBottomPosition - grouperect.Top
                                    obj(objectindex(i).objno).r.Top = groupBottomPosition
                                    obj(objectindex(i).objno).r.Bottom = grouperect.Bottom + MoveY
                                    If obj(objectindex(i).objno).r.Bottom < groupMinRect.Top Then
                                        groupMinRect.Top = obj(objectindex(i).objno).r.Bottom
                                    End If
                                End If

                            Case 3 'right
                                MoveX = groupRightPosition - grouperect.Right
                                MoveY = 0
                                obj(objectindex(i).objno).r.Left = grouperect.Left + MoveX
                                obj(objectindex(i).objno).r.Right = groupRightPosition
                                If obj(objectindex(i).objno).r.Left < groupMinRect.Left Then
                                    groupMinRect.Left = obj(objectindex(i).objno).r.Left
                                End If
                        End Select
                        ' Lines count toward nSelectObject just like the rectangle-based types.
                        nSelectObject = nSelectObject + 1
                End Select
            End If
        Next i

    End Sub
End Class
