' Starts the program. Main sets the DevExpress touch-oriented look, installs handlers for
' UI-thread and AppDomain exceptions, then runs StartApplication inside a catch that reports
' startup failures. StartApplication asks LicenseManager for the state, warns or shows the status
' as needed, offers frmAttivaLicenza when the state is not Licensed, and runs frmMainMenu only if
' a later check reports Licensed. The other shared helpers create the XPO database schema, seed
' workstation records keyed by Guid, and hold the main menu reference read through GetMainMenu.
Imports DevExpress.XtraEditors

Friend NotInheritable Class Program

#Region "Variables"

    Private _icon As Icon

    ''' <summary>
    ''' Written only by SetMainMenu and read only by GetMainMenu; starts as Nothing.
    ''' </summary>
    Private Shared _FormMainMenu As frmMainMenu

#End Region

#Region "Costruttore"
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Applica le impostazioni grafiche, registra i gestori degli errori e avvia il programma
    ''' </summary>
    ''' <remarks></remarks>
    <STAThread()>
    Public Shared Sub Main()

        ' DPI awareness is set before any font or form is created.
        DevExpress.XtraEditors.WindowsFormsSettings.SetDPIAware()
        ' Skins are registered before one is selected by name.
        DevExpress.UserSkins.BonusSkins.Register()
        DevExpress.Skins.SkinManager.EnableFormSkins()
        DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle("Office 2016 Black")

        DevExpress.XtraEditors.WindowsFormsSettings.AllowPixelScrolling = DevExpress.Utils.DefaultBoolean.True
        DevExpress.XtraEditors.WindowsFormsSettings.ScrollUIMode = DevExpress.XtraEditors.ScrollUIMode.Touch
        Dim fontsize As Single = 10.0F
        Dim TouchScaleFactor As Single = 1.5F
        DevExpress.XtraEditors.WindowsFormsSettings.DefaultFont = New Font("Segoe UI", fontsize)
        DevExpress.XtraEditors.WindowsFormsSettings.DefaultMenuFont = New Font("Segoe UI", fontsize)
        ' These fonts and the touch scale become defaults for DevExpress controls created
        ' afterwards, so they come before the first form.
        DevExpress.XtraEditors.WindowsFormsSettings.TouchScaleFactor = TouchScaleFactor

        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        AddHandler Application.ThreadException, New System.Threading.ThreadExceptionEventHandler(AddressOf ThreadException)
        ' CatchException routes UI-thread exceptions to ThreadException; UnhandledException takes
        ' the rest, and both are in place before StartApplication runs.
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
        AddHandler AppDomain.CurrentDomain.UnhandledException, New UnhandledExceptionEventHandler(AddressOf CurrentDomain_UnhandledException)

        Try
            StartApplication()
        Catch ex As Exception
            ' The splash is closed before the error is reported.
            My.Forms.frmMainMenu.CloseSplash()

            Dim errorCapturer As New clsErrorHandler("GestioneApp.Inizializza", ex)

            ' The silent handler and the message box run only when handleError returns empty or
            ' whitespace text.
            If String.IsNullOrWhiteSpace(errorCapturer.handleError()) Then
                errorCapturer.handleErrorSilently()
                XtraMessageBox.Show("Sono sorti problemi in fase di inizializzazione del programma, contattare assistenza!", "Programma - Errore fase iniziale",
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try

    End Sub

#End Region

    Private Shared Sub StartApplication()
        ' Loads the crypto assembly before any license call.
        LicenseManager.LogStartup()
        Dim state As LicenseManager.LicenseState
        Dim activationForm, fallbackForm As frmAttivaLicenza

        Try
            ' A failing first check is reported and treated as Invalid, so the activation dialog
            ' follows.
            state = LicenseManager.GetLicenseState()
        Catch ex As Exception
            state = LicenseManager.LicenseState.Invalid
            Call New clsErrorHandler("Program.StartApplication", ex).handleError(True)
        End Try

        ' GetLicenseState may already have shown the same grace-period warning, so the user can
        ' see it twice.
        If state = LicenseManager.LicenseState.GracePeriod Then
            XtraMessageBox.Show(My.Application.Info.Title & " - Licenza in scadenza, rinnovare al più presto.", "Licenza",
                                MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If

        Try
            ' The right side runs GetLicenseState a second time, so ShowLicenseStatus runs only
            ' when that check matches the first and the state is not Licensed.
            If state <> LicenseManager.LicenseState.Licensed AndAlso state = LicenseManager.GetLicenseState() Then
                LicenseManager.ShowLicenseStatus()
            End If
        Catch ex As Exception
            Call New clsErrorHandler("Licenza - Problema", ex).handleErrorSilently()
        End Try

        Try
            ' Any state but Licensed, Trial included, opens the activation dialog; if that throws,
            ' a second dialog opens outside any handler, so a second failure reaches the catch in
            ' Main.
            If state <> LicenseManager.LicenseState.Licensed Then
                activationForm = New frmAttivaLicenza()
                Using activationForm
                    activationForm.ShowDialog()
                End Using
            End If
        Catch ex As Exception
            fallbackForm = New frmAttivaLicenza()
            Using fallbackForm
                fallbackForm.ShowDialog()
            End Using
        End Try

        ' A third check after the dialog decides the outcome; anything but Licensed exits before
        ' Application.Run, so the main loop never starts.
        If LicenseManager.GetLicenseState() <> LicenseManager.LicenseState.Licensed Then
            Try
                Application.Exit()
                Return
            Catch ex As Exception
                Application.Exit()
            End Try
        End If

        ' Clears XPO's default session before the main form is built.
        DevExpress.Xpo.XpoDefault.Session = Nothing
        Application.Run(New frmMainMenu())
    End Sub

    Private Shared Function VerifyDatabase(ByVal connectionString As String) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Create a new Database that can be imported through the DataLayer component
    ''' </summary>
    ''' <param name="connectionStringFilePath">Access ConnectionString</param>
    ''' <remarks></remarks>
    Private Shared Sub CreaDatabase(ByVal connectionStringFilePath As String)
        ' Creates the data folder first so the database file has somewhere to go.
        If Not IO.Directory.Exists(AppPaths.GetDataFolder()) Then
            IO.Directory.CreateDirectory(AppPaths.GetDataFolder())
        End If
        Dim res As DialogResult
        If IO.File.Exists(AppPaths.GetDatabaseFilePath()) Then
            res = XtraMessageBox.Show("Database già esistente! Sovrascrivere?", "Database esistente", MessageBoxButtons.YesNo, MessageBoxIcon.Stop)
            If res <> DialogResult.Yes Then
                Return
            Else
                ' An existing database goes to the Recycle Bin; declining the prompt returns and
                ' leaves it untouched.
                My.Computer.FileSystem.DeleteFile(AppPaths.GetDatabaseFilePath(), FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
            End If
        End If
        ' DatabaseAndSchema lets XPO create both the database and its tables.
        Dim layer = DevExpress.Xpo.XpoDefault.GetDataLayer(connectionStringFilePath, DevExpress.Xpo.DB.AutoCreateOption.DatabaseAndSchema)
        Using session As New DevExpress.Xpo.Session(layer)
            'il tag Namespace per gli oggeti dichiarati nelle Class dev'essere valorizzato, altrimenti: "Object class must be decorated with PersistentAttribute or PersistentAliasAttribute"
            session.UpdateSchema(GetType(CALTEVEX.COM.dati.articolo).Assembly)
            ' Type records are written after UpdateSchema has built the tables.
            session.CreateObjectTypeRecords()
        End Using
    End Sub

    ''' <summary>
    ''' Crea la postazione zero, se manca
    ''' </summary>
    ''' <param name="Session">XpoUnitOfWork or Session</param>
    ''' <remarks></remarks>
    Private Shared Sub CreaTestData(ByVal Session As DevExpress.Xpo.Session)
        'crea zero postazione - API Manager
        If Session.GetObjectByKey(Of CALTEVEX.COM.dati.postazioni)(Guid.Empty) Is Nothing Then
            ' Guid.Empty is the reserved key for the zero workstation, and the lookup above makes
            ' repeated calls create it only once.
            Dim postazione = New CALTEVEX.COM.dati.postazioni(Session)
            postazione.gid = Guid.Empty
            postazione.descrizione = "Seller API Manager"
            postazione.dataCreazione = Date.Now
            postazione.dataUltimaModifica = Date.Now
            postazione.Save()
        End If
    End Sub

    Private Shared Function DammiPostazioneCorrente(ByVal Session As DevExpress.Xpo.Session) As CALTEVEX.COM.dati.postazioni
        ' New Guid throws FormatException when the workstation key is not Guid text.
        Dim postazione As CALTEVEX.COM.dati.postazioni = Session.GetObjectByKey(Of CALTEVEX.COM.dati.postazioni)(New Guid(AppPaths.GetWorkstationKey()))
        If postazione Is Nothing Then
            postazione = New CALTEVEX.COM.dati.postazioni(Session)
            ' The first time a key is seen, a record named after the machine is created and saved.
            postazione.gid = New Guid(AppPaths.GetWorkstationKey())
            postazione.descrizione = Environment.MachineName
            postazione.dataCreazione = Date.Now
            postazione.dataUltimaModifica = Date.Now
            postazione.Save()
        End If
        Return postazione
    End Function

    ''' <summary>
    ''' If the error handler itself fails, the message is shown and, on Abort or if the message box
    ''' throws, the application exits in Finally. Retry and Ignore go on.
    ''' </summary>
    Private Shared Sub ThreadException(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        Try
            Dim errorCapturer As New clsErrorHandler("GestioneApp.ThreadException", e.Exception)
            ' The returned text is ignored; only an exception from the handler leads to the fatal
            ' prompt.
            errorCapturer.handleError()
        Catch
            Dim choice As DialogResult = DialogResult.Abort
            Try
                choice = XtraMessageBox.Show("Terribile errore catturato in fase di registrazione dell'errore!: fatal error!!!", "Errore FATALE!!!", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Error)
            Finally
                If choice = DialogResult.Abort Then
                    Application.Exit()
                End If
            End Try
        End Try
    End Sub

    Private Shared Sub CurrentDomain_UnhandledException(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        Try
            ' CType throws when ExceptionObject is not an Exception, which lands in the Catch
            ' below.
            Dim ex As Exception = CType(e.ExceptionObject, Exception)
            Dim errorCapturer As New clsErrorHandler("GestioneApp.ThreadException", ex)
            ' Passes False, unlike the ThreadException path, which calls handleError with no
            ' argument.
            errorCapturer.handleError(False)
        Catch
            Try
                XtraMessageBox.Show("Cmq, terribile errore catturato in fase di registrazione dell'errore veloce - shot circuit!: Fatal error!!!", "Errore FATALE!!!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Exit runs whether or not the message box could be shown.
                Application.Exit()
            End Try
        End Try
    End Sub

    Friend Shared Function GetMainMenu() As frmMainMenu
        Return _FormMainMenu
    End Function

    Friend Shared Sub SetMainMenu(ByVal value As frmMainMenu)
        _FormMainMenu = value
    End Sub

    Friend Shared Function GetAppIcon() As Icon
        ' Builds a new icon from the embedded resource on each call; nothing caches it.
        Return DevExpress.Utils.ResourceImageHelperCore.CreateIconFromResourcesEx("Resources.AppIcon.ico", GetType(frmMainMenu).Assembly)
    End Function

End Class
