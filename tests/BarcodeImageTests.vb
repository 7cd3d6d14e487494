' Barcode sizes, images and fitted text through the program's modules and the native stand-ins of
' the barcode, image and text libraries.
Imports System.Drawing.Imaging

''' <summary>
''' Every test works on the program's shared globals (obj, objectindex, formheader, dh,
''' formDirectory), so each one rebuilds the arrays it uses before calling the modules.
''' </summary>
Public Class BarcodeImageTests
    ' A barcode object as frmBarcodeProperty stores it: narrow bar in 600 dpi dots, ratio index.
    Private Shared Function BarcodeWidth(type As Byte, data As String, dots As Integer, Optional ratio As Byte = 2, Optional check As Byte = 0) As Integer
        ' Leaves the global obj array with this one barcode object; any object it held before is
        ' lost.
        ReDim obj(0)
        obj(0).Initialize()
        obj(0).barcodeType = type
        ' The data carries a trailing null character, as the strings of every object these tests
        ' build do.
        obj(0).s = data & Chr(0)
        ' One 600 dpi dot is 1440/600 = 2.4 twips; multiplying before the integer division keeps
        ' the fraction: 10 dots give 144000 \ 6000 = 24, 7 dots give 16.
        obj(0).narrowBarSize = dots * 14400 \ 6000
        obj(0).narrowPerWide = ratio
        obj(0).checkDigit = check
        obj(0).startCodeSet = 3
        Dim bi As BARCODEINFO = BarcodeInfoSet(0)
        Return modDef.GetBarcodeWidth(obj(0).s, bi, 0, 0)
    End Function

    <Fact>
    Public Sub BarcodeWidthFollowsDataNarrowBarAndRatio()
        Dim w As Integer = BarcodeWidth(0, "ABC", 10)
        Assert.True(BarcodeWidth(0, "ABCDEF", 10) > w)
        ' Doubling the narrow bar from 10 to 20 dots should double the width; the small range
        ' allows for rounding to whole units.
        Assert.InRange(BarcodeWidth(0, "ABC", 20) / w, 1.99, 2.01)
        Assert.True(BarcodeWidth(0, "ABC", 10, 4) > w)
    End Sub

    ' Modules of each offered type (combo positions 0-4: CODE39, NW-7, JAN, ITF, CODE128) at a
    ' 10-dot narrow bar (423 um; JAN: magnification 1283 of 0.33 mm) and wide ratio 2.5.
    <Theory>
    <InlineData(0, "ABC", 0, 71.5)>
    <InlineData(0, "ABC", 1, 86.0)>
    <InlineData(1, "A1234B", 0, 68.0)>
    <InlineData(1, "1234", 0, 68.0)>
    <InlineData(2, "490123456789", 1, 95.0)>
    <InlineData(2, "4901234", 1, 67.0)>
    <InlineData(2, "12345", 1, 0.0)>
    <InlineData(3, "1234", 0, 40.5)>
    <InlineData(3, "1234", 1, 56.5)>
    <InlineData(5, "1234", 0, 57.0)>
    <InlineData(5, "ABCD", 0, 79.0)>
    Public Sub EachBarcodeTypeHasItsSymbologyWidth(type As Byte, data As String, check As Byte, modules As Double)
        ' Ten 600 dpi dots are 423 um a module; JAN uses 1283 times 0.33 um instead, 423.39 um.
        ' Example: CODE39 "ABC" without check, 71.5 modules * 423 * 1440 / 25400 = 1714.65,
        ' expected as 1715.
        Dim um As Double = If(type = 2, 1283 * 0.33, 423)
        Assert.Equal(CInt(Math.Round(modules * um * 1440 / 25400)), BarcodeWidth(type, data, 10, 2, check))
    End Sub

    ''' <summary>
    ''' Writes a 30 by 20 blank bitmap in the given format and returns its path, so the tests can
    ''' tell a turned image by its swapped sides.
    ''' </summary>
    Private Shared Function Picture(dir As String, name As String, format As ImageFormat) As String
        Dim file As String = IO.Path.Combine(dir, name)
        Using b As New Drawing.Bitmap(30, 20)
            b.Save(file, format)
        End Using
        Return file
    End Function

    Private Shared Function TempDir() As String
        ' A new directory named by a fresh GUID on each call keeps the files of separate tests
        ' apart.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "bcimg" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Return dir
    End Function

    ''' <summary>
    ''' Sets up n objects of type 40, the i-th index entry pointing at object i, and a header that
    ''' counts n objects.
    ''' </summary>
    Private Shared Sub Images(n As Integer)
        ReDim obj(n - 1)
        ReDim objectindex(n - 1)
        For i As Integer = 0 To n - 1
            obj(i).Initialize()
            objectindex(i).Initialize()
            objectindex(i).objtype = 40
            objectindex(i).objno = CByte(i)
        Next
        formheader.Initialize()
        formheader.nObject = CShort(n)
    End Sub

    <Fact>
    Public Sub BmpAndJpegImagesAreInsertedAndTurned()
        formDirectory = TempDir()
        Images(3)
        Using pic As New PictureBox()
            CreateDDB(0, Picture(formDirectory, "a.bmp", ImageFormat.Bmp) & Chr(0), pic, 0)
            CreateDDB(1, Picture(formDirectory, "b.jpg", ImageFormat.Jpeg) & Chr(0), pic, 0)
            ' The third object loads the same JPEG file again, with imageDirection 1; the
            ' assertion below expects it 20 by 30, its sides swapped.
            obj(2).imageDirection = 1
            CreateDDB(2, IO.Path.Combine(formDirectory, "b.jpg") & Chr(0), pic, 0)
        End Using
        Assert.Equal({30, 20, 30, 20, 20, 30}, {obj(0).bmw, obj(0).bmh, obj(1).bmw, obj(1).bmh, obj(2).bmw, obj(2).bmh})
        Dim bi As BITMAPINFOHEADER
        ' Rotating the 30 by 20 BMP's DIB with 3 must also swap the sides.
        GetDibInfo(ModForm.DIBRotation(obj(0).hDib, 3), bi)
        Assert.Equal({20, 30}, {bi.biWidth, bi.biHeight})
    End Sub

    <Fact>
    Public Sub LayoutImagesAreSavedAndReadBack()
        Dim dir As String = TempDir()
        Images(2)
        obj(0).hDib = OpenDIB(Picture(dir, "a.bmp", ImageFormat.Bmp), 0)
        obj(1).hDib = OpenDIB(IO.Path.Combine(dir, "a.bmp"), 1)
        dh.Initialize()
        Dim file As String = IO.Path.Combine(dir, "layout.lif")
        Assert.True(SaveFormFile(file))
        Assert.True(OpenFormFile(file, 0))
        ' The DIBs are read back from the saved file after it is opened; the second image, opened
        ' with 1, comes back 20 by 30.
        ReadDIB(file)
        Dim bi As BITMAPINFOHEADER
        Assert.Equal(1, GetDibInfo(dh.hDib(1), bi))
        Assert.Equal({20, 30}, {bi.biWidth, bi.biHeight})
    End Sub

    ' In a layout whose objects were reordered (a barcode sent backward), the barcode gets its size
    ' on open.
    <Fact>
    Public Sub ReorderedBarcodeGetsItsSizeOnOpen()
        Images(2)
        ' The index order is reversed against the objects: entry 0 names object 1, which holds the
        ' barcode data, so the width must be found through objno and not through the entry's
        ' position.
        objectindex(0).objtype = 50
        objectindex(0).objno = 1
        objectindex(1).objtype = 30
        objectindex(1).objno = 0
        obj(1).s = "ABC" & Chr(0)
        obj(1).narrowBarSize = 24
        obj(1).narrowPerWide = 2
        obj(1).barcodeHeight = 1440
        dh.Initialize()
        Dim file As String = IO.Path.Combine(TempDir(), "layout.lif")
        Assert.True(SaveFormFile(file))
        Assert.True(OpenFormFile(file, 0))
        Assert.True(obj(1).barcodewidth > 0)
        ' Object 0 has no barcode data, so its width must stay 0 after the open.
        Assert.Equal(0, obj(0).barcodewidth)
    End Sub

    <Fact>
    Public Sub FitModeTextIsSizedToItsField()
        ReDim obj(0)
        ReDim objectindex(0)
        obj(0).Initialize()
        objectindex(0).Initialize()
        objectindex(0).objtype = 60
        obj(0).s = "ABCD" & Chr(0)
        obj(0).windowsFont = 1
        obj(0).windowsFontHeight = 200
        obj(0).windowsFontFaceName = "Sans"
        ' The field is 14400 wide and high, far larger than the 200 font height set above, so the
        ' fitted height must grow to fill it.
        obj(0).r.Right = 14400
        obj(0).r.Bottom = 14400
        obj(0).reserve(1) = 1
        CreateUseFont(0)
        TextPaint(12345, 0, False)
        ' Four characters of half the height each fill the 14400 wide field.
        Assert.InRange(obj(0).windowsFontHeight, 7000, 7200)
    End Sub
End Class
