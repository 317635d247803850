Partial Friend NotInheritable Class ConnectionInfoBuilder

    ''' <summary>
    ''' Integrated mode uses only the first two values. The other modes pass all four.
    ''' </summary>
    Friend Shared Function FormatWithMode(ByVal primaryValue As String, ByVal secondaryValue As String, ByVal mode As InfoMode, ByVal tertiaryValue As String, ByVal quaternaryValue As String) As String
        Dim result As String
        If mode = InfoMode.Integrated Then
            result = FormatPair(primaryValue, secondaryValue)
        Else
            result = New SqlClient.SqlConnectionStringBuilder() With {.DataSource = primaryValue, .InitialCatalog = secondaryValue, .UserID = tertiaryValue, .Password = quaternaryValue}.ConnectionString
        End If
        Return result
    End Function

    ''' <summary>
    ''' Reads every value from settings on each call, so changes made through the setters show up
    ''' next time.
    ''' </summary>
    Friend Shared Function BuildMessage() As String
        Dim result As String
        If GetMode() = InfoMode.Integrated Then
            result = FormatPair(GetPrimaryValue(), GetSecondaryValue())
        Else
            result = FormatWithMode(GetPrimaryValue(), GetSecondaryValue(), GetMode(), GetTertiaryValue(), GetQuaternaryValue())
        End If
        Return result
    End Function

    Friend Shared Function FormatPair(ByVal primaryValue As String, ByVal secondaryValue As String) As String
        Return New SqlClient.SqlConnectionStringBuilder() With {.DataSource = primaryValue, .InitialCatalog = secondaryValue, .IntegratedSecurity = True}.ConnectionString
    End Function

    ''' <summary>
    ''' Values are stored encrypted and decrypted here. If the setting is missing, the empty default
    ''' is decrypted.
    ''' </summary>
    Friend Shared Function GetPrimaryValue() As String
        Return CryptoHelper.DecryptWithFixedKey(RegistrySettings.GetInstance().getValue(CryptoHelper.EncryptWithFixedKey("NomeServer"), String.Empty, ""))
    End Function

    ''' <summary>
    ''' Write through this setter so the stored value stays encrypted. The getter expects encrypted
    ''' text.
    ''' </summary>
    Friend Shared Sub SetPrimaryValue(ByVal value As String)
        RegistrySettings.GetInstance().setValue(CryptoHelper.EncryptWithFixedKey("NomeServer"), CryptoHelper.EncryptWithFixedKey(value), "")
    End Sub

    Friend Shared Function GetSecondaryValue() As String
        Return CryptoHelper.DecryptWithFixedKey(RegistrySettings.GetInstance().getValue(CryptoHelper.EncryptWithFixedKey("NomeDatabase"), String.Empty, ""))
    End Function

    Friend Shared Sub SetSecondaryValue(ByVal value As String)
        RegistrySettings.GetInstance().setValue(CryptoHelper.EncryptWithFixedKey("NomeDatabase"), CryptoHelper.EncryptWithFixedKey(value), "")
    End Sub

    ''' <summary>
    ''' The mode is stored as plain integer text, not encrypted. If it is missing, 0 is cast to
    ''' InfoMode.
    ''' </summary>
    Friend Shared Function GetMode() As InfoMode
        Return CType(RegistrySettings.GetInstance().getValue(CryptoHelper.EncryptWithFixedKey("Autenticazione"), 0, ""), InfoMode)
    End Function

    Friend Shared Sub SetMode(ByVal mode As InfoMode)
        RegistrySettings.GetInstance().setValue(CryptoHelper.EncryptWithFixedKey("Autenticazione"), CStr(CInt(mode)), "")
    End Sub

    Friend Shared Function GetTertiaryValue() As String
        Return CryptoHelper.DecryptWithFixedKey(RegistrySettings.GetInstance().getValue(CryptoHelper.EncryptWithFixedKey("NomeUtente"), String.Empty, ""))
    End Function

    Friend Shared Sub SetTertiaryValue(ByVal value As String)
        RegistrySettings.GetInstance().setValue(CryptoHelper.EncryptWithFixedKey("NomeUtente"), CryptoHelper.EncryptWithFixedKey(value), "")
    End Sub

    Friend Shared Function GetQuaternaryValue() As String
        Return CryptoHelper.DecryptWithFixedKey(RegistrySettings.GetInstance().getValue(CryptoHelper.EncryptWithFixedKey("Password"), String.Empty, ""))
    End Function

    Friend Shared Sub SetQuaternaryValue(ByVal value As String)
        RegistrySettings.GetInstance().setValue(CryptoHelper.EncryptWithFixedKey("Password"), CryptoHelper.EncryptWithFixedKey(value), "")
    End Sub

End Class
