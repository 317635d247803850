''' <summary>
''' A section of the settings, known by its name.
''' </summary>
Public MustInherit Class ConfigSection
    Protected ReadOnly Name As String

    Protected Sub New(ByVal name As String)
        Me.Name = name
    End Sub
End Class

''' <summary>
''' A named group of settings.
''' </summary>
Public MustInherit Class NamedSettingGroup
    Protected ReadOnly Name As String

    Protected Sub New(ByVal name As String)
        Me.Name = name
    End Sub
End Class
