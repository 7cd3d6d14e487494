' Click selection on the page, which rests on the regions of the native stand-in (lines are hit
' near their edge, unfilled frames on their border only), and the settings file it keeps.
Public Class NativeCanvasTests
    Implements IDisposable

    ''' <summary>
    ''' This folder is not created here; only the settings test writes into it, hence the Exists
    ''' check in Dispose.
    ''' </summary>
    Private ReadOnly folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "native-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly main As frmMain

    Public Sub New()
        ' A Windows path in a folder that does not exist yet.
        modLabelDef.IniFileName = folder & "\settings\D5500fml.ini"
        main = New frmMain
        fMainForm = main
        main.Show()
        ' An empty layout sized to one element each, so the first shape drawn gets index 0 and the
        ' next gets 1.
        formheader.nObject = 0
        nDim = 0
        ReDim obj(0), objectindex(0)
        obj(0).Initialize()
        objectindex(0).Initialize()
        ' Editing on and select mode make a left click select, not draw.
        bFormEdit = True
        mode = MODE_SELECT
        ' The page at 96 dpi (150 units of 1/14400 inch a pixel) from the window's corner.
        DpiX = 96 : DpiY = 96
        ' With the origin at 0, a page coordinate c falls at pixel c \ 150.
        logOrgX = 0 : logOrgY = 0
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        bFormModify = False
        main.Close()
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
    End Sub

    Private Sub Draw(ByVal objtype As Byte, ByVal l As Integer, ByVal t As Integer, ByVal r As Integer, ByVal b As Integer)
        Dim rc As New RECT With {.Left = l, .Top = t, .Right = r, .Bottom = b}
        ' GraphicsAdd is private, so it is called by reflection with the rectangle in page units
        ' and the shape type.
        GetType(frmMain).GetMethod("GraphicsAdd", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, New Object() {rc, objtype})
    End Sub

    ' A left click at (x, y) on the page; returns the selected index.
    Private Function Click(ByVal x As Integer, ByVal y As Integer) As Short
        ' Converts page units to pixels: 7500 becomes pixel 50.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, x \ 150, y \ 150, 0)
        ' Down then up make one full click; the selection is read after both.
        For Each handler As String In {"Picture1_MouseDown", "Picture1_MouseUp"}
            GetType(frmMain).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, New Object() {main.Picture1, e})
        Next
        Return currentindex
    End Function

    <Fact>
    Public Sub LineIsSelectedNearItsEdgeOnly()
        Draw(MODE_LINE1, 3000, 3000, 12000, 9000)
        Assert.Equal(-1S, Click(7500, 9000))
        Assert.Equal(0S, Click(8100, 5400))
        ' The point (14400, 9000) lies outside the line's bounding box altogether.
        Assert.Equal(-1S, Click(14400, 9000))
        Draw(MODE_LINE2, 3000, 12000, 12000, 12000)
        ' The horizontal line lies at 12000. A click at 12600 is 600 units (4 pixels) off and
        ' selects it, while 14000 is 2000 units (about 13 pixels) off and misses.
        Assert.Equal(1S, Click(7500, 12600))
        Assert.Equal(-1S, Click(7500, 14000))
    End Sub

    <Fact>
    Public Sub UnfilledFrameIsSelectedOnItsBorderFilledOneInside()
        ' tempObj gives new shapes their fill, so this frame is drawn unfilled.
        tempObj.brushStyle = 0
        Draw(MODE_RECT, 15000, 3000, 27000, 15000)
        Assert.Equal(-1S, Click(21000, 9000))
        ' 15450 is 3 pixels inside the left border at 15000 and hits it; 13500 is 10 pixels
        ' outside and misses.
        Assert.Equal(0S, Click(15450, 9000))
        Assert.Equal(-1S, Click(13500, 9000))
        obj(0).brushStyle = 1
        ' Once the frame is filled, a click in its middle selects it.
        Assert.Equal(0S, Click(21000, 9000))
    End Sub

    ' Dragging a handle of the selected frame starts from the pressed point and resizes the frame.
    <Fact>
    Public Sub HandleDragStartsFromThePressedPointAndResizes()
        Draw(MODE_RECT, 15000, 3000, 27000, 15000)
        obj(0).brushStyle = 1
        Click(21000, 9000)
        Dim handle As RECT = objectindex(0).mark(4)
        ' Handle 4's centre in pixels: the sum of its edges \ 300 is their average \ 150.
        Dim press As New MouseEventArgs(MouseButtons.Left, 1, (handle.Left + handle.Right) \ 300, (handle.Top + handle.Bottom) \ 300, 0)
        Dim drag As New MouseEventArgs(MouseButtons.Left, 1, press.X + 20, press.Y + 10, 0)
        GetType(frmMain).GetMethod("Picture1_MouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, New Object() {main.Picture1, press})
        ' After the press, prevx equals orgx, so the drag starts at the pressed point.
        Assert.Equal(orgx, prevx)
        GetType(frmMain).GetMethod("Picture1_MouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, New Object() {main.Picture1, drag})
        GetType(frmMain).GetMethod("Picture1_MouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, New Object() {main.Picture1, drag})
        ' The original height was 12000 units; the drag must change it.
        Assert.NotEqual(15000 - 3000, obj(0).r.Bottom - obj(0).r.Top)
    End Sub

    <Fact>
    Public Sub SettingsWrittenAreReadBackAndMissingOnesDefault()
        GetApplInfo()
        ' The settings file does not exist yet, so this value is the default.
        Assert.Equal(5, gridUnitX)
        printerType = 0
        cutterOption = 1
        gridUnitX = 3
        gridUnitY = 7
        formheader.paperRotation = 0
        WriteApplInfo()
        ' Written through the "\" path, the file is read back through "/". It holds exactly these
        ' six lines in this order, so printer type 0 adds no line.
        Assert.Equal({"[COMMON]", "Cutter Option=1", "Paper Rotation=0", "[FORM]", "Grid Size X=3", "Grid Size Y=7"}, IO.File.ReadAllLines(folder & "/settings/D5500fml.ini"))
        cutterOption = 0
        gridUnitX = 0
        gridUnitY = 0
        ' The values were zeroed first, so only the file can bring them back.
        GetApplInfo()
        Assert.Equal(1, cutterOption)
        Assert.Equal(3, gridUnitX)
        Assert.Equal(7, gridUnitY)
    End Sub

    <Fact>
    Public Sub PaperSizeIsSavedAndReadBack()
        labelSize(2).name = "Label 62".ToCharArray()
        labelSize(2).w = 620
        labelSize(2).type = 1
        SetPaperInfo(2)
        labelSize(2).name = "x".ToCharArray()
        labelSize(2).w = 0
        labelSize(2).type = 0
        ' The preset was scrambled after saving, so these values can only come from the INI.
        GetPaperInfo()
        Assert.Equal("Label 62", New String(labelSize(2).name))
        Assert.Equal(620S, labelSize(2).w)
        Assert.Equal(1, labelSize(2).type)
        ' Preset 3 is never saved here and reads with a height of 1270.
        Assert.Equal(1270S, labelSize(3).h)
    End Sub
End Class
