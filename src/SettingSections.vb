''' <summary>
''' Declares config sections for support email, support phone, website and product name, each
''' passing its fixed key to ConfigSection, plus a Contact group built on NamedSettingGroup. Each
''' class is NotInheritable with one parameterless constructor, so each maps to a single fixed key.
''' </summary>
Public NotInheritable Class SupportEmailSetting
    Inherits ConfigSection

    Public Sub New()
        MyBase.New("SupportEmail")
    End Sub
End Class

Public NotInheritable Class SupportPhoneSetting
    Inherits ConfigSection

    Public Sub New()
        MyBase.New("SupportPhone")
    End Sub
End Class

Public NotInheritable Class WebsiteSetting
    Inherits ConfigSection

    Public Sub New()
        MyBase.New("Website")
    End Sub
End Class

Public NotInheritable Class ProductNameSetting
    Inherits ConfigSection

    Public Sub New()
        MyBase.New("ProductName")
    End Sub
End Class

Public NotInheritable Class ContactSetting
    Inherits NamedSettingGroup

    Public Sub New()
        MyBase.New("Contact")
    End Sub
End Class
