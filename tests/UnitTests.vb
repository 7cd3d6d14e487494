' Unit conversions and field checks through the program's own modules.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
Public Class UnitTests
    <Fact>
    Public Sub MillimetresAndTwipsConvertBothWays()
        Assert.Equal(1440.0F, modPaint.MMToTwips(254))
        Assert.Equal(254.0F, modPaint.TwipsToMM(14400))
        Assert.Equal(2540.0F, modForm.PixelToMM(300, 300))
    End Sub
End Class
