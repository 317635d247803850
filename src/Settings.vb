''' <summary>
''' The project's settings file (My.Settings).
''' </summary>
Friend NotInheritable Class Settings
    Inherits Global.System.Configuration.ApplicationSettingsBase

    ''' <summary>
    ''' Synchronized marks the settings for thread-safe access, and this one shared instance is what
    ''' Default returns.
    ''' </summary>
    Private Shared ReadOnly _default As Settings = CType(Synchronized(New Settings()), Settings)

    Public Shared ReadOnly Property [Default] As Settings
        Get
            Return _default
        End Get
    End Property

End Class
