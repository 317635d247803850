Partial Friend NotInheritable Class AppPaths

    ''' <summary>
    ''' The language editions of the program.
    ''' </summary>
    Friend Enum EditionKind
        English
        French
        Spanish
        Italian
        Dutch
        German
    End Enum

End Class
