Imports System.IO

Public Class StartTests

    Public Sub New()
        Assert.NotNull(Sandbox.Folder)
    End Sub

    <Fact>
    Public Sub StartShowsTheLicenceStatusThenTheActivationDialogAndEnds()
        ' Collects every form the callback is given and closes the activation dialog through its
        ' Exit button, so that the run can end.
        Dim opened As New List(Of Form)
        Dim messages As List(Of String) = Ui.Run(AddressOf Program.Main,
                                                 Sub(shown)
                                                     opened.Add(shown)
                                                     TryCast(shown, frmAttivaLicenza)?.ExitButton.PerformClick()
                                                 End Sub)

        ' One message, the activation dialog as the only form opened, and the licence state left
        ' Invalid.
        Assert.Equal({"Problemi in fase di recupero della Licenza!"}, messages)
        Assert.IsType(Of frmAttivaLicenza)(Assert.Single(opened))
        Assert.Equal(LicenseManager.LicenseState.Invalid, LicenseManager.GetLicenseState())
    End Sub

    <Fact>
    Public Sub ActivationRefusesAnEmptyKeyAndShowsTheLibrarysRefusal()
        Dim result As DialogResult
        Dim messages As List(Of String) = Ui.Run(
            Sub()
                Using dialog As New frmAttivaLicenza()
                    dialog.Show()
                    ' The first click has no key, so only the empty-key message appears; the
                    ' second gets the refusal, in two lines joined by vbCrLf.
                    dialog.ActivateButton.PerformClick()
                    dialog.LicenseKeyEdit.Text = "AAAA-BBBB-CCCC"
                    dialog.ActivateButton.PerformClick()
                    result = dialog.DialogResult
                End Using
            End Sub)

        Assert.Equal({"Inserire una Stringa di attivazione Valida",
                      "La Stringa di attivazione è Scorretta" & vbCrLf & "La Voce di Collegato a è diversa "}, messages)
        Assert.NotEqual(DialogResult.OK, result)
    End Sub

    <Fact>
    Public Sub OnlyValidTrialAndGracePeriodAreAcceptable()
        ' GracePeriod counts as acceptable too; only Invalid is refused.
        Assert.True(LicenseManager.IsAcceptableStatus(LicenseStatus.Valid))
        Assert.True(LicenseManager.IsAcceptableStatus(LicenseStatus.Trial))
        Assert.True(LicenseManager.IsAcceptableStatus(LicenseStatus.GracePeriod))
        Assert.False(LicenseManager.IsAcceptableStatus(LicenseStatus.Invalid))
    End Sub

    <Fact>
    Public Sub ErrorHandlerLogsEveryPartAndShowsItOnlyWhenAsked()
        Dim quiet As String = Nothing
        Dim shown As String = Nothing
        Dim quietMessages As List(Of String) = Ui.Run(
            Sub() quiet = New clsErrorHandler("Prova.Origine", New IOException("disco pieno"), "scrittura") With {.Log = "file.mdb"}.handleError(False))
        Dim shownMessages As List(Of String) = Ui.Run(Sub() shown = New clsErrorHandler("Prova.Visibile", Nothing).handleError())

        Assert.Empty(quietMessages)
        For Each part As String In {"Prova.Origine", "scrittura", "file.mdb", "disco pieno"}
            Assert.Contains(part, quiet)
        Next
        Assert.Equal({shown}, shownMessages)
        Dim log As String = File.ReadAllText(Path.Combine(AppPaths.GetApplicationDataFolder(), "errori.log"))
        Assert.Contains(quiet, log)
        Assert.Contains(shown, log)
    End Sub

End Class
