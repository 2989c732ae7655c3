''' <summary>
''' Checks that the user and group classes turn 64-bit values into an IADsLargeInteger and back
''' without loss, including sign changes, 32-bit boundaries and both Long extremes, and that Nothing
''' reads as zero.
''' </summary>
Public Class LargeIntegerTests

    <Fact>
    Public Sub LargeIntegersRoundTripInUserAndGroup()
        Dim values As Long() = {0, 1, -1, &H7FFFFFFFL, &H80000000L, &H1FFFFFFFFL, -&H100000001L, Long.MaxValue, Long.MinValue}
        For Each v As Long In values
            Assert.Equal(v, SyriVanADUser.IADsLargeIntegerToInt64(SyriVanADUser.Int64ToIADsLargeInteger(v)))
            Assert.Equal(v, SyriVanADGroup.IADsLargeIntegerToInt64(SyriVanADGroup.Int64ToIADsLargeInteger(v)))
        Next
        ' &H1FFFFFFFF splits into HighPart 1 and LowPart all ones, which as a signed Integer is
        ' -1, so the low half keeps its raw bits.
        Dim li As ActiveDs.IADsLargeInteger = SyriVanADUser.Int64ToIADsLargeInteger(&H1FFFFFFFFL)
        Assert.Equal(1, li.HighPart)
        Assert.Equal(-1, li.LowPart)
        li = SyriVanADGroup.Int64ToIADsLargeInteger(&H80000000L)
        Assert.Equal(0, li.HighPart)
        Assert.Equal(Integer.MinValue, li.LowPart)
        Assert.Equal(0L, SyriVanADUser.IADsLargeIntegerToInt64(Nothing))
        Assert.Equal(0L, SyriVanADGroup.IADsLargeIntegerToInt64(Nothing))
    End Sub
End Class
