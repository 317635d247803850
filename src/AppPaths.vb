Imports System.IO

''' <summary>
''' Shared helpers that resolve file locations, connection strings, settings-store switches and
''' version labels; the class has no fields, so each call recomputes its value from the environment,
''' the settings store or a literal.
''' </summary>
Friend NotInheritable Class AppPaths

    Friend Shared Function GetWorkstationIdText() As String
        Return "Dati"
    End Function

    Friend Shared Function GetDefaultGuid() As Guid
        Return New Guid("00000000-0000-0000-0000-000000000001")
    End Function

    Friend Shared Function GetWorkstationKey() As String
        ' Returns an empty string when no workstation has been set.
        Return RegistrySettings.GetInstance().getValue("postazione", String.Empty, "Settings")
    End Function

    Friend Shared Function GetDatabaseName() As String
        Return "Datalayer"
    End Function

    Public Shared Function GetProductCode() As String
        Return "NegozioFacile-2-Pro"
    End Function

    Public Shared Function IsTrialMode() As Boolean
        Return False
    End Function

    Friend Shared Function GetPersonalDataFolder() As String
        ' SpecialFolder.Personal is the user's Documents folder on Windows, so this folder and
        ' everything built from it is per user.
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "NegozioFacile", "Dati")
    End Function

    ''' <summary>
    ''' Any exception from reading the settings store becomes an empty string, so GetDataFolder
    ''' falls back to the Documents folder instead of failing.
    ''' </summary>
    Friend Shared Function GetCustomDataFolder() As String
        Dim folder As String
        Try
            folder = RegistrySettings.GetInstance().getValue("PathDB", String.Empty, "Settings")
        Catch ex As Exception
            folder = String.Empty
        End Try
        Return folder
    End Function

    ''' <summary>
    ''' Gives the same value as the fallback branch of GetDataFolder, but ignores any custom folder
    ''' set in the store.
    ''' </summary>
    Friend Shared Function GetPersonalDataPath() As String
        Return Path.Combine(GetPersonalDataFolder(), "db")
    End Function

    Friend Shared Function GetDataFolder() As String
        Dim folder As String
        ' A non-blank custom folder overrides the Documents folder, and "db" is appended either
        ' way, e.g. custom "D:\Shop" gives "D:\Shop\db\Datalayer.mdb".
        If Not String.IsNullOrWhiteSpace(GetCustomDataFolder()) Then
            folder = Path.Combine(GetCustomDataFolder(), "db")
        Else
            ' Used when the stored PathDB value is empty, blank or could not be read.
            folder = Path.Combine(GetPersonalDataFolder(), "db")
        End If
        Return folder
    End Function

    ''' <summary>
    ''' This Backup folder sits under Documents, while GetBackupDatabasePath points at a file under
    ''' the roaming AppData tree; the two are unrelated locations.
    ''' </summary>
    Public Shared Function GetBackupFolder() As String
        Return Path.Combine(GetPersonalDataFolder(), "Backup")
    End Function

    Friend Shared Function GetDatabaseFileName() As String
        Return "Datalayer.mdb"
    End Function

    Friend Shared Function GetAccessConnectionString() As String
        ' Locates the file through GetDatabaseFilePath, so the connection follows the custom data
        ' folder override.
        Return DevExpress.Xpo.DB.AccessConnectionProvider.GetConnectionString(GetDatabaseFilePath(), String.Empty, "<database-password>")
    End Function

    ''' <summary>
    ''' With no custom folder this is the Documents subfolder from GetPersonalDataFolder plus
    ''' "db\Datalayer.mdb".
    ''' </summary>
    Friend Shared Function GetDatabaseFilePath() As String
        Return Path.Combine(GetDataFolder(), GetDatabaseFileName())
    End Function

    Friend Shared Function GetApplicationDataFolder() As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "NegozioFacile")
    End Function

    Friend Shared Function GetCompanyDataFolder() As String
        ' Parent folder of the three auxiliary Access databases below. The Report folder is built
        ' from GetApplicationDataFolder instead, so it is not inside this folder.
        Return Path.Combine(GetApplicationDataFolder(), "Azienda")
    End Function

    ''' <summary>
    ''' Each Get*Path here and its matching Get*ConnectionString build the same path separately, so
    ''' a change must go into both.
    ''' </summary>
    Friend Shared Function GetSharedDatabasePath() As String
        Return Path.Combine(GetCompanyDataFolder(), "NegozioFacileImpostazioni.mdb")
    End Function

    Friend Shared Function GetSharedConnectionString() As String
        ' Only the path is passed here, unlike GetAccessConnectionString, which also passes a user
        ' id and a password.
        Return DevExpress.Xpo.DB.AccessConnectionProvider.GetConnectionString(Path.Combine(GetCompanyDataFolder(), "NegozioFacileImpostazioni.mdb"))
    End Function

    Friend Shared Function GetLocalDatabasePath() As String
        Return Path.Combine(GetCompanyDataFolder(), "Immagini.mdb")
    End Function

    Friend Shared Function GetLocalConnectionString() As String
        Return DevExpress.Xpo.DB.AccessConnectionProvider.GetConnectionString(Path.Combine(GetCompanyDataFolder(), "Immagini.mdb"))
    End Function

    Friend Shared Function GetBackupDatabasePath() As String
        Return Path.Combine(GetCompanyDataFolder(), "Backup.mdb")
    End Function

    Friend Shared Function GetBackupConnectionString() As String
        Return DevExpress.Xpo.DB.AccessConnectionProvider.GetConnectionString(Path.Combine(GetCompanyDataFolder(), "Backup.mdb"))
    End Function

    ''' <summary>
    ''' Path.Combine returns subFolder alone when it is a rooted path, so an absolute subFolder
    ''' escapes the Report folder.
    ''' </summary>
    Friend Shared Function GetReportsFolder(ByVal subFolder As String) As String
        Dim folder As String
        ' A blank subFolder returns the base Report folder itself.
        If String.IsNullOrWhiteSpace(subFolder) Then
            folder = Path.Combine(GetApplicationDataFolder(), "Report")
        Else
            folder = Path.Combine(GetApplicationDataFolder(), "Report", subFolder)
        End If
        Return folder
    End Function

    Public Shared Function GetAssemblyVersionText() As String
        Return "Ver. 4.0.0.0"
    End Function

    Public Shared Function FormatVersionLabel(ByVal edition As String) As String
        Dim label As String
        If String.IsNullOrWhiteSpace(edition) Then
            label = Right(GetAssemblyVersionText(), Len(GetAssemblyVersionText()) - 5) & " Pro"
        Else
            label = String.Format("{0} Pro - {1}", Right(GetAssemblyVersionText(), Len(GetAssemblyVersionText()) - 5), edition)
        End If
        Return label
    End Function

    Public Shared Function FormatFullVersion(ByVal edition As String) As String
        Dim label As String
        If String.IsNullOrWhiteSpace(edition) Then
            label = Right(GetAssemblyVersionText(), Len(GetAssemblyVersionText()) - 5) & " Pro Ent"
        Else
            label = String.Format("{0} Pro Ent - {1}", Right(GetAssemblyVersionText(), Len(GetAssemblyVersionText()) - 5), edition)
        End If
        Return label
    End Function

    ''' <summary>
    ''' The methods here that read the Settings section pass the literal "Settings" rather than
    ''' calling this function, so renaming the section means changing those literals too.
    ''' </summary>
    Public Shared Function GetDefaultSectionName() As String
        Return "Settings"
    End Function

    Friend Shared Function GetSettingsSectionName() As String
        Return "Impostazioni"
    End Function

    ''' <summary>
    ''' Reads the key from the Report section. SetUpdateCheckEnabled writes the same key and
    ''' section, so the two must change together.
    ''' </summary>
    Public Shared Function GetUpdateCheckEnabled() As Boolean
        ' Defaults to True when the value is not stored yet.
        Return RegistrySettings.GetInstance().getValue("ControlloAggiornamenti", True, "Report")
    End Function

    Public Shared Sub SetUpdateCheckEnabled(ByVal enabled As Boolean)
        ' Stored as the text from CStr, i.e. "True" or "False".
        RegistrySettings.GetInstance().setValue("ControlloAggiornamenti", CStr(enabled), "Report")
    End Sub

    Friend Shared Function GetLicenseWarningEnabled() As Boolean
        Dim regSettings As CALTEVEX.com.DNSettings = RegistrySettings.GetInstance()
        Dim enabled As Boolean = True
        ' The local True is passed in as the fallback, so a missing AvvisoLicenza value in the
        ' Licenza section reads as enabled.
        enabled = regSettings.getValue("AvvisoLicenza", enabled, "Licenza")
        Return enabled
    End Function

    Friend Shared Sub SetLicenseWarningEnabled(ByVal enabled As Boolean)
        ' Writes the same key and section that GetLicenseWarningEnabled reads, storing the text
        ' from CStr.
        RegistrySettings.GetInstance().setValue("AvvisoLicenza", CStr(enabled), "Licenza")
    End Sub

    Public Shared Function GetCurrencyDecimalSeparator() As String
        ' Follows the current thread culture, so it can be "," under an Italian culture and "."
        ' under en-US. The result can change if the thread culture changes.
        Return Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
    End Function

    Public Shared Function GetDefaultVersionLabel() As String
        ' Derived from the price decimals, so it currently yields "v2".
        Return "v" & GetPriceDecimals().ToString()
    End Function

    ''' <summary>
    ''' GetDefaultVersionLabel is built from this value, so changing it also changes that label.
    ''' </summary>
    Public Shared Function GetPriceDecimals() As Integer
        Return 2
    End Function

    Public Shared Function GetMaxItems() As Integer
        Return 10
    End Function

    Public Shared Function GetHelpUri() As Uri
        ' Application.StartupPath is the executable's folder. Because the combined path is
        ' absolute, the Uri built from it is a file URI.
        Dim helpPath As String = Path.Combine(Application.StartupPath, "Help", "index.html")
        Return New Uri(helpPath)
    End Function

    Public Shared Function GetAppGuid() As Guid
        Return New Guid("00000000-0000-0000-0000-000000000002")
    End Function

End Class
