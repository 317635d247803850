''' <summary>
''' Seven sealed section types, each with only a parameterless constructor that passes an empty
''' string to its base. Six derive from ConfigSection and ConfigSectionC derives from
''' NamedSettingGroup, so the classes differ only in their type and, for C, its base.
''' </summary>
Public NotInheritable Class ConfigSectionA
    Inherits ConfigSection
    Public Sub New()
        MyBase.New("")
    End Sub
End Class

Public NotInheritable Class ConfigSectionB
    Inherits ConfigSection
    Public Sub New()
        MyBase.New("")
    End Sub
End Class

Public NotInheritable Class ConfigSectionC
    Inherits NamedSettingGroup
    Public Sub New()
        ' Same empty-string base call as the other sections, but it goes to NamedSettingGroup
        ' rather than ConfigSection.
        MyBase.New("")
    End Sub
End Class

Public NotInheritable Class ConfigSectionD
    Inherits ConfigSection
    Public Sub New()
        MyBase.New("")
    End Sub
End Class

Public NotInheritable Class ConfigSectionE
    Inherits ConfigSection
    Public Sub New()
        MyBase.New("")
    End Sub
End Class

Public NotInheritable Class ConfigSectionF
    Inherits ConfigSection
    Public Sub New()
        MyBase.New("")
    End Sub
End Class

Public NotInheritable Class ConfigSectionG
    Inherits ConfigSection
    Public Sub New()
        MyBase.New("")
    End Sub
End Class
