' Page setup (File > New, File > Page Setup) and the paper preset editor it opens.
Public Class PageSetupTests
    Public Sub New()
        formheader = New FORMFILEHEADER
        formheader.Initialize()
        formnumber = 0
        labelSize(0) = Preset("A", 1000, 1500, 30, 0)
        labelSize(2) = Preset("Small", 500, 400, 25, 1)
    End Sub

    Private Shared Function Preset(ByVal name As String, ByVal w As Short, ByVal h As Short, ByVal gap As Short, ByVal type As Byte) As LABELINFO
        Preset.name = name.ToCharArray()
        Preset.w = w : Preset.h = h : Preset.gap = gap : Preset.type = type
        Preset.mTop = 20 : Preset.mBottom = 30 : Preset.mLeft = 40 : Preset.mRight = 50
        Preset.mLeftGap = 10 : Preset.mRightGap = 60
    End Function

    <Fact>
    Public Sub OkTakesTheChosenPresetAndPrinter()
        SelectOfeOutPrinter = Nothing
        bChange = False
        Dim f As New frmPageset2()
        f.Show()
        f.comboPaper.SelectedIndex = 2
        f._optionOrientation_1.Checked = True
        f.cmdOk.PerformClick()

        Assert.True(bOk)
        Assert.True(bChange)
        Assert.Equal(2, formnumber)
        With formheader
            Assert.Equal(New Integer() {1, 500, 400, 25, 20, 30, 40, 50, 10, 60, 1}, New Integer() {.PaperType, .paperWidth, .paperHeight, .paperGap, .reserve(0), .reserve(1), .reserve(2), .reserve(3), .leftGap, .rightGap, .printOrientation})
        End With
        Assert.Equal(500, fi.cpsWidth)
        Assert.Contains(SelectOfeOutPrinter, System.Linq.Enumerable.Cast(Of String)(System.Drawing.Printing.PrinterSettings.InstalledPrinters))
    End Sub

    ' An open layout's own page is offered; OK with nothing changed does not mark it modified.
    <Fact>
    Public Sub UnchangedPageIsNotAChange()
        formheader.paperWidth = 700 : formheader.paperHeight = 800 : formheader.paperGap = 20
        formheader.reserve = New Short() {15, 15, 15, 15, 0}
        bChange = False
        Dim f As New frmPageset2()
        f.Show()
        Assert.Equal("70.0", f.textPaperWidth.Text)
        f.cmdOk.PerformClick()
        Assert.True(bOk)
        Assert.False(bChange)
        Assert.Equal(700, formheader.paperWidth)
    End Sub

    ' An out-of-range size gets the range message and keeps the dialog open; Cancel then leaves
    ' the page as it was.
    <Fact>
    Public Sub OutOfRangeIsRefusedAndCancelKeepsThePage()
        formheader.paperWidth = 700 : formheader.paperHeight = 800 : formheader.paperGap = 20
        bOk = True
        Dim f As New frmPageset2()
        f.Show()
        Assert.False(bOk)
        f.textPaperWidth.Text = "120"
        Assert.Contains("(13 - 109)", Answer("OK", AddressOf f.cmdOk.PerformClick))
        Assert.True(f.Visible)
        Assert.False(bOk)
        f.comboPaper.SelectedIndex = 2
        f.cmdCancel.PerformClick()
        Assert.False(bOk)
        Assert.Equal(700, formheader.paperWidth)
        Assert.Equal(0, formheader.PaperType)
    End Sub

    ' Edit opens frmPageset on the chosen preset; what it stores is offered again and read back
    ' from the INI.
    <Fact>
    Public Sub EditedPresetIsKeptInTheIni()
        modLabelDef.IniFileName = System.IO.Path.GetTempFileName()
        Dim f As New frmPageset2()
        f.Show()
        f.comboPaper.SelectedIndex = 2
        labelSize(2) = Preset("Wide", 800, 400, 25, 1)
        Answer("OK", AddressOf f.cmdEdit.PerformClick, "frmPageset")
        Assert.False(bOk)
        Assert.Equal("Wide", f.comboPaper.Text)
        Assert.Equal("80.0", f.textPaperWidth.Text)
        labelSize(2) = Nothing
        GetPaperInfo()
        Assert.Equal("Wide", New String(labelSize(2).name))
        Assert.Equal(800, labelSize(2).w)
        f.Close()
        System.IO.File.Delete(modLabelDef.IniFileName)
    End Sub
End Class
