' Wraps one shared LicenseClient and turns its answers into a LicenseState for the rest of the
' program. Most entry points call EnsureClient first when _client is Nothing. EnsureClient loads
' the embedded dn_crypt assembly; CreateClient then reads the embedded key resource, writes it to
' the temp folder only when its SHA1 differs from the copy there, and builds the client from that
' path. GetLicenseState combines CheckLicense with an expiry check on the last-check date and can
' show a message box on the way.
Imports System.IO
Imports System.Reflection
Imports System.Security.Cryptography
Imports DevExpress.XtraEditors

Partial Public NotInheritable Class LicenseManager

    ''' <summary>
    ''' Created lazily by CreateClient and shared by every member; nothing here resets it to
    ''' Nothing.
    ''' </summary>
    Private Shared _client As LicenseClient = Nothing
    ''' <summary>
    ''' Passed to GetFlagValue; no member here changes it from Standard.
    ''' </summary>
    Private Shared _flags As LicenseFlags = LicenseFlags.Standard

    Friend Shared Sub ActivateLicense(ByVal key As String)
        If _client Is Nothing Then
            EnsureClient()
        End If
        _client.Activate(key, LicenseFlags.Activation)
        _client.SetLicenseText(Nothing)
    End Sub

    Friend Shared Sub SyncLicense()
        If _client Is Nothing Then
            EnsureClient()
        End If
        _client.Synchronize(False)
    End Sub

    Friend Shared Sub ApplyLicenseFlags()
        If _client Is Nothing Then
            EnsureClient()
        End If
        _client.ApplyFlags(LicenseFlags.Standard, Nothing)
    End Sub

    Public Shared Sub LogStartup()
        ' Only loads the assembly; unlike EnsureClient it builds no client.
        AssemblyLoader.LoadEmbeddedAssembly("dn_crypt.dll", "dn_crypt")
    End Sub

    Public Shared Sub EnsureClient()
        ' Always replaces _client, even when one exists, so callers guard the call with an Is
        ' Nothing check.
        AssemblyLoader.LoadEmbeddedAssembly("dn_crypt.dll", "dn_crypt")
        CreateClient()
    End Sub

    Private Shared Sub CreateClient()
        Dim fileName As String = "NegozioFacile.lic"
        ' A missing resource throws inside GetResourceBytes, so _client stays unset.
        Dim asset As Byte() = GetResourceBytes("NegozioFacile.License.key")
        Dim assetPath As String = SaveAssetAsTempFile(fileName, asset)
        _client = New LicenseClient("NegozioFacile", assetPath)
    End Sub

    Private Shared Function GetResourceBytes(ByVal resourceName As String) As Byte()
        Dim buffer As Byte() = Nothing
        Using stream As Stream = Assembly.GetExecutingAssembly().GetManifestResourceStream(resourceName)
            If stream Is Nothing Then
                Throw New Exception(resourceName & Convert.ToString(" non trovata tra le risorse"))
            End If
            ' The buffer size comes from the stream length, which CInt limits to Integer range.
            buffer = New Byte(CInt(stream.Length) - 1) {}
            stream.Read(buffer, 0, CInt(stream.Length))
        End Using
        Return buffer
    End Function

    ''' <summary>
    ''' Salva un singolo file, estratto da un assembly, nella cartella temporanea della macchina locale
    ''' </summary>
    ''' <param name="nomeAsset"></param>
    ''' <param name="asset"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function SaveAssetAsTempFile(ByVal nomeAsset As String, ByVal asset As Byte()) As String
        Dim hashExistingFile As Boolean = False
        Dim res As String = String.Empty

        ' SHA1 serves only to compare the embedded asset with the copy on disk, so the temp file
        ' is written only when missing or different.
        Using sha1 As New SHA1CryptoServiceProvider

            Dim hashFromCurrentAsset As String = BitConverter _
                .ToString(sha1.ComputeHash(asset)) _
                .Replace("-", String.Empty)

            ' GetTempPath returns a path ending in a separator, so plain concatenation forms the
            ' file path.
            res = Path.GetTempPath() & nomeAsset

            If File.Exists(res) Then
                '   even if it exists - wrong or corrupted?
                Dim fromDisk As Byte() = File.ReadAllBytes(res)
                Dim hashFromFile As String = BitConverter _
                    .ToString(sha1.ComputeHash(fromDisk)) _
                    .Replace("-", String.Empty)

                If hashFromCurrentAsset = hashFromFile Then
                    ' exist and match
                    hashExistingFile = True
                Else
                    hashExistingFile = False
                End If
            Else
                hashExistingFile = False
            End If
        End Using
        If Not hashExistingFile Then
            File.WriteAllBytes(res, asset)
        End If

        Return res
    End Function

    Friend Shared Function IsLicenseValidOrTrial() As Boolean
        Dim state As LicenseState = GetLicenseState()
        ' Or evaluates both comparisons; GracePeriod, RenewalRequired and Invalid all give False.
        Return state = LicenseState.Licensed Or state = LicenseState.Trial
    End Function

    Friend Shared Function GetLicenseValue() As UInteger
        ApplyLicenseFlags()
        ' ApplyLicenseFlags creates the client when it is missing, so _client is set here.
        Return _client.GetFlagValue(_flags)
    End Function

    Friend Shared Function GetLicenseState() As LicenseState
        Dim state As LicenseState
        Dim status As LicenseStatus = LicenseStatus.Invalid
        If _client Is Nothing Then
            EnsureClient()
        End If

        Try
            ' Any exception from the check maps straight to Invalid, with no message shown.
            status = _client.CheckLicense(20UI, 14UI, True, False)
        Catch ex As Exception
            status = LicenseStatus.Invalid
            state = LicenseState.Invalid
            Return state
        End Try

        If status = LicenseStatus.GracePeriod Then
            ' Shown on every call that meets a grace period, so repeated checks repeat the
            ' warning.
            XtraMessageBox.Show(My.Application.Info.Title & " - Licenza in scadenza, rinnovare al più presto.", "Licenza",
                                MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            state = LicenseState.GracePeriod
        ElseIf IsAcceptableStatus(status) Then
            If Not IsLicenseRenewalNeeded() Then
                state = LicenseState.Licensed
            Else
                state = LicenseState.RenewalRequired
            End If
        Else
            state = LicenseState.Invalid
        End If

        Return state
    End Function

    ''' <summary>
    ''' Mostra lo stato della licenza
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub ShowLicenseStatus()
        Try
            If _client Is Nothing Then
                EnsureClient()
            End If

            ' Uses GetStatus rather than CheckLicense, so the message may reflect a different
            ' status than GetLicenseState computed.
            Dim status As LicenseStatus = _client.GetStatus()

            If status = LicenseStatus.GracePeriod Then
                XtraMessageBox.Show("Hai raggiunto la scadenza prevista per la Licenza!" & vbNewLine & vbNewLine &
                                    "Contattare Studio Esempio per l'acquisto!", "Licenza - Scadenza",
                                    MessageBoxButtons.OK, MessageBoxIcon.Stop)
            ElseIf status = LicenseStatus.Trial Then
                MessageBox.Show("Opzione disponibilie esclusivamente sotto licenza Temporanea!", "Attenzione Opzione",
                                MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            ElseIf status = LicenseStatus.Valid Then
                XtraMessageBox.Show("La licenza è attiva e valida.", "Licenza",
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' The numeric status goes into the title so statuses without their own branch can
                ' be told apart.
                XtraMessageBox.Show("Problemi in fase di recupero della Licenza!", "Licenza - Problema, tipo: " & CInt(status),
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            XtraMessageBox.Show("Problemi in fase di recupero della Licenza!", "Licenza - Problema",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Friend Shared Function IsAcceptableStatus(ByVal status As LicenseStatus) As Boolean
        Dim result As Boolean
        Try
            ' GracePeriod counts as acceptable here, though GetLicenseState handles it before
            ' calling this.
            Dim acceptable As Boolean = status = LicenseStatus.Valid OrElse status = LicenseStatus.Trial OrElse status = LicenseStatus.GracePeriod
            If acceptable Then
                Return True
            End If
            result = acceptable
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function

    Public Shared Function GetProductName() As String
        Return "NegozioFacile"
    End Function

    Public Shared Function GetLicenseFilePath() As String
        Return Path.Combine(Application.StartupPath, "NegozioFacile.lic")
    End Function

    Friend Shared Function GetLastCheckDate() As Date
        If _client Is Nothing Then
            EnsureClient()
        End If
        ' Date.Parse reads the property text using the current culture's rules.
        Return Date.Parse(_client.GetProperty("licenseLastDayMM/dd/yyyy"))
    End Function

    Friend Shared Function GetLastCheckText() As String
        ' Converts to UTC and formats as yyyy.MM.dd, the text handed to ValidateDate.
        Return Format(GetLastCheckDate().ToUniversalTime(), "yyyy.MM.dd")
    End Function

    Friend Shared Function IsLicenseRenewalNeeded() As Boolean
        If _client Is Nothing Then
            EnsureClient()
        End If
        ' Renewal is needed when the client rejects that date under Expiration mode.
        Return Not _client.ValidateDate(GetLastCheckText(), CheckMode.Expiration)
    End Function

End Class
