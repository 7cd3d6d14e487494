' Adds text and image objects to the layout, copies and pastes selected objects, and handles the
' drawing surface's paint, key and resize events and the toolbar buttons. New objects go at index
' formheader.nObject of the parallel obj and objectindex arrays; each entry's objno points at its
' obj slot, and GrpNo 1 with nSelectObject marks the selection. TextAdd and ImageAdd take their
' settings from the shared tempObj. Copy fills ObjindexCopyTbl and ObjCopyTbl with the selected
' non-image objects and clears the system clipboard, so a later paste uses those tables unless
' text has been put on the clipboard since. Each add and each table paste ends with UndoInfoSet.
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends one text object holding s inside r, styled from tempObj, and makes it the only
    ''' selected object.
    ''' </summary>
    Private Sub TextAdd(ByRef r As RECT, ByRef s As String)

        Dim NewIndex As Short

        Dim lb As LOGBRUSH

        Dim retval As Integer

        ' The arrays run from 0 to nDim, so they are full when nObject reaches nDim + 1; they then
        ' grow by 10, e.g. nDim 9 with 10 objects becomes nDim 19 with 20 slots.
        If formheader.nObject >= (nDim + 1) Then
            nDim = nDim + 10
            ReDim Preserve obj(nDim)
            ReDim Preserve objectindex(nDim)
            PreserveObjArray(nDim)
            PreserveObjectindexArray(nDim)
        End If

        bFormModify = True
        Call MarkFree(-1, True)

        ' The index entry and the obj slot are both the old count, so objno points at the same
        ' position; the count is raised before the object is filled in.
        currentindex = formheader.nObject       'add 96.11.07
        NewIndex = formheader.nObject           'textobject create
        formheader.nObject = formheader.nObject + 1
        objectindex(currentindex).fieldType = tempFieldType
        objectindex(currentindex).objno = NewIndex
        objectindex(currentindex).objtype = TEXTOBJECT      'text object
        objectindex(currentindex).locked = 0    'unlock

        mnuObjectLine2.Checked = False

        selobjtype = TEXTOBJECT                          'add 96.11.07

        ' GrpNo 1 together with nSelectObject = 1 leaves the new text as the only selected object.
        objectindex(currentindex).GrpNo = 1      '96.11.07
        nSelectObject = 1

        'copy rect to work area                     'add 96.10.22
        obj(NewIndex).r = r
        ' The handle fields start at zero, so the slot keeps no handles from its earlier contents;
        ' a pen and brush are only created below when a back colour is in use.
        obj(NewIndex).hDib = 0

        obj(NewIndex).hfont = 0
        obj(NewIndex).hpen = 0
        obj(NewIndex).hbrush = 0                    'add 97.01.29

        obj(NewIndex).fieldName = ""               '96.11.06

        ' The group rectangle comes from temprect here, not from r.
        groupMinRect = temprect

        obj(NewIndex).internationalChar = tempObj.internationalChar '2007.08.29
        ' The text is stored with a trailing Chr(0), as the file name is in ImageAdd.
        obj(NewIndex).s = s & Chr(&H0)                '96.11.02
        obj(NewIndex).windowsFont = tempObj.windowsFont
        obj(NewIndex).usedBackColor = tempObj.usedBackColor
        obj(NewIndex).deviceFontBackColor = tempObj.deviceFontBackColor
        obj(NewIndex).windowsFontBackColor = tempObj.windowsFontBackColor

        obj(NewIndex).deviceFontColor = tempObj.deviceFontColor      '97.05.08
        obj(NewIndex).windowsFontColor = tempObj.windowsFontColor

        ' Device fonts (windowsFont = 0) look their back colour up in colorTable by index, while
        ' Windows fonts store the colour value itself; this colour is used for the pen below.
        If obj(NewIndex).windowsFont = 0 Then
            lb.lbColor = colorTable(tempObj.deviceFontBackColor)
        Else
            lb.lbColor = tempObj.windowsFontBackColor
        End If

        ' With no back colour in use, the object has neither pen nor brush.
        If obj(NewIndex).usedBackColor = 0 Then
            obj(NewIndex).hpen = 0
            obj(NewIndex).hbrush = 0                    'add 97.01.29
        Else
            obj(NewIndex).hpen = CreatePen(PS_SOLID, 4, lb.lbColor)

            obj(NewIndex).brushStyle = tempObj.brushStyle
            obj(NewIndex).brushColor = tempObj.brushColor
            ' A brushColor of 8 takes windowsFontBackColor directly; any other value is a
            ' colorTable index, e.g. brushColor 3 uses colorTable(3).
            If obj(NewIndex).brushColor = 8 Then
                obj(NewIndex).windowsFontBackColor = tempObj.windowsFontBackColor
                lb.lbColor = obj(NewIndex).windowsFontBackColor
            Else
                lb.lbColor = colorTable(obj(NewIndex).brushColor)
            End If
            ' Style 0 is no fill, 1 is solid, 7 to 12 are hatch patterns, and 2 to 6 use
            ' pattenBitmap(style - 2), e.g. style 4 uses pattenBitmap(2); any other value leaves
            ' lbStyle and lbHatch at the zero defaults of the local lb.
            Select Case obj(NewIndex).brushStyle
                Case 0
                    lb.lbStyle = BS_NULL
                    lb.lbHatch = 0

                Case 1
                    lb.lbStyle = BS_SOLID
                    lb.lbHatch = 0

                Case 7
                    lb.lbStyle = BS_HATCHED
                    lb.lbHatch = HS_HORIZONTAL

                Case 8
                    lb.lbStyle = BS_HATCHED
                    lb.lbHatch = HS_VERTICAL

                Case 9
                    lb.lbStyle = BS_HATCHED
                    lb.lbHatch = HS_FDIAGONAL

                Case 10
                    lb.lbStyle = BS_HATCHED
                    lb.lbHatch = HS_BDIAGONAL

                Case 11
                    lb.lbStyle = BS_HATCHED
                    lb.lbHatch = HS_CROSS

                Case 12
                    lb.lbStyle = BS_HATCHED
                    lb.lbHatch = HS_DIAGCROSS

                Case 2, 3, 4, 5, 6
                    lb.lbStyle = BS_PATTERN
                    ' With BS_PATTERN, lbHatch holds a bitmap handle, not a hatch code.
                    lb.lbHatch = pattenBitmap(obj(NewIndex).brushStyle - 2)
            End Select
            ' The brush uses the colour chosen from brushColor, not the back colour the pen got.
            obj(NewIndex).hbrush = CreateBrushIndirect(lb)
        End If

        ' tempObj itself is changed, so later adds see the clamped value. With printerType 0 or 2
        ' and a device font only 3 is reset to 0; otherwise any value above 3 is, e.g. printerType
        ' 1 with textPos 5 gives 0.
        If (printerType = 0 Or printerType = 2) And obj(NewIndex).windowsFont = 0 Then     'for   '97.07.07
            If tempObj.textPos = 3 Then tempObj.textPos = 0                     '  line print
        Else
            If tempObj.textPos > 3 Then tempObj.textPos = 0
        End If
        obj(NewIndex).textPos = tempObj.textPos

        obj(NewIndex).textVertCentering = tempObj.textVertCentering

        obj(NewIndex).fontType = tempObj.fontType
        obj(NewIndex).leftCharPitch = tempObj.leftCharPitch
        obj(NewIndex).rightCharPitch = tempObj.rightCharPitch
        obj(NewIndex).linePitch = tempObj.linePitch
        obj(NewIndex).fontEscapement = tempObj.fontEscapement
        obj(NewIndex).fontOrientation = tempObj.fontOrientation                     ' 10/09/16
        obj(NewIndex).deviceFontNumber = tempObj.deviceFontNumber                   ' 10/09/16
        obj(NewIndex).deviceFontSize = tempObj.deviceFontSize                       ' 10/09/16

        obj(NewIndex).windowsFontCharSet = tempObj.windowsFontCharSet
        ' The face name is copied with lstrcpy; its return value is not used.
        retval = lstrcpy(obj(NewIndex).windowsFontFaceName, tempObj.windowsFontFaceName)
        obj(NewIndex).windowsFontHeight = tempObj.windowsFontHeight

        obj(NewIndex).windowsFontPitchAndFamily = tempObj.windowsFontPitchAndFamily '      10/09/16

        '2009.08.04 base raster font io start
        If obj(NewIndex).deviceFontNumber >= 8 Then
            ' Device font numbers from 8 up index fCard from 0, e.g. font 10 reads fCard(2); when
            ' that entry's name compares equal to "NULL" the base size is 48. Fonts below 8 leave
            ' fontBaseSize as it is.
            If lstrcmp(New String(fCard(obj(NewIndex).deviceFontNumber - 8).font), "NULL") <> 0 Then
                obj(NewIndex).fontBaseSize = fCard(obj(NewIndex).deviceFontNumber - 8).fSize
            Else
                obj(NewIndex).fontBaseSize = 48
            End If
        End If
        '2009.08.04 base raster font io end

        Call CreateUseFont(currentindex)
        ' By this point the count, selection flags and font settings are all in place.
        Call MarkSet(currentindex, True, Picture1)

        Call ObjectPositionDisp(TEXTOBJECT, r)                   ' add 96.10.15
        ' Adding a text object records undo information with argument 1; paste uses 2.
        Call UndoInfoSet(1)                                     'add 97.02.20
    End Sub
    ''' <summary>
    ''' Appends an image object loaded from the file s, placed at the form origin and made the only
    ''' selected object.
    ''' </summary>
    Private Sub ImageAdd(ByRef s As String)

        Dim ret As Boolean
        Dim NewIndex As Short

        If formheader.nObject >= (nDim + 1) Then
            nDim = nDim + 10
            ReDim Preserve obj(nDim)
            ReDim Preserve objectindex(nDim)
            PreserveObjArray(nDim)
            PreserveObjectindexArray(nDim)
        End If

        'set bit map file name
        bFormModify = True
        Call MarkFree(-1, True)
        ' Uses the same slot pattern and growth step as TextAdd.
        currentindex = formheader.nObject   '97.11.07
        NewIndex = formheader.nObject
        obj(NewIndex).s = s & Chr(&H0)
        obj(NewIndex).imageDirection = 0
        obj(NewIndex).imageCentering = tempObj.imageCentering '2007.07.13

        obj(NewIndex).imageUpdate = tempObj.imageUpdate       '96/05/17
        bFormModify = True

        ' Images are also counted in nImage.
        formheader.nObject = formheader.nObject + 1
        nImage = nImage + 1
        nSelectObject = 1

        objectindex(currentindex).objno = NewIndex
        objectindex(currentindex).GrpNo = 1      '96.11.07
        objectindex(currentindex).objtype = IMAGEOBJECT  '97.03.25
        objectindex(currentindex).locked = 0    'unlock
        ' Images always get fieldType 0, while text takes tempFieldType.
        objectindex(currentindex).fieldType = 0  '2007.07.13
        ' The result of CreateDDB is not checked; bmw and bmh are read only after this call.
        ret = CreateDDB(NewIndex, obj(NewIndex).s, Picture2, 255)                 '96/12/06

        obj(NewIndex).r.Left = 0
        obj(NewIndex).r.Top = 0
        ' Each side is converted with the printer's resolution along it, and the image is placed at
        ' the form origin.
        obj(NewIndex).r.Right = PixelToTwips(obj(NewIndex).bmw, PrinterDpiX * 10)   ' 96.11.07
        obj(NewIndex).r.Bottom = PixelToTwips(obj(NewIndex).bmh, PrinterDpiY * 10)   ' 96.11.07

        obj(NewIndex).fieldName = ""                '96.11.06
        ' The group rectangle is the image's own rectangle.
        groupMinRect = obj(NewIndex).r
        Call MarkSet(currentindex, True, Picture1)
        selobjtype = IMAGEOBJECT

        Call ObjectPositionDisp(IMAGEOBJECT, obj(NewIndex).r)    ' add 96.10.15
        Call UndoInfoSet(1)                             'add 97.02.20
    End Sub
    ''' <summary>
    ''' Draws the layout onto the control's device context on each paint.
    ''' </summary>
    Private Sub Picture1_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint
        '2011/09/21 add
        Dim hdc As IntPtr = eventArgs.Graphics.GetHdc()
        ' ObjectPaint takes the handle as Integer, so it is narrowed here; the original is
        ' released.
        Dim hdcValue As Integer = hdc.ToInt32
        ObjectPaint(hdcValue, DpiX, mnuViewGridDisp.Checked, True)
        ' ReleaseHdc must pair with GetHdc before the Graphics object is used again.
        eventArgs.Graphics.ReleaseHdc(hdc)
    End Sub

    '2011/08/24 add
    Private Sub Picture1_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Picture1.PreviewKeyDown
        ' Arrow, page and Enter keys are passed straight to the key-down and key-up routines, and
        ' IsInputKey makes the control accept them as input keys instead of dialog navigation.
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.PageUp Or e.KeyCode = Keys.PageDown Or e.KeyCode = Keys.Enter Then
            ' CShort(e.Shift) gives -1 when Shift is held and 0 when it is not.
            Call Picture1_KeyDown(CShort(e.KeyCode), CShort(e.Shift))
            Call Picture1_KeyUp(CShort(e.KeyCode), CShort(e.Shift))
            e.IsInputKey = True
        End If
    End Sub
    ''' <summary>
    ''' After the view is resized, every selected object (GrpNo &gt; 0) is marked again with False
    ''' as the second argument, and then the surface is redrawn.
    ''' </summary>
    Private Sub Picture1_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Picture1.Resize
        Call ViewResize(Picture1, VScroll1, HScroll1)

        Dim index As Short
        For index = 0 To formheader.nObject - 1
            If objectindex(index).GrpNo > 0 Then
                Call MarkSet(index, False, Picture1)
            End If
        Next
        Picture1.Refresh()

    End Sub
    ''' <summary>
    ''' Maps each toolbar key to the matching menu handler; keys not listed do nothing.
    ''' </summary>
    Private Sub tbToolBar_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As AxComctlLib.IToolbarEvents_ButtonClickEvent)
        Select Case eventArgs.button.Key
            Case "New"
                mnuFileNew_Click(mnuFileNew, New System.EventArgs())
            Case "Open"
                mnuFileOpen_Click(mnuFileOpen, New System.EventArgs())
            Case "Save"
                mnuFileSave_Click(mnuFileSave, New System.EventArgs())
            Case "Print"
                mnuFilePrint_Click(mnuFilePrint, New System.EventArgs())
            Case "Copy"
                mnuEditCopy_Click(mnuEditCopy, New System.EventArgs())
            Case "Paste"
                mnuEditPaste_Click(mnuEditPaste, New System.EventArgs())
            Case "Select"
                mnuObjectSelect_Click(mnuObjectSelect, New System.EventArgs())
            Case "Line1"
                mnuObjectLine1_Click(mnuObjectLine1, New System.EventArgs())
            Case "Line2"
                mnuObjectLine2_Click(mnuObjectLine2, New System.EventArgs())
            Case "Rect"
                mnuObjectRect_Click(mnuObjectRect, New System.EventArgs())
            Case "Circle"
                mnuObjectCircle_Click(mnuObjectCircle, New System.EventArgs())
            Case "Image"
                mnuObjectImage_Click(mnuObjectImage, New System.EventArgs())
            Case "Barcode"
                mnuObjectBarcode_Click(mnuObjectBarcode, New System.EventArgs())
            Case "Text"
                mnuObjectText_Click(mnuObjectText, New System.EventArgs())
            Case "Lock"
                mnuObjectLock_Click(mnuObjectLock, New System.EventArgs())
            Case "Front"
                mnuEditForward_Click(mnuEditForward, New System.EventArgs())
            Case "Back"
                mnuEditBackside_Click(mnuEditBackside, New System.EventArgs())
        End Select
    End Sub

    ''' <summary>
    ''' With no help file set, shows a message; otherwise any error from the help call is caught by
    ''' On Error Resume Next and its description shown.
    ''' </summary>
    Private Sub mnuHelpContents_Click()
        If Len(HelpProvider1.HelpNamespace) = 0 Then
            MsgBox(My.Resources.str5107, MsgBoxStyle.Information, appTitle)
        Else
            Dim errCode As Short
            On Error Resume Next
            errCode = OSWinHelp(Me.Handle.ToInt32, HelpProvider1.HelpNamespace, 11, Nothing)    '2010.11.22 + .ToInt32
            If Err.Number Then
                MsgBox(Err.Description)
            End If
        End If
    End Sub
    Private Sub mnuHelpSearch_Click()
        If Len(HelpProvider1.HelpNamespace) = 0 Then
            MsgBox(My.Resources.str5107, MsgBoxStyle.Information, appTitle)
        Else
            Dim errCode As Short
            On Error Resume Next
            ' Same as the contents command except for the command value passed.
            errCode = OSWinHelp(Me.Handle.ToInt32, HelpProvider1.HelpNamespace, 261, Nothing)    '2010.11.22 + .ToInt32
            If Err.Number Then
                MsgBox(Err.Description)
            End If
        End If
    End Sub
    Private Sub mnuViewRefresh_Click()
    End Sub

    ''' <summary>
    ''' Copies every selected object except images into the internal copy tables.
    ''' </summary>
    Public Sub mnuEditCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCopy.Click
        Dim writeObjCnt As Short
        Dim writeindex As Short

        ' With nothing selected, the tables and the clipboard are left as they were.
        If nSelectObject = 0 Then
            Exit Sub
        End If
        writeObjCnt = 0
        ' A first pass only counts copyable objects, so when only images are selected the old
        ' tables stay intact and the message is shown.
        For writeindex = 0 To formheader.nObject - 1
            If (objectindex(writeindex).GrpNo > 0) And (objectindex(writeindex).objtype <> IMAGEOBJECT) Then
                writeObjCnt = writeObjCnt + 1
            End If
        Next writeindex

        If writeObjCnt > 0 Then

            ' Tables from an earlier copy are emptied before refilling.
            If ObjCopyCnt <> 0 Then         'ver2.2 
                ObjindexCopyTbl.Clear()
                ObjCopyTbl.Clear()
            End If

            ObjCopyCnt = 0          'copy obj  cnt     ver2.2 
            ObjCopyBarcodeCnt = 0   '2008.01.18
            ObjCopyVFieldCnt = 0    '2008.01.18
            ' Clearing the system clipboard means a later paste finds no text and uses these
            ' tables.
            My.Computer.Clipboard.Clear()

            writeObjCnt = 0
            For writeindex = 0 To formheader.nObject - 1
                If (objectindex(writeindex).GrpNo > 0) And (objectindex(writeindex).objtype <> IMAGEOBJECT) Then

                    ' The index entry and its object are added at the same position, so paste can
                    ' read both tables with one counter.
                    ObjindexCopyTbl.Add(objectindex(writeindex))           'ver2.2 
                    ObjCopyTbl.Add(obj(objectindex(writeindex).objno))     'ver2.2 
                    ObjCopyCnt = ObjCopyCnt + 1                            'ver2.2
                    If objectindex(writeindex).objtype = BARCODEOBJECT Then ObjCopyBarcodeCnt = ObjCopyBarcodeCnt + 1
                    ' Entries with objtype 1 are counted in ObjCopyVFieldCnt, which paste checks
                    ' against the limit of 200.
                    If objectindex(writeindex).objtype = 1 Then ObjCopyVFieldCnt = ObjCopyVFieldCnt + 1 '2008.01.18
                    writeObjCnt = writeObjCnt + 1
                End If
            Next writeindex
        Else

            MsgBox(My.Resources.str5117, MsgBoxStyle.Exclamation, appTitle)

        End If
    End Sub
    ''' <summary>
    ''' Pastes clipboard text as one new text object or, if there is none, appends the copied
    ''' objects, respecting the object, variable-field and barcode limits.
    ''' </summary>
    Public Sub mnuEditPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditPaste.Click
        Dim obj1 As OBJECTDATA
        Dim objindex1 As OBJINDEX

        obj1.Initialize() '2011/10/20 + 2009.02.06
        objindex1.Initialize() '2011/10/20 + 2009.02.06

        Dim rtnFlag As Boolean
        Dim readCnt As Integer
        Dim readBarcodeCnt As Short '2008.01.18
        Dim readVCnt As Integer '2008.01.18
        Dim readindex As Integer
        Dim writeCnt As Short

        Dim fromRect As RECT
        Dim cpy_text As String

        If My.Computer.Clipboard.ContainsText() Then

            ' The MAXOBJECT limit is checked before any text is added.
            If formheader.nObject >= MAXOBJECT Then
                MsgBox(My.Resources.str5105, MsgBoxStyle.Exclamation, appTitle)
                Exit Sub
            End If
            cpy_text = My.Computer.Clipboard.GetText
            fromRect.Left = 0                                   'from point  set
            fromRect.Top = 0
            ' Clipboard text always gets a fixed 1440 by 720 rectangle at the origin, with style
            ' from tempObj.
            fromRect.Right = 1440
            fromRect.Bottom = 720
            Call TextAdd(fromRect, cpy_text)
            bFormModify = True
            Picture1.Refresh()
        Else

            '(ver2.2)
            readCnt = ObjCopyCnt
            readVCnt = ObjCopyVFieldCnt '2008.01.18
            ' The barcode counter starts at the layout's own barcodes; each pasted one adds to it.
            readBarcodeCnt = GetBarcodeObjectCount()  '2008.01.18

            If readCnt <> 0 Then     '(ver2.2)
                rtnFlag = False
                ' Every copied object must fit under MAXOBJECT and the variable fields under 200;
                ' otherwise nothing is pasted and no message is shown.
                If readCnt + formheader.nObject <= MAXOBJECT Then
                    If nVariableField + readVCnt <= 200 Then '2008.01.18
                        ' Growing by the full count keeps the writes in range: since nObject is at
                        ' most the old nDim + 1, the last slot written is at most the new nDim.
                        nDim = nDim + readCnt
                        ReDim Preserve objectindex(nDim)  '2011/10/19
                        ReDim Preserve obj(nDim)  '2011/10/19
                        PreserveObjArray(nDim)    '2011/10/19
                        PreserveObjectindexArray(nDim)    '2011/10/19
                        Call MarkFree(-1, True)
                        nSelectObject = 0
                        ' Left and Top start at the largest Integer and Right and Bottom at the
                        ' smallest, so the first pasted object sets all four edges.
                        groupMinRect.Left = &H7FFFFFFF
                        groupMinRect.Top = &H7FFFFFFF
                        groupMinRect.Right = &H80000000
                        groupMinRect.Bottom = &H80000000
                        maxPenWidth = 0
                        writeCnt = 0 '2008.01.18

                        For readindex = 0 To readCnt - 1
                            objindex1 = ObjindexCopyTbl.Item(readindex)     'ver2.2
                            obj1 = ObjCopyTbl.Item(readindex)               'ver2.2

                            ' Once the layout and pasted barcodes reach 20, rtnFlag is set and
                            ' that barcode and every later one are skipped; other objects are
                            ' still pasted. E.g. with 19 in the layout and 3 copied, the first is
                            ' pasted and the other two are skipped.
                            If objindex1.objtype = BARCODEOBJECT And Not rtnFlag Then                                  '2008.01.18
                                If readBarcodeCnt >= 20 Then rtnFlag = True                                 '2008.01.18
                                If Not rtnFlag Then readBarcodeCnt = readBarcodeCnt + 1                     '2008.02.08
                            End If                                                                          '2008.01.18

                            If objindex1.objtype <> BARCODEOBJECT Or (objindex1.objtype = BARCODEOBJECT And Not rtnFlag) Then      '2008.01.18
                                ' Writing at writeCnt, not readindex, means skipped barcodes leave
                                ' no gaps.
                                objectindex(formheader.nObject + writeCnt) = objindex1
                                obj(formheader.nObject + writeCnt) = obj1                   'ver2.2

                                objectindex(formheader.nObject + writeCnt).GrpNo = 1      'add 96.11.07
                                objectindex(formheader.nObject + writeCnt).locked = 0
                                ' objno is reset to the object's own slot so the index and obj
                                ' arrays stay aligned.
                                objectindex(formheader.nObject + writeCnt).objno = formheader.nObject + writeCnt

                                ' Every edge moves by 144, so the copy keeps its size and sits
                                ' down and to the right, e.g. Left 100 becomes 244; the tables are
                                ' not changed, so repeated pastes land in the same place.
                                obj(formheader.nObject + writeCnt).r.Left = obj(formheader.nObject + writeCnt).r.Left + 144
                                obj(formheader.nObject + writeCnt).r.Top = obj(formheader.nObject + writeCnt).r.Top + 144
                                obj(formheader.nObject + writeCnt).r.Right = obj(formheader.nObject + writeCnt).r.Right + 144
                                obj(formheader.nObject + writeCnt).r.Bottom = obj(formheader.nObject + writeCnt).r.Bottom + 144

                                obj(formheader.nObject + writeCnt).fieldName = Chr(&H0) '96.11.06
                                Call MarkSet(formheader.nObject + writeCnt, True, Picture1)
                                Call CreateResource2(formheader.nObject + writeCnt, Picture2, 1, 0)    'recv del 96.11.07
                                fromRect = SearchRectGet(obj(formheader.nObject + writeCnt).r, 0)
                                ' In these single-line Ifs everything after Then is conditional,
                                ' so the group's top and bottom come from the leftmost object, and
                                ' its left and right from the topmost one.
                                If (groupMinRect.Left > fromRect.Left) Then groupMinRect.Left = fromRect.Left : groupTopPosition = fromRect.Top : groupBottomPosition = fromRect.Bottom
                                If (groupMinRect.Top > fromRect.Top) Then groupMinRect.Top = fromRect.Top : groupLeftPosition = fromRect.Left : groupRightPosition = fromRect.Right
                                If (groupMinRect.Right < fromRect.Right) Then groupMinRect.Right = fromRect.Right
                                If (groupMinRect.Bottom < fromRect.Bottom) Then groupMinRect.Bottom = fromRect.Bottom
                                ' Only line objects feed maxPenWidth.
                                If objectindex(formheader.nObject + writeCnt).objtype = LINEOBJECT1 Or objectindex(formheader.nObject + writeCnt).objtype = LINEOBJECT2 Then
                                    If obj(formheader.nObject + writeCnt).penWidth > maxPenWidth Then maxPenWidth = obj(formheader.nObject + writeCnt).penWidth
                                End If

                                writeCnt = writeCnt + 1 'add

                            End If                                                              '2008.01.18

                        Next readindex

                        ' One pasted object becomes the current object; several become a group
                        ' with no current index; if none were written, both stay as they were.
                        If writeCnt = 1 Then
                            currentindex = formheader.nObject
                            selobjtype = objectindex(currentindex).objtype
                        ElseIf writeCnt > 1 Then        ' 1997.4.10
                            currentindex = -1
                            selobjtype = SelGroup3
                        End If

                        ' The count rises only after the loop, so the loop's indexes all used the
                        ' old count as their base.
                        formheader.nObject = formheader.nObject + writeCnt
                        nSelectObject = writeCnt        '2008.05.19

                        bFormModify = True
                    End If
                End If
                ' The barcode message is shown after redrawing, so the objects that were pasted
                ' are visible behind it.
                If rtnFlag Then
                    Picture1.Refresh()
                    MsgBox(My.Resources.str5125, MsgBoxStyle.Exclamation, appTitle)
                End If
            End If
        End If

        ' Runs on every path past the MAXOBJECT check, including when nothing was pasted.
        Call UndoInfoSet(2)

    End Sub
    Private Sub mnuEditPasteSpecial_Click()
    End Sub

End Class
