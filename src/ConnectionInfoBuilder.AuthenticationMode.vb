Partial Friend NotInheritable Class ConnectionInfoBuilder

    ''' <summary>
    ''' The authentication choices, in the order of the main menu's AuthModeCombo.
    ''' </summary>
    Friend Enum AuthenticationMode
        Integrated = 0
        SqlServerAuthentication = 1
    End Enum

End Class
