Partial Public NotInheritable Class LicenseManager

    ''' <summary>
    ''' Only Licensed opens the main menu.
    ''' </summary>
    Public Enum LicenseState
        Licensed
        Trial
        GracePeriod
        RenewalRequired
        Invalid
    End Enum

End Class
