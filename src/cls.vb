Friend NotInheritable Class cls

    ''' <summary>
    ''' Nothing says what the main expression matches: the empty pattern matches every text.
    ''' </summary>
    Friend Const MainRegEx As String = ""

End Class
