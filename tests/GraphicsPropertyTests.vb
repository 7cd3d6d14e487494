' Line and shape properties (frmGraphicsProperty, opened by a double-click on a line or shape),
' barcode properties, and editing the objects of the page: delete, send backward and undo, copy
' and paste.
Public Class GraphicsPropertyTests
    Implements IDisposable

    Private ReadOnly ini As String = IO.Path.Combine(IO.Path.GetTempPath(), "graphics-" & Guid.NewGuid().ToString("N") & ".ini")
    Private ReadOnly main As frmMain

    Public Sub New()
        modLabelDef.IniFileName = ini
        main = New frmMain
        fMainForm = main
        main.Show()
        ' An empty new layout, as PageSetup leaves it.
        formheader.nObject = 0
        nDim = 0
        ReDim obj(0), objectindex(0)
        obj(0).Initialize()
        objectindex(0).Initialize()
        bChange = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        bFormModify = False
        main.Close()
        IO.File.Delete(ini)
    End Sub

    ' The shape a drag with that tool draws (GraphicsAdd); it becomes the current object.
    Private Function Draw(ByVal objtype As Byte) As OBJECTDATA
        Dim r As New RECT With {.Left = 1440, .Top = 1440, .Right = 4320, .Bottom = 2880}
        Invoke("GraphicsAdd", r, objtype)
        Return obj(objectindex(currentindex).objno)
    End Function

    Private Function Invoke(ByVal name As String, ParamArray args() As Object) As Object
        Return GetType(frmMain).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, args)
    End Function

    ' A rectangle, locked, and an ellipse, selected together.
    Private Sub SelectLockedRectangleAndEllipse()
        Draw(MODE_RECT)
        Draw(MODE_CIRCLE)
        objectindex(0).locked = 1
        objectindex(0).GrpNo = 1
        objectindex(1).GrpNo = 1
        currentindex = -1
        nSelectObject = 2
        selobjtype = SelGroup3
    End Sub

    ' Clicks swatch n in the colour table that the button opens, then its OK.
    Private Sub PickColour(ByVal button As Button, ByVal n As Short)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each c As frmColor In Application.OpenForms.OfType(Of frmColor)().ToList()
                    timer.Stop()
                    GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c.Picture1(n), New Object() {EventArgs.Empty})
                    c.cmd(0).PerformClick()
                Next
            End Sub
        timer.Start()
        button.PerformClick()
    End Sub

    <Fact>
    Public Sub RectangleTakesOutlineFillCornersAndFieldAndTheNextOneToo()
        Draw(MODE_RECT)
        Dim f As New frmGraphicsProperty
        f.Show()
        f.textPenWidth.Text = "0"
        f.comboBrushStyle.SelectedIndex = 9
        PickColour(f._cmdColor_1, 10)
        f.checkRoundRect.Checked = True
        f.textCornerSize.Text = "2.5"
        f._optionFieldType_1.Checked = True
        f.textFieldName.Text = "7"
        f.cmdOk.PerformClick()

        Dim o As OBJECTDATA = obj(objectindex(currentindex).objno)
        Assert.True(f.IsDisposed And bChange)
        Assert.Equal(1, objectindex(currentindex).fieldType)
        Assert.StartsWith("007", o.fieldName)
        Assert.Equal({0, 9, 8, 1, 142}, {o.penWidth, o.brushStyle, o.brushColor, o.roundRectMode, o.reserve(0)})
        Assert.Equal(colorTable(10), o.windowsFontBackColor)
        Assert.Equal({0, 9, 8, colorTable(10)}, {tempObj.penWidth, tempObj.brushStyle, tempObj.brushColor, tempObj.windowsFontBackColor})
        Assert.Equal(1, tempRoundRectMode)

        Dim nextRect As OBJECTDATA = Draw(MODE_RECT)
        Assert.Equal({0, 9, 8, colorTable(10), 1, 142}, {nextRect.penWidth, nextRect.brushStyle, nextRect.brushColor, nextRect.windowsFontBackColor, nextRect.roundRectMode, nextRect.reserve(0)})
    End Sub

    <Fact>
    Public Sub LineRefusesWidthZeroAndKeepsItsLineType()
        Dim before As OBJECTDATA = Draw(MODE_LINE1)
        Dim f As New frmGraphicsProperty
        f.Show()
        f.textPenWidth.Text = "0"
        f.comboLineType.SelectedIndex = 2
        Dim shown As String = MessageBoxAnswer.Answer("OK", Sub() f.cmdOk.PerformClick())
        Assert.Equal(VbD5500fml.My.Resources.str5108 & " (1 - 99)", shown)
        Assert.False(f.IsDisposed)
        Assert.Equal(0, obj(objectindex(currentindex).objno).roundRectMode)

        f.textPenWidth.Text = "3"
        f.cmdOk.PerformClick()
        Dim o As OBJECTDATA = obj(objectindex(currentindex).objno)
        Assert.Equal({7, 2}, {o.penWidth, o.roundRectMode})
        Assert.Equal(before.penWidth, oldPenWith)
        Assert.Equal(2, tempLineType)
        Assert.Equal(2, Draw(MODE_LINE2).roundRectMode)
    End Sub

    ' Enter on the page opens the current object's properties, as a double-click does, a locked
    ' object's too; with no current object it opens nothing.
    <Fact>
    Public Sub EnterOpensThePropertiesOfTheCurrentObject()
        Dim cancel As String = VbD5500fml.My.Resources.ResourceManager.GetString("str2051")
        Dim enter As Action = Sub() GetType(Control).GetMethod("OnPreviewKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.Picture1, {New PreviewKeyDownEventArgs(Keys.Enter)})
        currentindex = -1
        Assert.Null(MessageBoxAnswer.Answer(cancel, enter, "frmGraphicsProperty"))
        Dim rect As OBJECTDATA = Draw(MODE_RECT)
        objectindex(currentindex).locked = 1
        Assert.Equal(VbD5500fml.My.Resources.ResourceManager.GetString("str2800"), MessageBoxAnswer.Answer(cancel, enter, "frmGraphicsProperty"))
        Assert.Equal(rect.hpen, obj(objectindex(currentindex).objno).hpen)
    End Sub

    ' Delete on a locked and an unlocked shape, selected together, deletes the unlocked one only;
    ' Undo brings it back.
    <Fact>
    Public Sub DeleteKeepsTheLockedShapeOfASelection()
        SelectLockedRectangleAndEllipse()
        main.mnuObjectDelete_Click(main.mnuObjectDelete, EventArgs.Empty)
        Assert.Equal(1, formheader.nObject)
        Assert.Equal({30, 1}, {objectindex(0).objtype, objectindex(0).locked})
        main.mnuEditUndo_Click(main.mnuEditUndo, EventArgs.Empty)
        Assert.Equal(2, formheader.nObject)
    End Sub

    ' Undo of Send Backward on a selection holding a locked shape gives back the group.
    <Fact>
    Public Sub UndoOfSendBackwardOnASelectionWithALockedShape()
        SelectLockedRectangleAndEllipse()
        Invoke("tsbEditBackside_Click", Nothing, EventArgs.Empty)
        main.mnuEditUndo_Click(main.mnuEditUndo, EventArgs.Empty)
        Assert.Equal({30, 70}, {objectindex(0).objtype, objectindex(1).objtype})
        Assert.Equal(100, CInt(selobjtype))
        Assert.Equal(-1S, currentindex)
    End Sub

    ' The arrays of a layout grow by ten; every new index entry has its handles and reserve.
    <Fact>
    Public Sub GrownLayoutHasWholeIndexEntries()
        Draw(MODE_RECT)
        Draw(MODE_RECT)
        Assert.Equal(10, nDim)
        Assert.All(objectindex, Sub(e) Assert.Equal({4, 8}, {e.reserve.GetUpperBound(0), e.mark.GetUpperBound(0)}))
    End Sub

    ' Eleven barcodes copied together are all pasted into an empty layout (the limit is 20).
    <Fact>
    Public Sub PasteTakesEveryCopiedBarcodeUpToTheLimit()
        For i As Integer = 1 To 11
            Invoke("BarcodeAdd", New RECT With {.Left = 1440, .Top = 1440 * i, .Right = 4320, .Bottom = 1440 * i + 720})
        Next
        main.mnuEditSelectAll_Click(Nothing, EventArgs.Empty)
        main.mnuEditCopy_Click(Nothing, EventArgs.Empty)
        formheader.nObject = 0
        nDim = 0
        ReDim obj(0), objectindex(0)
        Assert.Null(MessageBoxAnswer.Answer("OK", Sub() main.mnuEditPaste_Click(Nothing, EventArgs.Empty)))
        Assert.Equal(11, formheader.nObject)
    End Sub

    ' The barcode dialog opens on a type its list does not offer, showing the first type; a text
    ' position changed alone is a change.
    <Fact>
    Public Sub BarcodeDialogTakesAnyTypeAndATextPositionChange()
        Invoke("BarcodeAdd", New RECT With {.Left = 1440, .Top = 1440, .Right = 4320, .Bottom = 2880})
        Dim n As Integer = objectindex(currentindex).objno
        obj(n).s = "ABC" & Chr(0)
        obj(n).barcodeType = 9
        Dim f As New frmBarcodeProperty
        f.Show()
        Assert.Equal(0, f.comboBarcodeType.SelectedIndex)
        f.Close()
        obj(n).barcodeType = 0
        bChange = False
        f = New frmBarcodeProperty
        f.Show()
        f.comboTextPos.SelectedIndex = (f.comboTextPos.SelectedIndex + 1) Mod 3
        f.cmdOk.PerformClick()
        Assert.True(bChange)
    End Sub

    <Fact>
    Public Sub CancelOrAnUntouchedOkChangesNothing()
        Dim rect As OBJECTDATA = Draw(MODE_RECT)
        Dim width As Integer = tempObj.penWidth
        Dim f As New frmGraphicsProperty
        f.Show()
        f.textPenWidth.Text = "50"
        f.comboBrushStyle.SelectedIndex = 3
        f.cmdCancel.PerformClick()
        Assert.Equal({rect.penWidth, rect.brushStyle, rect.hpen}, {obj(currentindex).penWidth, obj(currentindex).brushStyle, obj(currentindex).hpen})
        Assert.Equal(width, tempObj.penWidth)

        Dim line As OBJECTDATA = Draw(MODE_LINE1)
        f = New frmGraphicsProperty
        f.Show()
        f.cmdOk.PerformClick()
        Assert.False(bChange)
        Assert.Equal(line.hpen, obj(currentindex).hpen)
    End Sub
End Class
