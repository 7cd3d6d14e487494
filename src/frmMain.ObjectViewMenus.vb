' Handles the main form's object, view and canvas input: menu and toolbar clicks switch the
' drawing mode, lock state, display mode, grid and bar visibility, and Picture1 mouse and key
' events select, move, scroll and create objects. Objects live in two parallel global arrays,
' objectindex (per-entry flags such as objtype, GrpNo and locked, plus an objno pointer) and obj
' (rectangle and GDI handles), both counted by formheader.nObject. The global mode value and the
' Checked state of each mnuObject item and its tsbObject twin are kept in step: each mode switch
' unchecks the old mode's pair before checking the new one. Mouse-down sets shared state such as
' temprect, moveAdjust, orgx/orgy, bTrack and bLeftButtonClick, and bLeftButtonClick gates the
' double-click property dialogs.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form


    '************************************************************************
    Private Sub ObjectDelete(ByRef Index As Short, ByRef freeDib As Byte)
        '************************************************************************
        Dim objNum As Short
        Dim objindexTemp As Short
        Dim i As Short

        ' Deletes the objectindex entry at Index and the obj record it points to through objno,
        ' releasing its GDI handles and keeping both arrays packed. A locked entry is left
        ' untouched: nothing is counted, freed or shifted.
        If objectindex(Index).locked = 1 Then
            Exit Sub
        End If

        '変数化されているブロックは使っていた変数テーブルを１つ減らす
        objindexTemp = objectindex(Index).objno
        ' Entries with fieldType 1 are counted in nVariableField, so removing one lowers that
        ' count to keep it equal to the number of such entries.
        If objectindex(Index).fieldType = 1 Then
            nVariableField = nVariableField - 1
        End If

        '画像ブロックが削除されているので、画像ブロックが１ブロック減ります。
        If objectindex(Index).objtype = IMAGEOBJECT Then
            ' nImage counts IMAGEOBJECT entries in the same way and must drop with each deleted
            ' image.
            nImage = nImage - 1
        End If

        ' The DIB memory is freed only when freeDib is 1. With any other value, hDib is left as it is.
        If obj(objindexTemp).hDib > 0 And freeDib = 1 Then
            GlobalFree(obj(objindexTemp).hDib)
        End If

        'オブジェクトのハンドルを削除する
        If obj(objindexTemp).hfont > 0 Then
            ' Font, pen and brush handles are released only when above zero, so a record that
            ' never created one is skipped; the handle fields themselves are not reset here.
            DeleteObject(obj(objindexTemp).hfont)
        End If
        If obj(objindexTemp).hpen > 0 Then
            DeleteObject(obj(objindexTemp).hpen)
        End If
        If obj(objindexTemp).hbrush > 0 Then
            DeleteObject(obj(objindexTemp).hbrush)
        End If

        '上にシフト
        For i = objindexTemp To formheader.nObject - 2
            ' The two arrays are compacted separately because objindexTemp is the obj slot and
            ' Index is the objectindex position, and they need not match. Each loop copies element
            ' i+1 down to i, so the last live slot ends up duplicated and falls outside the live
            ' range once nObject is decremented.
            obj(i) = obj(i + 1)
        Next

        For i = Index To formheader.nObject - 2
            objectindex(i) = objectindex(i + 1)
        Next

        ' From here on nObject is the new count; bFormModify marks the form as changed.
        formheader.nObject = formheader.nObject - 1
        bFormModify = True

        Dim objno As Short

        ' Since obj slots above objindexTemp moved down by one, each objno pointing past the
        ' removed slot is decremented. Example: removing obj slot 2 of five moves slots 3 and 4 to
        ' 2 and 3, so an entry with objno 4 becomes 3, while objno 0 or 1 stays.
        For i = 0 To formheader.nObject - 1

            objno = objectindex(i).objno
            If objno > objindexTemp Then
                objectindex(i).objno = objectindex(i).objno - 1
            End If
        Next

        'オブジェクト配列かオブジェクトインデックス配列の予約オブジェクト数を越えたかを確認
        If formheader.nObject + 14 < nDim Then
            'そうであれば10個分配列を減らしてredim preserve
            nDim = nDim - 10
            ' Arrays shrink in steps of 10 only when more than 14 spare slots exist, so at least
            ' five remain above nObject afterwards. Example: nObject 25 with nDim 40 gives 39 <
            ' 40, so nDim becomes 30; nObject 26 gives 40, which is not below 40, so nothing
            ' changes.
            ReDim Preserve obj(nDim)
            ReDim Preserve objectindex(nDim)
            ' Both helpers are called with the new bound after both ReDim Preserve steps.
            Call PreserveObjArray(nDim)
            Call PreserveObjectindexArray(nDim)

        End If

    End Sub
    '****************************************************************************
    Public Sub mnuObjectImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuObjectImage.Click
        '***************************************************************************

        Dim fileName As String


        ' Image insertion is refused when the object table is full; mode is reset to select and
        ' the select menu item and toolbar button are checked.
        If formheader.nObject >= MAXOBJECT Then
            MsgBox(My.Resources.str5105, MsgBoxStyle.Exclamation, appTitle)
            mode = MODE_SELECT
            mnuObjectSelect.Checked = True
            tsbObjectSelect.Checked = True
            Exit Sub
        End If

        '開発第４次 ver1.0.5.4
        Select Case mode
            ' Clears the check pair of the active mode. Image insertion has no mode of its own:
            ' each exit path below sets MODE_SELECT and checks the select pair.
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
                mnuObjectCircle.Checked = False
                tsbObjectCircle.Checked = False
            Case MODE_BARCODE
                mnuObjectBarcode.Checked = False
                tsbObjectBarcode.Checked = False
            Case MODE_TEXT
                mnuObjectText.Checked = False
                tsbObjectText.Checked = False
        End Select

        With dlgCommonDialogOpen
            .ShowReadOnly = False
            .Filter = My.Resources.str5303 & "|" & My.Resources.str5304
            ' FilterIndex is one-based, so 2 preselects the second filter of the combined string
            ' built from two resource strings joined with a pipe.
            .FilterIndex = 2
            .FileName = ""
        End With

        Dim dlgResult As DialogResult = dlgCommonDialogOpen.ShowDialog()
        ' Cancelling returns to select mode without adding anything.
        If dlgResult = DialogResult.Cancel Then
            mode = MODE_SELECT
            mnuObjectSelect.Checked = True
            tsbObjectSelect.Checked = True
            Exit Sub
        End If

        fileName = dlgCommonDialogOpen.FileName

        ' ImageAdd receives the chosen path; afterwards the mode returns to select, so each menu
        ' click inserts at most one image.
        ImageAdd(fileName)

        mode = MODE_SELECT
        mnuObjectSelect.Checked = True
        tsbObjectSelect.Checked = True

    End Sub
    '**********************************************************
    Public Sub mnuObjectLine1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuObjectLine1.Click
        '**********************************************************
        Select Case mode
            ' There is no case for MODE_LINE1, so clicking while already in that mode unchecks
            ' nothing and the lines below re-check the same pair. The same pattern repeats in each
            ' mode handler below.
            Case MODE_SELECT
                mnuObjectSelect.Checked = False
                tsbObjectSelect.Checked = False
            Case MODE_LINE2
                mnuObjectLine2.Checked = False
                tsbObjectLine2.Checked = False
            Case MODE_RECT
                mnuObjectRect.Checked = False
                tsbObjectRect.Checked = False
            Case MODE_CIRCLE
                mnuObjectCircle.Checked = False
                tsbObjectCircle.Checked = False
            Case MODE_BARCODE
                mnuObjectBarcode.Checked = False
                tsbObjectBarcode.Checked = False
            Case MODE_TEXT
                mnuObjectText.Checked = False
                tsbObjectText.Checked = False
        End Select

        ' Setting mode after clearing the old pair keeps one mode pair checked; Picture1_MouseDown
        ' branches on mode to decide whether a press selects or starts drawing.
        mode = MODE_LINE1
        mnuObjectLine1.Checked = True
        tsbObjectLine1.Checked = True

    End Sub
    '**********************************************************
    Public Sub mnuObjectLine2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuObjectLine2.Click
        '**********************************************************

        Select Case mode
            Case MODE_SELECT
                mnuObjectSelect.Checked = False
                tsbObjectSelect.Checked = False
            Case MODE_LINE1
                mnuObjectLine1.Checked = False
                tsbObjectLine1.Checked = False
            Case MODE_RECT
                mnuObjectRect.Checked = False
                tsbObjectRect.Checked = False
            Case MODE_CIRCLE
                mnuObjectCircle.Checked = False
                tsbObjectCircle.Checked = False
            Case MODE_BARCODE
                mnuObjectBarcode.Checked = False
                tsbObjectBarcode.Checked = False
            Case MODE_TEXT
                mnuObjectText.Checked = False
                tsbObjectText.Checked = False
        End Select

        ' MODE_LINE2 goes through the same drawing branch of Picture1_MouseDown as MODE_LINE1;
        ' only the mode value differs.
        mode = MODE_LINE2
        mnuObjectLine2.Checked = True
        tsbObjectLine2.Checked = True

    End Sub
    'Added 2008 Spring New from mnuItem_Click index 34
    'Added for lock objects.Ver1.2.02 & V5-3-1
    '**********************************************************
    Public Sub mnuObjectLock_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuObjectLock.Click
        '**********************************************************
        Dim i As Integer

        ' With nothing selected the lock check pair is cleared and no entry changes.
        If nSelectObject <= 0 Then
            mnuObjectLock.Checked = False
            tsbObjectLock.Checked = False
            Exit Sub
        End If

        ' The menu check state decides the direction: unchecked means lock every entry whose GrpNo
        ' is 1, checked means unlock those entries, and the check pair is then flipped to match.
        ' Entries with other GrpNo values keep their locked flag.
        If mnuObjectLock.Checked = False Then
            For i = 0 To formheader.nObject - 1
                If objectindex(i).GrpNo = 1 Then
                    objectindex(i).GrpNo = 1
                    objectindex(i).locked = 1
                End If

            Next
            mnuObjectLock.Checked = True
            tsbObjectLock.Checked = True
        Else
            For i = 0 To formheader.nObject - 1
                If objectindex(i).GrpNo = 1 Then
                    objectindex(i).locked = 0
                End If

            Next
            mnuObjectLock.Checked = False
            tsbObjectLock.Checked = False

        End If

        ' Undo information is cleared after either direction, but not on the early exit above.
        Call UndoInfoClear()

    End Sub
    '**********************************************************
    Public Sub mnuObjectRect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuObjectRect.Click
        '**********************************************************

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
            Case MODE_CIRCLE
                mnuObjectCircle.Checked = False
                tsbObjectCircle.Checked = False
            Case MODE_BARCODE
                mnuObjectBarcode.Checked = False
                tsbObjectBarcode.Checked = False
            Case MODE_TEXT
                mnuObjectText.Checked = False
                tsbObjectText.Checked = False
        End Select

        ' MODE_RECT is one of the drawing modes for which Picture1_MouseDown starts a zero-size
        ' temprect.
        mode = MODE_RECT
        mnuObjectRect.Checked = True
        tsbObjectRect.Checked = True

    End Sub
    '**********************************************************
    Public Sub mnuObjectSelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuObjectSelect.Click
        '**********************************************************

        Select Case mode
            ' The empty MODE_SELECT case means nothing is cleared when select mode is already
            ' active; the select pair is then checked again below.
            Case MODE_SELECT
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
                mnuObjectCircle.Checked = False
                tsbObjectCircle.Checked = False
            Case MODE_BARCODE
                mnuObjectBarcode.Checked = False
                tsbObjectBarcode.Checked = False
            Case MODE_TEXT
                mnuObjectText.Checked = False
                tsbObjectText.Checked = False
        End Select

        mode = MODE_SELECT
        mnuObjectSelect.Checked = True
        tsbObjectSelect.Checked = True

    End Sub
    '************************************************************
    Public Sub mnuObjectText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuObjectText.Click
        '**********************************************************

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
                mnuObjectCircle.Checked = False
                tsbObjectCircle.Checked = False
            Case MODE_BARCODE
                mnuObjectBarcode.Checked = False
                tsbObjectBarcode.Checked = False
            ' Empty case: already in text mode, nothing to clear.
            Case MODE_TEXT
        End Select

        mode = MODE_TEXT
        mnuObjectText.Checked = True
        tsbObjectText.Checked = True

    End Sub
    '************************************************************
    'Added for unlock selected objects.
    Public Sub mnuObjectUnlock_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuObjectUnlock.Click
        '**********************************************************
        Dim index As Short

        ' Unlike the lock toggle, this clears locked on every entry, selected or not, and it does
        ' not clear undo information.
        For index = 0 To formheader.nObject - 1
            If objectindex(index).locked = 1 Then
                objectindex(index).locked = 0
            End If
        Next

        ' The lock check pair is cleared so the next lock click takes the locking branch.
        mnuObjectLock.Checked = False
        tsbObjectLock.Checked = False

    End Sub
    '**********************************************************
    Public Sub mnuViewAllDisp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewAllDisp.Click
        '**********************************************************
        Dim ret As Boolean
        Dim index As Short


        ' modPaint.AllDisp reports whether the view changed; on False nothing here is touched, so
        ' check marks and selection marks keep their previous state.
        ret = modPaint.AllDisp(Picture1, VScroll1, HScroll1)
        If ret = True Then

            ' The two display-mode checks are mutually exclusive.
            mnuViewAllDisp.Checked = True
            mnuViewExpandDisp.Checked = False

            ' Selection marks are redrawn for every entry with GrpNo above 0 after the display
            ' mode changed, then the canvas is repainted once.
            For index = 0 To formheader.nObject - 1
                If objectindex(index).GrpNo > 0 Then
                    Call MarkSet(index, False, Picture1)
                End If
            Next
            Picture1.Refresh()
        End If

    End Sub
    '**********************************************************
    Public Sub mnuViewExpandDisp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewExpandDisp.Click
        '**********************************************************
        Dim ret As Boolean
        Dim index As Short

        ' Mirror of the all-display handler: only a True result from modPaint.ExpandDisp flips the
        ' checks and re-marks the selection.
        ret = modPaint.ExpandDisp(Picture1, VScroll1, HScroll1)
        If ret = True Then
            mnuViewAllDisp.Checked = False
            mnuViewExpandDisp.Checked = True

            For index = 0 To formheader.nObject - 1
                If objectindex(index).GrpNo > 0 Then
                    Call MarkSet(index, False, Picture1)
                End If
            Next
            Picture1.Refresh()

        End If

    End Sub
    '**********************************************************
    Private Sub mnuViewOptions_Click()
        '**********************************************************


    End Sub
    '************************************************************
    Public Sub mnuViewGridAdjust_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewGridAdjust.Click
        '**********************************************************
        If mnuViewGridAdjust.Checked = True Then
            ' Only the check state is toggled here; nothing is repainted.
            mnuViewGridAdjust.Checked = False
        Else
            mnuViewGridAdjust.Checked = True
        End If

    End Sub
    '************************************************************
    Public Sub mnuViewGridDisp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewGridDisp.Click
        '************************************************************


        If mnuViewGridDisp.Checked = True Then
            mnuViewGridDisp.Checked = False
        Else
            mnuViewGridDisp.Checked = True
        End If

        ' Picture1 is repainted so the canvas reflects the new grid display setting.
        Picture1.Refresh()

    End Sub
    '**********************************************************
    Public Sub mnuViewGridSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewGridSetup.Click
        '**********************************************************

        Dim f As New frmGridset

        f.ShowDialog()
        ' bOk is a shared flag read after the modal frmGridset closes; the canvas is repainted
        ' only when it is True.
        If bOk = True Then
            Picture1.Refresh()
        End If

    End Sub
    '**********************************************************
    Public Sub mnuViewStatusBar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewStatusBar.Click
        '**********************************************************

        If mnuViewStatusBar.Checked = True Then
            sbStatusBar.Visible = False
            mnuViewStatusBar.Checked = False
        Else
            sbStatusBar.Visible = True
            mnuViewStatusBar.Checked = True
        End If

        ' frmMain_Resize is called directly so the layout is recomputed with the new status bar
        ' visibility.
        frmMain_Resize(Me, New System.EventArgs())

    End Sub
    '***********************************************************
    Public Sub mnuViewToolbar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewToolbar.Click
        '**********************************************************

        If mnuViewToolbar.Checked = True Then
            tsMenuToolStrip.Visible = False
            mnuViewToolbar.Checked = False
            ' ptoolbarheight holds 0 while the toolbar is hidden and the strip's height while it
            ' is shown.
            ptoolbarheight = 0
        Else
            tsMenuToolStrip.Visible = True
            mnuViewToolbar.Checked = True
            ptoolbarheight = tsMenuToolStrip.Height
        End If

        ' Layout is recomputed right after ptoolbarheight changes.
        frmMain_Resize(Me, New System.EventArgs())

    End Sub
    '**********************************************************
    Private Sub Picture1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Picture1.DoubleClick
        '**********************************************************
        Dim r As RECT
        Dim index As Short

        Dim f As frmTextProperty
        Dim f2 As frmBarcodeProperty
        Dim f3 As frmImageProperty
        Dim f4 As frmGraphicsProperty

        ' Property dialogs open only for a current object and only when bLeftButtonClick is set,
        ' which Picture1_MouseDown does for a left press and the Enter key branch does before
        ' calling here. The flag is cleared next, so another dialog needs a new press.
        If currentindex < 0 Or bLeftButtonClick = False Then
            Exit Sub
        End If

        '2009 Autumn ver1.2.05K20K21K27
        bLeftButtonClick = False

        ' The dialog is chosen by objtype; the two line types, rectangle and circle share one
        ' graphics property form. Each dialog is modal and disposed after it closes.
        Select Case objectindex(currentindex).objtype
            Case LINEOBJECT1, LINEOBJECT2, RECTOBJECT, CIRCLEOBJECT
                f4 = New frmGraphicsProperty
                f4.ShowDialog()
                f4.Dispose()

            Case IMAGEOBJECT
                ' The old rectangle is captured before the dialog runs, so the area the object
                ' used to cover can be invalidated if it changed.
                r = obj(objectindex(currentindex).objno).r
                f3 = New frmImageProperty
                f3.ShowDialog()
                f3.Dispose()

                '2010 Autumn ver1.2.0.4K11 K12
                If bChange Then
                    ' Runs only when bChange was set by the time the dialog closed.
                    Call LogInvalidateRect(r, 10, 0, Picture1)
                End If

            Case BARCODEOBJECT
                r = obj(objectindex(currentindex).objno).r
                f2 = New frmBarcodeProperty
                f2.ShowDialog()
                f2.Dispose()

                '2009 Autumn ver1.2.05K20K21-27 2010 Mid 2K02-4
                If bChange = True And obj(objectindex(currentindex).objno).barcodeType = 8 Then
                    ' For barcodes the old area is invalidated only when bChange is set and
                    ' barcodeType is 8.
                    Call LogInvalidateRect(r, 10, 0, Picture1)
                End If
            Case TEXTOBJECT
                ' Text objects get no invalidation of their old area here.
                f = New frmTextProperty
                f.ShowDialog()
                f.Dispose()
        End Select

        ' bChange is read after the dialog closes and reset here, so the next dialog starts from
        ' False.
        If bChange = True Then
            bChange = False

            ' ver1.1.06
            bFormModify = True
            '2010 Autumn ver1.2.0.4K11-12
            Call MarkSet(currentindex, True, Picture1)

            ' The status position display is refreshed from the object's current rectangle, and
            ' focus is returned to Picture1 afterwards.
            Call ObjectPositionDisp(objectindex(currentindex).objtype, obj(objectindex(currentindex).objno).r)

            ' 2011Spring
            Call Picture1.Focus()

        End If


    End Sub
    '********************************************************************************
    Private Sub Picture1_KeyDown(ByRef KeyCode As Short, ByRef Shift As Short)
        '********************************************************************************
        Dim shiftFlag As Boolean
        Dim prevX As Integer
        Dim prevY As Integer
        Dim nextX As Integer
        Dim nextY As Integer

        ' 2009Autumn K21-1
        If selobjtype <> SelGroup3 And currentindex >= 0 Then
            ' A locked current object blocks every key except Enter, so it can still open its
            ' property dialog but cannot be moved, and the scrolling keys are blocked too. Group
            ' selections (SelGroup3) skip this check.
            If objectindex(currentindex).locked = 1 And KeyCode <> Keys.Enter Then
                Exit Sub
            End If
        End If

        ' Shift is a VB6-style bit mask; shiftFlag is True when its Shift bit is set and is passed
        ' on to ObjectMove.
        shiftFlag = ((Shift And VB6.ShiftConstants.ShiftMask) > 0)
        Select Case KeyCode
            Case Keys.Enter
                ' Enter reuses the double-click path; bLeftButtonClick is set first because
                ' Picture1_DoubleClick exits without it.
                bLeftButtonClick = True
                Call Picture1_DoubleClick(Picture1, New System.EventArgs())
                Exit Sub
            Case Keys.Left      'Left
                If nSelectObject > 0 Then
                    ' ObjectMove direction codes used here: 0 up, 1 down, 2 left, 3 right. With no
                    ' selection the arrow keys scroll instead.
                    Call ObjectMove(2, shiftFlag)
                Else
                    With HScroll1
                        If .Value <> .Minimum Then
                            ' Scrolling steps by 72 and clamps at Minimum. logOrgX is
                            ' TwipsToPixel(8 - Value), so the origin moves opposite to the scroll
                            ' value; example: Value 100 becomes 28 and logOrgX becomes
                            ' TwipsToPixel(-20). giPreXscrPos remembers the value just applied.
                            If .Minimum <= .Value - 72 Then .Value = .Value - 72 Else .Value = .Minimum
                            logOrgX = TwipsToPixel(8 - .Value, DpiX)
                            giPreXscrPos = .Value
                            Call Picture1.Refresh()
                        End If
                    End With
                End If
            Case Keys.Up   'Up
                If nSelectObject > 0 Then
                    Call ObjectMove(0, shiftFlag)
                Else
                    With VScroll1
                        If .Enabled = True AndAlso .Value <> .Minimum Then
                            If .Minimum <= .Value - 72 Then .Value = .Value - 72 Else .Value = .Minimum
                            logOrgY = TwipsToPixel(8 - .Value, DpiX)
                            giPreYscrPos = .Value
                            Call Picture1.Refresh()
                        End If
                    End With
                End If
            Case Keys.Right     'Right
                If nSelectObject > 0 Then
                    Call ObjectMove(3, shiftFlag)
                Else
                    With HScroll1
                        If .Value <> (.Maximum - .LargeChange + 1) Then
                            ' The highest value a WinForms scroll bar reaches by user interaction
                            ' is Maximum - LargeChange + 1, so that is the limit. Example: Maximum
                            ' 1000 and LargeChange 200 give 801; from Value 760 a step of 72 would
                            ' reach 832, so Value is set to 801 instead.
                            If (.Maximum - .LargeChange + 1) >= .Value + 72 Then .Value = .Value + 72 Else .Value = .Maximum - .LargeChange + 1
                            logOrgX = TwipsToPixel(8 - .Value, DpiX)
                            giPreXscrPos = .Value
                            Call Picture1.Refresh()
                        End If
                    End With
                End If
            Case Keys.Down     'Down
                If nSelectObject > 0 Then
                    Call ObjectMove(1, shiftFlag)
                Else
                    With VScroll1
                        If .Value <> (.Maximum - .LargeChange + 1) Then
                            ' Same clamp as the Right key, applied to the vertical bar and
                            ' logOrgY.
                            If (.Maximum - .LargeChange + 1) >= .Value + 72 Then .Value = .Value + 72 Else .Value = .Maximum - .LargeChange + 1
                            logOrgY = TwipsToPixel(8 - .Value, DpiX)
                            giPreYscrPos = .Value
                            Call Picture1.Refresh()
                        End If
                    End With
                End If
            Case Keys.PageUp    'PageUp
                With VScroll1
                    If .Value <> .Minimum Then
                        ' Page keys scroll vertically by 360 whether or not objects are selected,
                        ' with the same clamps as the arrow keys.
                        If .Minimum <= .Value - 360 Then .Value = .Value - 360 Else .Value = .Minimum
                        logOrgY = TwipsToPixel(8 - .Value, DpiX)
                        giPreYscrPos = .Value
                        Call Picture1.Refresh()
                    End If
                End With
            Case Keys.PageDown     'PageDown
                With VScroll1
                    If .Value <> .Maximum - .LargeChange + 1 Then
                        '2008 Summer
                        If (.Maximum - .LargeChange + 1) >= .Value + 360 Then .Value = .Value + 360 Else .Value = .Maximum - .LargeChange + 1
                        logOrgY = TwipsToPixel(8 - .Value, DpiX)
                        giPreYscrPos = .Value
                        Call Picture1.Refresh()
                    End If
                End With
            Case Else
                ' Other keys are ignored.
                Exit Sub
        End Select
    End Sub
    '********************************************************************************
    Private Sub Picture1_KeyUp(ByRef KeyCode As Short, ByRef Shift As Short)
        '********************************************************************************
        Dim index As Short


        'Change 1.2.03
        If Not ((KeyCode = Keys.Enter) Or (KeyCode = Keys.Left) Or (KeyCode = Keys.Up) Or (KeyCode = Keys.Right) Or (KeyCode = Keys.Down) Or (KeyCode = Keys.PageUp) Or (KeyCode = Keys.Down) Or (KeyCode = Keys.PageDown)) Then
            ' Only the navigation keys and Enter lead to the re-mark below; any other key release
            ' returns at once.
            Exit Sub
        End If

        ' After a key moves or scrolls, selection marks are redrawn: a single selection through
        ' MarkSet with True for currentindex, a SelGroup3 group through MarkSet with False for
        ' each entry whose GrpNo is above 0.
        If nSelectObject > 0 Then
            If selobjtype <> SelGroup3 Then
                Call MarkSet(currentindex, True, Picture1)
            Else
                For index = 0 To formheader.nObject - 1
                    If objectindex(index).GrpNo > 0 Then
                        Call MarkSet(index, False, Picture1)
                    End If
                Next
            End If
        End If

    End Sub
    '********************************************************************************
    Private Sub Picture1_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Picture1.MouseDown
        '********************************************************************************
        Dim button As Short = eventArgs.Button \ &H100000
        Dim index2 As Short
        Dim index As Short
        Dim point As POINTAPI   '2009 AutumnDE
        ' Dividing ModifierKeys by &H10000 maps Keys.Shift, Keys.Control and Keys.Alt to 1, 2 and
        ' 4, the same bits as VB6 ShiftConstants, so the masks below can test it. The button is
        ' reduced by dividing by &H100000, and each comparison divides the MouseButtons value the
        ' same way.
        Dim shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = VB6.FromPixelsUserX(eventArgs.X, 0, 230, 232)
        Dim y As Single = VB6.FromPixelsUserY(eventArgs.Y, 0, 167, 169)

        ' ver1
        x = PixelToTwips(eventArgs.X - logOrgX, DpiX)
        ' The pointer position is converted to twips relative to the scrolled origin
        ' logOrgX/logOrgY; these values replace the ones set in the declarations.
        y = PixelToTwips(eventArgs.Y - logOrgY, DpiY)

        ' mod for v2.10 start 2014/4/21
        Picture1.Focus()

        ' Presses are ignored while form editing is off or when the point lies outside the Short
        ' range -32768 to 32767.
        If bFormEdit = False Then
            ' Do Nothing
        ElseIf x < -32768 Or y < -32768 Or x > 32767 Or y > 32767 Then
            ' Do Nothing

            ' ver1
        ElseIf button = System.Windows.Forms.MouseButtons.Left \ &H100000 Then
            ' Shift and Ctrl state at press time is kept in bShiftKey and bCtrlKey.
            If (shift And VB6.ShiftConstants.ShiftMask) = VB6.ShiftConstants.ShiftMask Then
                bShiftKey = True
            Else
                bShiftKey = False
            End If
            If (shift And VB6.ShiftConstants.CtrlMask) = VB6.ShiftConstants.CtrlMask Then
                bCtrlKey = True
            Else
                bCtrlKey = False
            End If
            ' Setting bLeftButtonClick arms Picture1_DoubleClick for this press.
            bLeftButtonClick = True

            ' In drawing modes the press point is snapped through GetGridAdjustPoint before use;
            ' in select mode the raw point is used for hit testing.
            If mode <> MODE_SELECT Then
                point.X = CInt(x)
                point.Y = CInt(y)
                point = GetGridAdjustPoint(point)
                x = point.X
                y = point.Y
            End If

            Select Case mode
                Case MODE_SELECT
                    ' markpos, selobjtype, currentindex and temprect are read right after
                    ' SearchObject; markpos 0 is handled as a move and 1 to 8 as a resize handle
                    ' below.
                    Call SearchObject(x, y)

                    '2009Autumn K12
                    If markpos >= 0 And markpos < 9 Then
                        If selobjtype <> SelGroup3 Then
                            '2010
                            If objectindex(currentindex).locked = 1 Then
                                ' A locked single object cannot be dragged: bTrack is turned off
                                ' and its position and marks are shown unchanged.
                                bTrack = False
                                Call ObjectPositionDisp(objectindex(currentindex).objtype, obj(objectindex(currentindex).objno).r)
                                Call MarkSet(currentindex, False, Picture1)
                            End If
                        Else
                            For index = 0 To formheader.nObject - 1
                                ' One locked member with GrpNo 1 is enough to stop tracking the
                                ' whole group, and status panel 3 is cleared.
                                If (objectindex(index).GrpNo = 1) And (objectindex(index).locked = 1) Then
                                    bTrack = False
                                    sbStatusBar.Panels(3).Text = ""
                                    Exit For
                                End If
                            Next
                        End If
                    End If


                    If markpos = 0 Then
                        ' Move start: moveAdjust starts from temprect's top-left corner and is
                        ' passed through ModGet; bFirst is set.
                        moveAdjust.x = temprect.Left ' change from center to MDR ver1 K5
                        moveAdjust.y = temprect.Top
                        moveAdjust = ModGet(moveAdjust)
                        bFirst = True

                        ' 2009Spring
                    ElseIf markpos > 0 And markpos < 9 Then
                        ' ver1
                        point.X = CInt(x)
                        ' Resize start: the press point is snapped to the grid and stored both as
                        ' orgx/orgy and as prevx/prevy, so origin and previous point start out
                        ' equal.
                        point.Y = CInt(y)
                        point = GetGridAdjustPoint(point)
                        orgx = point.X : prevx = orgx
                        orgy = point.Y : prevy = orgy
                        bFirst = True
                    End If
                Case MODE_LINE1, MODE_LINE2, MODE_RECT, MODE_CIRCLE, MODE_BARCODE, MODE_TEXT
                    ' Creating an object is refused when nObject has reached MAXOBJECT, returning
                    ' to select mode.
                    If formheader.nObject >= MAXOBJECT Then
                        MsgBox(My.Resources.str5105, MsgBoxStyle.Exclamation, appTitle)
                        mode = MODE_SELECT
                        mnuObjectSelect.Checked = True
                        tsbObjectSelect.Checked = True
                        Exit Sub
                    End If
                    If mode = MODE_BARCODE Then
                        index2 = GetBarcodeObjectCount()
                        ' Barcodes have their own cap: with 20 or more barcode objects present,
                        ' the press is refused the same way. Example: 19 existing allows one more,
                        ' 20 does not.
                        If index2 >= 20 Then
                            MsgBox(My.Resources.str5125, MsgBoxStyle.Exclamation, appTitle)
                            mode = MODE_SELECT
                            mnuObjectSelect.Checked = True
                            tsbObjectSelect.Checked = True
                            Exit Sub
                        End If
                    End If
                    ' A new object starts as a zero-size rectangle at the snapped press point;
                    ' MarkFree(-1, True) is called and bTrack is set.
                    temprect.Left = x
                    temprect.Top = y
                    temprect.Right = x
                    temprect.Bottom = y
                    Call MarkFree(-1, True)
                    bTrack = True
            End Select

            ' ver1 start K1
        ElseIf button = System.Windows.Forms.MouseButtons.Right \ &H100000 Then
            ' The right button toggles the display mode: expanded switches back to all-display,
            ' otherwise orgx/orgy receive the press point before the expand handler runs.
            ' bRightButtonClick is True only while that handler call runs.
            bRightButtonClick = True    'change 1.2.03'
            bLeftButtonClick = False

            If dispmode = EXPAND_DISP Then
                Call mnuViewAllDisp_Click(mnuViewAllDisp, New System.EventArgs())
            Else
                orgx = x 'Change1.2.03
                orgy = y 'Change1.2.03

                Call mnuViewExpandDisp_Click(mnuViewExpandDisp, New System.EventArgs())
            End If
            bRightButtonClick = False   'change 1.2.03
            ' ver1 start K1
        Else
            ' Any other button cancels a pending double-click.
            bLeftButtonClick = False
        End If
    End Sub

End Class
