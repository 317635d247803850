Partial Friend NotInheritable Class Program

    ''' <summary>
    ''' Mono loads the types of LicenseManager's fields, which come from the embedded licence library,
    ''' as soon as StartApplication is compiled, so the library is made loadable before Main runs.
    ''' </summary>
    Shared Sub New()
        AssemblyLoader.LoadEmbeddedAssembly("dn_crypt.dll", "dn_crypt")
    End Sub

End Class
