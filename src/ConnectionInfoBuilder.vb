' Builds SQL Server connection strings from settings kept in RegistrySettings. Each key name is
' passed through EncryptWithFixedKey before lookup, so getters and setters find the same entry
' only because both encrypt the same literal. String values are stored encrypted and decrypted on
' read, while the mode is stored as plain integer text. BuildConnectionString reads every setting
' afresh on each call, so the setters must have run for it to reflect saved values.
Partial Friend NotInheritable Class ConnectionInfoBuilder

    ''' <summary>
    ''' Integrated mode uses only the server and database. The other modes also pass the user and
    ''' password.
    ''' </summary>
    Friend Shared Function FormatConnectionString(ByVal serverName As String, ByVal databaseName As String, ByVal mode As AuthenticationMode, ByVal userName As String, ByVal password As String) As String
        Dim result As String
        ' The integrated branch delegates to FormatIntegratedConnectionString, so the user name
        ' and password are ignored even when they are non-empty.
        If mode = AuthenticationMode.Integrated Then
            result = FormatIntegratedConnectionString(serverName, databaseName)
        Else
            ' SqlConnectionStringBuilder quotes values that contain separators. For example,
            ' server "db1", database "Shop", user "u" and password "p" give "Data
            ' Source=db1;Initial Catalog=Shop;User ID=u;Password=p".
            result = New SqlClient.SqlConnectionStringBuilder() With {.DataSource = serverName, .InitialCatalog = databaseName, .UserID = userName, .Password = password}.ConnectionString
        End If
        Return result
    End Function

    Friend Shared Function BuildConnectionString() As String
        Dim result As String
        ' The Else branch passes GetMode() again, so FormatConnectionString repeats the integrated
        ' check on a second registry read.
        If GetMode() = AuthenticationMode.Integrated Then
            result = FormatIntegratedConnectionString(GetServerName(), GetDatabaseName())
        Else
            result = FormatConnectionString(GetServerName(), GetDatabaseName(), GetMode(), GetUserName(), GetPassword())
        End If
        Return result
    End Function

    Friend Shared Function FormatIntegratedConnectionString(ByVal serverName As String, ByVal databaseName As String) As String
        ' For example, server "db1" and database "Shop" give "Data Source=db1;Initial
        ' Catalog=Shop;Integrated Security=True".
        Return New SqlClient.SqlConnectionStringBuilder() With {.DataSource = serverName, .InitialCatalog = databaseName, .IntegratedSecurity = True}.ConnectionString
    End Function

    Friend Shared Function GetServerName() As String
        ' The key name is encrypted before lookup so it matches the name SetServerName writes.
        ' String.Empty is the default handed to getValue when the entry is absent.
        Return CryptoHelper.DecryptWithFixedKey(RegistrySettings.GetInstance().getValue(CryptoHelper.EncryptWithFixedKey("NomeServer"), String.Empty, ""))
    End Function

    Friend Shared Sub SetServerName(ByVal value As String)
        ' Both the key name and the value go through the fixed key, and GetServerName reverses
        ' only the value.
        RegistrySettings.GetInstance().setValue(CryptoHelper.EncryptWithFixedKey("NomeServer"), CryptoHelper.EncryptWithFixedKey(value), "")
    End Sub

    Friend Shared Function GetDatabaseName() As String
        Return CryptoHelper.DecryptWithFixedKey(RegistrySettings.GetInstance().getValue(CryptoHelper.EncryptWithFixedKey("NomeDatabase"), String.Empty, ""))
    End Function

    Friend Shared Sub SetDatabaseName(ByVal value As String)
        RegistrySettings.GetInstance().setValue(CryptoHelper.EncryptWithFixedKey("NomeDatabase"), CryptoHelper.EncryptWithFixedKey(value), "")
    End Sub

    ''' <summary>
    ''' The mode is stored as plain integer text, not encrypted. If it is missing, 0 is cast to
    ''' AuthenticationMode.
    ''' </summary>
    Friend Shared Function GetMode() As AuthenticationMode
        ' 0 is the default when the entry is missing. The stored plain text is converted straight
        ' to the enum, with no decryption.
        Return CType(RegistrySettings.GetInstance().getValue(CryptoHelper.EncryptWithFixedKey("Autenticazione"), 0, ""), AuthenticationMode)
    End Function

    Friend Shared Sub SetMode(ByVal mode As AuthenticationMode)
        ' For example, a mode whose underlying value is 1 is written as the text "1", unencrypted,
        ' so that GetMode can read it back without decrypting.
        RegistrySettings.GetInstance().setValue(CryptoHelper.EncryptWithFixedKey("Autenticazione"), CStr(CInt(mode)), "")
    End Sub

    Friend Shared Function GetUserName() As String
        Return CryptoHelper.DecryptWithFixedKey(RegistrySettings.GetInstance().getValue(CryptoHelper.EncryptWithFixedKey("NomeUtente"), String.Empty, ""))
    End Function

    Friend Shared Sub SetUserName(ByVal value As String)
        RegistrySettings.GetInstance().setValue(CryptoHelper.EncryptWithFixedKey("NomeUtente"), CryptoHelper.EncryptWithFixedKey(value), "")
    End Sub

    Friend Shared Function GetPassword() As String
        ' The password is encrypted with the same fixed key as the other string settings, and that
        ' key is shared by every key and value in this class.
        Return CryptoHelper.DecryptWithFixedKey(RegistrySettings.GetInstance().getValue(CryptoHelper.EncryptWithFixedKey("Password"), String.Empty, ""))
    End Function

    Friend Shared Sub SetPassword(ByVal value As String)
        RegistrySettings.GetInstance().setValue(CryptoHelper.EncryptWithFixedKey("Password"), CryptoHelper.EncryptWithFixedKey(value), "")
    End Sub

End Class
