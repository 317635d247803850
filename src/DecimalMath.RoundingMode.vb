Partial Public NotInheritable Class DecimalMath

    ''' <summary>
    ''' How ApplyRounding rounds a price: not at all, or to five cents up, to the nearest or down.
    ''' </summary>
    Public Enum RoundingMode
        None
        UpFiveCents
        NearestFiveCents
        DownFiveCents
    End Enum

End Class
