Imports Microsoft.Win32

''' <summary>
''' Holds the program's one settings store.
''' </summary>
Friend NotInheritable Class RegistrySettings

    Private Shared ReadOnly _instance As New CALTEVEX.COM.DNSettings("Software\CALTEVEX\NegozioFacile")

    Friend Shared Function GetInstance() As CALTEVEX.COM.DNSettings
        Return _instance
    End Function

End Class

Namespace Global.CALTEVEX.COM

    ''' <summary>
    ''' Settings kept in the current user's registry, a key per section under the store's key. A blank
    ''' section is the store's key itself.
    ''' </summary>
    Public NotInheritable Class DNSettings

        Private ReadOnly _keyPath As String

        Public Sub New(ByVal keyPath As String)
            _keyPath = keyPath
        End Sub

        Private Function GetSectionPath(ByVal section As String) As String
            Return If(String.IsNullOrEmpty(section), _keyPath, _keyPath & "\" & section)
        End Function

        ''' <summary>
        ''' The stored value, or the default when the section or the value is missing.
        ''' </summary>
        Public Function getValue(ByVal name As String, ByVal defaultValue As Object, ByVal section As String) As Object
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(GetSectionPath(section))
                If key Is Nothing Then
                    Return defaultValue
                End If
                Return key.GetValue(name, defaultValue)
            End Using
        End Function

        Public Sub setValue(ByVal name As String, ByVal value As Object, ByVal section As String)
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(GetSectionPath(section))
                key.SetValue(name, value)
            End Using
        End Sub

    End Class

End Namespace
