''' <summary>
''' Checks DecimalMath's percent and rounding helpers against fixed decimals whose expected values
''' can be worked by hand: 9.99 plus 22% is 12.1878, rounded to 12.19, and 100 without 22% is
''' 100/1.22 = 81.9672…, rounded to 81.967. The rounding cases sit on a half, such as 2.345 or
''' 1.005, so they fail under banker's rounding, which would give 2.34 and 1.00. The Theory passes
''' Doubles because attribute arguments cannot be Decimal, and converts them with CDec.
''' </summary>
Public Class DecimalMathTests

    <Fact>
    Public Sub PercentsAreAddedRemovedAndDiscounted()
        Assert.Equal(12.19D, DecimalMath.AddPercentRounded(9.99D, 22D))
        Assert.Equal(122D, DecimalMath.AddPercent(100D, 22D))
        Assert.Equal(100D, DecimalMath.RemovePercent(122D, 22D))
        Assert.Equal(81.967D, DecimalMath.RemovePercentRounded(100D, 22D))
        Assert.Equal(80D, DecimalMath.SubtractPercent(100D, 20D))
        Assert.Equal(100D, DecimalMath.DividePercentDiscount(80D, 20D))
    End Sub

    <Fact>
    Public Sub PercentDifferenceOfAZeroFullValueIsZero()
        Assert.Equal(20D, DecimalMath.ComputePercentDifference(100D, 80D))
        Assert.Equal(0D, DecimalMath.ComputePercentDifference(0D, 80D))
    End Sub

    <Fact>
    Public Sub HalvesAreRoundedUp()
        Assert.Equal(1.235D, DecimalMath.RoundToThousandth(1.2345D))
        Assert.Equal(2.35D, DecimalMath.RoundHalfUpToDigits(2.345D, 2))
        Assert.Equal(2.35D, DecimalMath.RoundTo(2.345D, 2))
        Assert.Equal(1.01D, DecimalMath.RoundToCents(1.005D))
    End Sub

    <Theory>
    <InlineData(DecimalMath.RoundingMode.None, 1.23, 1.23)>
    <InlineData(DecimalMath.RoundingMode.UpFiveCents, 1.21, 1.25)>
    <InlineData(DecimalMath.RoundingMode.NearestFiveCents, 1.22, 1.2)>
    <InlineData(DecimalMath.RoundingMode.DownFiveCents, 1.24, 1.2)>
    Public Sub EachRoundingModeRoundsItsWay(ByVal mode As DecimalMath.RoundingMode, ByVal value As Double, ByVal expected As Double)
        Assert.Equal(CDec(expected), DecimalMath.ApplyRounding(CDec(value), mode))
    End Sub

End Class
