' Shows a dialog where the user enters an activation string, which is passed to
' LicenseManager.ActivateLicense. On success DialogResult is set to OK so a modal caller sees the
' result. Each recognised failure shows its own message and leaves the form open for another try.
Imports DevExpress.XtraEditors


Public Class frmAttivaLicenza
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Text = "Attivazione della Istanza di  " & My.Application.Info.Title
        ' This assignment replaces the one above, so the caption shown is the application title
        ' alone.
        Me.Text = My.Application.Info.Title

        '' Add any initialization after the InitializeComponent() call.


    End Sub


    Private Sub ActivateButton_Click(sender As Object, e As EventArgs) Handles ActivateButton.Click
        ' An empty or whitespace-only key is rejected here and never reaches LicenseManager.
        If String.IsNullOrWhiteSpace(LicenseKeyEdit.Text) Then
            MessageBox.Show("Inserire una Stringa di attivazione Valida", "ATTENZIONE", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Try
            LicenseManager.ActivateLicense(LicenseKeyEdit.Text)
            XtraMessageBox.Show("La Licenza è stata Attivata Correttamente." & vbCrLf &
            "Adesso l'Installazione è Autorizzata." & vbCrLf &
            "Buon Lavoro!", "Licenza Attivata", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Only reached if ActivateLicense returned without throwing.
            Me.DialogResult = DialogResult.OK
        Catch ex As LicenseKeyException
            XtraMessageBox.Show("La Stringa di attivazione è Scorretta" & vbCrLf &
                            "La Voce di Collegato a è diversa ", "ATTENZIONE", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As LicenseInstanceException
            XtraMessageBox.Show("La License String inserita non appartiene a questa Istanza", "ERROR",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch ex As ThirdDescriptor
            XtraMessageBox.Show("La Stringa è Corrotta." & vbCrLf & "Riprova a digitarla, se il problema persiste contatta l'assistenza tecnica.", "ERROR",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As LicenseStoreException
            ' The store is synchronised before the user is told to repeat the update.
            LicenseManager.SyncLicense()
            XtraMessageBox.Show("La tabella dei Codici è corrotta" & vbCrLf &
                                "Ti preghiamo di Ripetere l'aggiornamento, alla fine di questo wizard.", "ATTENZIONE", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            Dim ErrHand As New clsErrorHandler("frmLicenza.vb", ex, "Modulo Update: Atualizzo la Licenza")
            ErrHand.handleError(True)
        End Try
    End Sub

    Private Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click
        ' Ends the whole application, not just this dialog.
        Application.Exit()
    End Sub
End Class
