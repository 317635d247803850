' Shared decimal helpers for adding, removing and reversing percentages, plus several rounding
' schemes. Some round purely in Decimal with Math.Round or Math.Ceiling. RoundToThousandth,
' RoundToCents and RoundHalfUpToDigits go through Double instead: they add 0.5 plus a small bias
' and floor with Int, so their results can differ from the Decimal routines. AddPercentRounded
' chains RoundToThousandth into a final two-place Math.Round, and ApplyRounding picks a five-cent
' step by RoundingMode.
Partial Public NotInheritable Class DecimalMath

    Friend Shared Function AddPercentRounded(ByVal value As Decimal, ByVal percent As Decimal) As Decimal
        ' The increment is cut to three places first, then the sum to two; 10 at 22.5 percent
        ' gives an increment of 2.25 and a result of 12.25.
        Return Math.Round(value + RoundToThousandth(value * percent / 100D), 2, MidpointRounding.AwayFromZero)
    End Function

    Friend Shared Function AddPercent(ByVal value As Decimal, ByVal percent As Decimal) As Decimal
        Return value + value * percent / 100D
    End Function

    Public Shared Function RemovePercent(ByVal value As Decimal, ByVal percent As Decimal) As Decimal
        ' Inverts AddPercent: 122 with 22 gives 122 / 1.22 = 100; a percent of -100 divides by
        ' zero and throws.
        Return value / (1D + percent / 100D)
    End Function

    Public Shared Function RemovePercentRounded(ByVal value As Decimal, ByVal percent As Decimal) As Decimal
        Return RoundToThousandth(value / (1D + percent / 100D))
    End Function

    Public Shared Function RoundToThousandth(ByVal value As Decimal) As Decimal
        ' The 0.0001 bias lifts Double values sitting just under a half: 1.2345 gives 1234.5 +
        ' 0.5001 = 1235.0001, floored to 1235, so 1.235; for -1.2345, -1233.9999 floors to -1234,
        ' so -1.234.
        Return CDec(Int(CDbl(value * 1000D) + 0.5 + 0.0001) / 1000.0)
    End Function

    Public Shared Function SubtractPercent(ByVal value As Decimal, ByVal percent As Decimal) As Decimal
        Return value - value * percent / 100D
    End Function

    Public Shared Function DividePercentDiscount(ByVal value As Decimal, ByVal percent As Decimal) As Decimal
        ' Divides by (1 - p/100), so 80 with 20 gives 100; a percent of 100 divides by zero and
        ' throws.
        Return value / (1D - percent / 100D)
    End Function

    Public Shared Function ComputePercentDifference(ByVal fullValue As Decimal, ByVal reducedValue As Decimal) As Decimal
        Dim result As Decimal
        Try
            ' 100 and 80 give (1 - 0.8) * 100 = 20; a fullValue of zero throws on division and the
            ' Catch turns it into 0.
            result = (1D - reducedValue / fullValue) * 100D
        Catch ex As Exception
            result = 0D
        End Try
        Return result
    End Function

    Public Shared Function RoundHalfUpToDigits(ByVal value As Decimal, ByVal digits As Integer) As Decimal
        ' Scales by 10^digits, adds 0.5 and a bias of 10^-(digits+1), floors with Int and scales
        ' back; 2.345 at 2 digits gives about 234.5 + 0.5 + 0.001 = 235.001, floored to 235, so
        ' 2.35.
        Dim result As Decimal = CDec(CDbl(value) * Math.Pow(10, digits))
        result = CDec(CDbl(result) + 0.5)
        result = CDec(CDbl(result) + 1 / Math.Pow(10, digits + 1))
        result = Int(result)
        result = CDec(CDbl(result) / Math.Pow(10, digits))
        Return result
    End Function

    Public Shared Function RoundTo(ByVal value As Decimal, ByVal digits As Integer) As Decimal
        Return Math.Round(value, digits, MidpointRounding.AwayFromZero)
    End Function

    Public Shared Function RoundToCents(ByVal value As Decimal) As Decimal
        ' Same scheme as RoundToThousandth at two places with a 0.001 bias: 2.675 gives 267.5 +
        ' 0.501 = 268.001, floored to 268, so 2.68.
        Return CDec(Int(CDbl(value * 100D) + 0.5 + 0.001) / 100.0)
    End Function

    Friend Shared Function ApplyRounding(ByVal value As Decimal, ByVal mode As RoundingMode) As Decimal
        Dim result As Decimal
        Select Case mode
            Case RoundingMode.None
                result = value
            Case RoundingMode.UpFiveCents
                ' Ceiling on twentieths: 1.01 * 20 = 20.2, ceiling 21, divided by 20 gives 1.05.
                result = Math.Ceiling(value * 20D) / 20D
            Case RoundingMode.NearestFiveCents
                ' Divides by 0.05 in Double, rounds to a whole count with halves away from zero,
                ' and multiplies back.
                result = CDec(Math.Round(CDbl(value) / 0.05, MidpointRounding.AwayFromZero) * 0.05)
            Case RoundingMode.DownFiveCents
                ' CLng makes whole cents, integer division by 5 drops the remainder and the nickel
                ' count over 20 gives currency: 1.04 gives 104 \ 5 = 20, then 20 / 20 = 1.00.
                result = CDec((CLng(value * 100D) \ 5L) / 20.0)
        End Select
        Return result
    End Function

End Class
