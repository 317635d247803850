' Main window of a tool that copies an Access database file into a SQL Server database through
' XPO, and can also fill SQL Server with random test articles. Connection settings start from the
' values ConnectionInfoBuilder returns, and the user can edit them before running an import. An
' import drops four target tables and then copies each entity type in a fixed order through one
' shared ImportContext and UnitOfWork. After that it writes one stock movement for every article
' whose computed stock is not zero. The splash helpers at the end show progress during both long
' jobs, and the ones that update or close the wait form swallow their own errors.
Imports System.IO
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports CALTEVEX.COM.dati

Public Class frmMainMenu

    Private Sub frmMainMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = String.Format("{0} {1}.{2}.{3} (ENT) - {4}", My.Application.Info.Title, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.CompanyName)
        showParameters()
    End Sub
    ''' <summary>
    ''' The constructor hides the random data generator and the check group, so users can reach
    ''' neither from the layout unless this is changed. The Access path starts at the value AppPaths
    ''' supplies.
    ''' </summary>
    Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        Me.GenerateDataButton.Visible = False
        Me.GenerateDataButtonItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.CheckGroup.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.FilePathEdit.Text = AppPaths.GetDatabaseFilePath()
    End Sub
    ''' <summary>
    ''' Fills the connection fields from ConnectionInfoBuilder when the form loads. SelectedIndex
    ''' takes GetMode directly and is later compared with AuthenticationMode values, so the combo's
    ''' item order must match the enum's numbering.
    ''' </summary>
    Private Sub showParameters()
        Me.ServerEdit.EditValue = ConnectionInfoBuilder.GetServerName()
        Me.DatabaseEdit.EditValue = ConnectionInfoBuilder.GetDatabaseName()
        Me.AuthModeCombo.SelectedIndex = ConnectionInfoBuilder.GetMode()
        ' Stored credentials are loaded only for SQL Server authentication.
        If Me.AuthModeCombo.SelectedIndex = ConnectionInfoBuilder.AuthenticationMode.SqlServerAuthentication Then
            Me.UserNameEdit.EditValue = ConnectionInfoBuilder.GetUserName()
            Me.PasswordEdit.EditValue = ConnectionInfoBuilder.GetPassword()
        End If
    End Sub
    Private Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Drops target tables through a Session of its own, opened and disposed here, before the
    ''' import's UnitOfWork exists. DL is passed ByRef but never reassigned. Each table must exist,
    ''' because SQL Server rejects DROP TABLE on a missing table and the exception would leave
    ''' ImportButton_Click with nothing imported.
    ''' </summary>
    Private Sub deleteAllDB(ByRef DL As IDataLayer)
        Using session As DevExpress.Xpo.Session = New DevExpress.Xpo.Session(DL)
            SetSplashCaption("DROP: ")
            ' The names come from tbl and are dropped in this order, articolo last. Any other
            ' target tables are kept and receive the imported rows on top of what they already
            ' hold.
            Dim l() As String = {tbl.importBackUp, tbl.movimentiDiMagazzino, tbl.listinoArticolo, tbl.articolo}
            For Each s As String In l
                session.ExecuteNonQuery(String.Format("DROP TABLE {0}", s))
            Next

        End Using
    End Sub

    ''' <summary>
    ''' Creates random articles from existing lookup rows on the server named in the form. It always
    ''' uses integrated security, whatever AuthModeCombo shows.
    ''' </summary>
    Private Sub GenerateDataButton_Click(sender As Object, e As EventArgs) Handles GenerateDataButton.Click
        Dim listProduttori As New List(Of produttori)
        Dim ListMarca As New List(Of Merceologiche)
        Dim listCodiciIVA As New List(Of codiciIVA)
        Dim listDipartimenti As New List(Of Dipartimenti)
        Dim rndNumber As New Random()
        Dim listFornitori As New List(Of fornitore)

        ShowSplash()
        SetSplashDescription("Read Table DB")

        ' Both the layer and the unit of work are disposed at the end of the loop, and the lookup
        ' objects must come from this same UoW so that the new articles can reference them.
        Using DL As IDataLayer = SqlServerDataProvider.CreateDataLayerFromConnectionString(ConnectionInfoBuilder.FormatIntegratedConnectionString(Me.ServerEdit.Text, Me.DatabaseEdit.Text))
            Using UoW As New UnitOfWork(DL)
                ' Each lookup table must hold at least one row. With an empty list,
                ' rndNumber.Next(0, 0) returns 0 and Item(0) throws.
                Call getTable(UoW, listProduttori)
                Call getTable(UoW, ListMarca)
                Call getTable(UoW, listCodiciIVA)
                Call getTable(UoW, listDipartimenti)
                Call getTable(UoW, listFornitori)
                ' Loop index i runs from 0 to 100000 inclusive and drives the description, the
                ' commit spacing and the progress text.
                For i As Integer = 0 To 100000
                    SetSplashDescription("Get jolly from pool: " & i + 1 & " of " & 100000)
                    Dim produttoreJolly As produttori = listProduttori.Item(rndNumber.Next(0, listProduttori.Count))
                    Dim marcaJolly As Merceologiche = ListMarca.Item(rndNumber.Next(0, ListMarca.Count))
                    Dim codiceIVAJolly As codiciIVA = listCodiciIVA.Item(rndNumber.Next(0, listCodiciIVA.Count))
                    Dim dipartimantoJolly As Dipartimenti = listDipartimenti.Item(rndNumber.Next(0, listDipartimenti.Count))
                    Dim fornitoreJolly As fornitore = listFornitori.Item(rndNumber.Next(0, listFornitori.Count))

                    ' The result of this call is discarded. Its key joins codiceAlfa with
                    ' idMerceologica padded to eight digits, so manufacturer "AB" and category 42
                    ' give "AB00000042". The article's own code comes from NextCategoryArticleCode
                    ' on the next line.
                    ArticleCodeGenerator.NextArticleCode(produttoreJolly.codiceAlfa & marcaJolly.idMerceologica.ToString("00000000"), UoW)
                    Dim newArticolo As New articolo(UoW) With {.idArticolo = ArticleCodeGenerator.NextCategoryArticleCode(produttoreJolly, marcaJolly, UoW)}
                    newArticolo.gid = Guid.NewGuid()
                    newArticolo.dataCreazione = Now()
                    newArticolo.dataUltimaModifica = Now()
                    newArticolo.descrizione = "Item Jolly " & i.ToString("00000")
                    newArticolo.descrizioneCassa = newArticolo.descrizione
                    newArticolo.idProduttore = produttoreJolly
                    newArticolo.idMerceologica = marcaJolly
                    newArticolo.idCodiceIVA = codiceIVAJolly
                    newArticolo.idDipartimento = dipartimantoJolly
                    ' Next(100, 1430) returns 100 to 1429, so the VAT-inclusive list price lies
                    ' between 1.00 and 14.29.
                    newArticolo.listinoVenditaIvato = rndNumber.Next(100, 1430) / 100
                    newArticolo.listinoVendita = DecimalMath.RemovePercentRounded(newArticolo.listinoVenditaIvato, codiceIVAJolly.Percentuale)
                    ' Next(3, 6) returns 3, 4 or 5, so the purchase price is 30%, 40% or 50% of
                    ' the net price, rounded to two decimals. A net price of 10.00 with 4 gives
                    ' 4.00. The VAT-inclusive purchase price is then rebuilt from that rounded
                    ' figure.
                    newArticolo.prezzoAcquisto = Math.Round(newArticolo.listinoVendita * (rndNumber.Next(3, 6) / 10), 2)
                    newArticolo.prezzoAcquistoIvato = DecimalMath.AddPercentRounded(newArticolo.prezzoAcquisto, codiceIVAJolly.Percentuale)
                    newArticolo.fornitore = fornitoreJolly
                    ' The initial load is 0 to 11 units, because the upper bound of Next is
                    ' exclusive.
                    newArticolo.carico = rndNumber.Next(0, 12)
                    newArticolo.movimentaMagazzino = True
                    ' Commits when i is 0, 20, 40 and so on, so the first commit holds one article
                    ' and each later one holds twenty. Since 100000 is a multiple of 20, the last
                    ' articles are committed on the final pass. A failed commit is rolled back and
                    ' the loop continues.
                    If i Mod 20 = 0 Then
                        Try
                            UoW.CommitChanges()
                        Catch
                            UoW.RollbackTransaction()
                        End Try
                    End If
                Next
            End Using
        End Using
        CloseSplash()

    End Sub
    ''' <summary>
    ''' Loads every produttori row into the caller's list by enumerating an XPCollection bound to
    ''' uow. The list is appended to, not cleared, so a second call would add the rows again.
    ''' </summary>
    Private Sub getTable(ByVal uow As UnitOfWork, ByVal listProduttori As List(Of produttori))
        Using xpcProduttori As XPCollection(Of produttori) = New XPCollection(Of produttori)(uow)
            For Each prd As produttori In xpcProduttori
                listProduttori.Add(prd)
            Next
        End Using
    End Sub
    ''' <summary>
    ''' Same as the produttori overload, for Merceologiche.
    ''' </summary>
    Private Sub getTable(ByVal uow As UnitOfWork, ByVal list As List(Of Merceologiche))
        Using xpcProduttori As XPCollection(Of Merceologiche) = New XPCollection(Of Merceologiche)(uow)
            For Each prd As Merceologiche In xpcProduttori
                list.Add(prd)
            Next
        End Using
    End Sub
    ''' <summary>
    ''' Same as the produttori overload, for codiciIVA.
    ''' </summary>
    Private Sub getTable(ByVal uow As UnitOfWork, ByVal listCodiciIVA As List(Of codiciIVA))
        Using xpcProduttori As XPCollection(Of codiciIVA) = New XPCollection(Of codiciIVA)(uow)
            For Each prd As codiciIVA In xpcProduttori
                listCodiciIVA.Add(prd)
            Next
        End Using
    End Sub
    ''' <summary>
    ''' Generic form used for Dipartimenti and fornitore. For produttori, Merceologiche and
    ''' codiciIVA, Visual Basic prefers the non-generic overloads above when both match.
    ''' </summary>
    Private Sub getTable(Of T)(ByVal uow As UnitOfWork, ByVal list As List(Of T))
        Using xpcProduttori As XPCollection(Of T) = New XPCollection(Of T)(uow)
            For Each prd As T In xpcProduttori
                list.Add(prd)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Runs the full import. It checks the Access file, builds the target connection string, drops
    ''' tables, copies all entity types, commits once, and then writes opening stock movements. The
    ''' splash is closed in Finally, so an exception that escapes skips the closing message but
    ''' never leaves the wait form open.
    ''' </summary>
    Private Sub ImportButton_Click(sender As Object, e As EventArgs) Handles ImportButton.Click
        ' A missing file is logged and reported, and the handler returns before the splash is
        ' shown or any table is touched.
        If Not File.Exists(Me.FilePathEdit.Text) Then
            Dim errHandler As New clsErrorHandler("", Nothing, "") With {.Log = String.Format("", Me.FilePathEdit.Text)}
            errHandler.handleError(True)
            XtraMessageBox.Show("", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ShowSplash()
        Try
            ' The integrated-security string is the default, and the next block replaces it only
            ' for SQL Server authentication. The same string is reused later for the stock pass.
            Dim connectionString As String = ConnectionInfoBuilder.FormatIntegratedConnectionString(Me.ServerEdit.Text, Me.DatabaseEdit.Text)
            ' SQL Server authentication takes the typed user and password. Any other choice uses the
            ' server and database alone.
            If Me.AuthModeCombo.SelectedIndex = ConnectionInfoBuilder.AuthenticationMode.SqlServerAuthentication Then
                connectionString = ConnectionInfoBuilder.FormatConnectionString(Me.ServerEdit.Text, Me.DatabaseEdit.Text, ConnectionInfoBuilder.AuthenticationMode.SqlServerAuthentication, Me.UserNameEdit.Text, Me.PasswordEdit.Text)
            End If
            ' The Access source is opened with AutoCreateOption.None, so its schema is not created
            ' or altered. The SQL Server target uses DatabaseAndSchema, so a missing database or
            ' tables can be created.
            Using accessLayer As IDataLayer = XpoDefault.GetDataLayer(AccessConnectionProvider.GetConnectionString(Me.FilePathEdit.Text, String.Empty, "<access-db-password>"), AutoCreateOption.None)
                Using sourceSession As New DevExpress.Xpo.Session(accessLayer)
                    Using targetLayer As IDataLayer = SqlServerDataProvider.CreateDataLayerWithOption(connectionString, AutoCreateOption.DatabaseAndSchema)
                        ' Runs before the UnitOfWork below is created, so the drops are already
                        ' executed when the first ImportTable call starts.
                        deleteAllDB(targetLayer)
                        Using UoW As New UnitOfWork(targetLayer)
                            ' One ImportContext wraps the single UoW and is passed to every
                            ' ImportTable and ImportLinkedTable call below. Each type is imported
                            ' after the types listed above it.
                            Dim context As New ImportContext(UoW)
                            SetSplashDescription("")
                            ImportTable(Of regimeFiscale)(sourceSession, context)
                            ImportTable(Of tipoCliente)(sourceSession, context)
                            ImportTable(Of azi)(sourceSession, context)
                            ImportTable(Of agente)(sourceSession, context)
                            ImportTable(Of banca)(sourceSession, context)
                            ImportTable(Of buoni)(sourceSession, context)
                            ImportTable(Of causaliTrasporto)(sourceSession, context)
                            ImportTable(Of nazione)(sourceSession, context)
                            ImportTable(Of pagamento)(sourceSession, context)
                            ImportTable(Of produttori)(sourceSession, context)
                            ImportTable(Of Merceologiche)(sourceSession, context)
                            ImportTable(Of staff)(sourceSession, context)
                            ImportTable(Of listino)(sourceSession, context)
                            ImportTable(Of cliente)(sourceSession, context)
                            ImportTable(Of clienteSede)(sourceSession, context)
                            ImportTable(Of clienteConto)(sourceSession, context)
                            ImportTable(Of cliente_contatto)(sourceSession, context)
                            ImportTable(Of cliente_contatto_tipo)(sourceSession, context)
                            ImportTable(Of codiceIVA_natura)(sourceSession, context)
                            ImportTable(Of codiciIVA)(sourceSession, context)
                            ImportTable(Of colore)(sourceSession, context)
                            ImportTable(Of contatti)(sourceSession, context)
                            ImportTable(Of conto)(sourceSession, context)
                            ImportTable(Of contoAcquisto)(sourceSession, context)
                            ImportTable(Of coppa)(sourceSession, context)
                            ImportTable(Of Dipartimenti)(sourceSession, context)
                            ImportTable(Of fornitore)(sourceSession, context)
                            ImportTable(Of genere)(sourceSession, context)
                            ImportTable(Of giftCard)(sourceSession, context)
                            ImportTable(Of giftCardsMovimento)(sourceSession, context)
                            ImportTable(Of permesso)(sourceSession, context)
                            ImportTable(Of postazioni)(sourceSession, context)
                            ImportTable(Of promozione)(sourceSession, context)
                            ImportTable(Of sconto)(sourceSession, context)
                            ImportTable(Of stagione)(sourceSession, context)
                            ImportTable(Of tgSistema)(sourceSession, context)
                            ImportTable(Of taglia)(sourceSession, context)
                            ImportTable(Of tessuti)(sourceSession, context)
                            ImportTable(Of tINI)(sourceSession, context)
                            ImportTable(Of tipoPagamento)(sourceSession, context)
                            ImportTable(Of unitaDiMisura)(sourceSession, context)
                            ImportTable(Of vettore)(sourceSession, context)
                            ImportTable(Of famiglia)(sourceSession, context)
                            ImportTable(Of Costanti)(sourceSession, context)
                            ImportTable(Of articolo)(sourceSession, context)
                            ImportLinkedTable(Of articoloImmagine)(sourceSession, context)
                            ImportTable(Of contratto)(sourceSession, context)
                            ImportTable(Of articoloInNoleggio)(sourceSession, context)
                            ImportTable(Of fatturaTipi)(sourceSession, context)
                            ImportTable(Of fattureSerie)(sourceSession, context)
                            ' docTes and docRig share one Try, so a failure in docTes also skips
                            ' docRig. The error is logged and the import continues with the next
                            ' block.
                            Try
                                ImportTable(Of docTes)(sourceSession, context)
                                ImportTable(Of docRig)(sourceSession, context)
                            Catch ex As Exception
                                Call New clsErrorHandler("", ex, "").handleError()
                            End Try
                            Try
                                ImportTable(Of datiFattura)(sourceSession, context)
                            Catch ex As Exception
                                Call New clsErrorHandler("", ex, "").handleError()
                            End Try
                            ' A failure in docTesPagamento is logged and shown, as for datiFattura, and the
                            ' import goes on. It also breaks into the debugger when one is attached.
                            Try
                                ImportTable(Of docTesPagamento)(sourceSession, context)
                            Catch ex As Exception
                                Call New clsErrorHandler("", ex, "").handleError()
                                If Debugger.IsAttached Then
                                    Debugger.Break()
                                End If
                            End Try
                            ' conto and contoAcquisto run a second time here, after the document
                            ' tables. buoni likewise runs again further down.
                            ImportTable(Of conto)(sourceSession, context)
                            ImportTable(Of contoAcquisto)(sourceSession, context)
                            ImportTable(Of documentoDiSpesa_Tes)(sourceSession, context)
                            ImportTable(Of documentoDiSpesa_Rig)(sourceSession, context)
                            ImportTable(Of documentoDiSpesa_Scadenza)(sourceSession, context)
                            ImportTable(Of fidelityTipiMovimento)(sourceSession, context)
                            ImportTable(Of fidelityPremio)(sourceSession, context)
                            ImportLinkedTable(Of fidelityArticoloScaricato)(sourceSession, context)
                            ImportTable(Of fidelityPuntiTipoCliente)(sourceSession, context)
                            ImportTable(Of fidelityPunto)(sourceSession, context)
                            ImportTable(Of listinoArticolo)(sourceSession, context)
                            ImportTable(Of lotto)(sourceSession, context)
                            ImportTable(Of ordineTes)(sourceSession, context)
                            ImportTable(Of ordineRig)(sourceSession, context)
                            ImportLinkedTable(Of ordineLotto)(sourceSession, context)
                            ImportTable(Of promozioneArticolo)(sourceSession, context)
                            ImportTable(Of savedDocTes)(sourceSession, context)
                            ImportTable(Of savedDocRig)(sourceSession, context)
                            ImportTable(Of savedDocDati)(sourceSession, context)
                            ImportLinkedTable(Of affiliazioniRisultato)(sourceSession, context)
                            ImportTable(Of AffiliazioniSetting)(sourceSession, context)
                            ImportTable(Of appuntamento)(sourceSession, context)
                            ImportLinkedTable(Of appuntamentoArticoli)(sourceSession, context)
                            ImportTable(Of artfor)(sourceSession, context)
                            ImportLinkedTable(Of articoliCollegati)(sourceSession, context)
                            ImportTable(Of categoriaWeb)(sourceSession, context)
                            ImportTable(Of categoriaWebML)(sourceSession, context)
                            ImportLinkedTable(Of articoloCategorieWeb)(sourceSession, context)
                            ImportTable(Of gruppoStatistico)(sourceSession, context)
                            ImportTable(Of articoloGruppoStatistico)(sourceSession, context)
                            ImportLinkedTable(Of articoloUpsell)(sourceSession, context)
                            ImportTable(Of aziRisorse)(sourceSession, context)
                            ImportTable(Of cab)(sourceSession, context)
                            ImportTable(Of contante)(sourceSession, context)
                            ImportTable(Of chiusura)(sourceSession, context)
                            ImportTable(Of chiusuraConteggio)(sourceSession, context)
                            ImportLinkedTable(Of clienteServizi)(sourceSession, context)
                            ImportTable(Of eCLanguage)(sourceSession, context)
                            ImportLinkedTable(Of famigliaCategorieWeb)(sourceSession, context)
                            ImportLinkedTable(Of famigliaImmagine)(sourceSession, context)
                            ImportTable(Of immaginiArticolo)(sourceSession, context)
                            ImportTable(Of movimentiDiCassa)(sourceSession, context)
                            ImportTable(Of movimento)(sourceSession, context)
                            ImportTable(Of msgTemplate)(sourceSession, context)
                            ImportTable(Of riparazioneLaboratorio)(sourceSession, context)
                            ImportTable(Of riparazioneStato)(sourceSession, context)
                            ImportTable(Of riparazione)(sourceSession, context)
                            ImportTable(Of riparazioneDocumento)(sourceSession, context)
                            ImportTable(Of riparazioneNote)(sourceSession, context)
                            ImportTable(Of riparazioneRiga)(sourceSession, context)
                            ImportTable(Of riparazioneStatoHistory)(sourceSession, context)
                            ImportTable(Of sede_ddtTes)(sourceSession, context)
                            ImportTable(Of sede_ddtRig)(sourceSession, context)
                            ImportTable(Of webCliente)(sourceSession, context)
                            ImportTable(Of webOrdine)(sourceSession, context)
                            ImportTable(Of webOrdineRig)(sourceSession, context)
                            ImportTable(Of docCaricoTipo)(sourceSession, context)
                            ImportTable(Of docCaricoTes)(sourceSession, context)
                            ImportTable(Of docCaricoRig)(sourceSession, context)
                            ImportTable(Of tag)(sourceSession, context)
                            ImportTable(Of userLogMov)(sourceSession, context)
                            ImportTable(Of layouts)(sourceSession, context)
                            ImportTable(Of buoni)(sourceSession, context)
                            ImportTable(Of tagClienti)(sourceSession, context)
                            ImportTable(Of coupon)(sourceSession, context)
                            ImportLinkedTable(Of coupon_articolo)(sourceSession, context)
                            ImportTable(Of email_account)(sourceSession, context)
                            ImportTable(Of coupon_code)(sourceSession, context)
                            ImportTable(Of origine_documento)(sourceSession, context)
                            ImportTable(Of tipo_pagamento_scontrino)(sourceSession, context)
                            ImportTable(Of webCustomField)(sourceSession, context)
                            ' This is the only CommitChanges in the import path, and it runs after
                            ' every type in the list has been processed.
                            UoW.CommitChanges()
                        End Using
                    End Using
                End Using
            End Using
            SetSplashCaption("")
            ' counter numbers every article enumerated, including those with zero stock, so the
            ' progress text can jump when several zero-stock articles come between updates.
            Dim counter As Integer = 0
            ' The stock pass opens a fresh layer and a plain Session on the same SQL Server
            ' database, so it reads the rows committed above. With a plain Session, each Save
            ' writes at once instead of waiting for a commit.
            Using stockLayer As IDataLayer = SqlServerDataProvider.CreateDataLayerFromConnectionString(connectionString)
                Using stockSession As New DevExpress.Xpo.Session(stockLayer)
                    Using articles As New XPCollection(Of articolo)(stockSession)
                        Dim total As Integer = articles.Count
                        For Each art As articolo In articles
                            counter += 1
                            ' Stock is load minus unload plus the stored quantity on hand. For
                            ' example, carico 10, scarico 4 and giacenza 2 give 8, so a movement
                            ' with qta 8 takes the positive branch.
                            Dim stock As Decimal = (art.carico - art.scarico) + art.giacenza
                            ' Articles whose stock works out to zero get no logMov row.
                            If stock <> 0 Then
                                Dim movementLog As New logMov(stockSession)
                                movementLog.gid = Guid.NewGuid()
                                movementLog.dataCreazione = Now()
                                movementLog.dataUltimaModifica = Now()
                                movementLog.chiamante = ""
                                ' The sign of stock selects the tipo and descrizione branch, while
                                ' qta keeps the signed value in both branches.
                                If stock > 0 Then
                                    movementLog.tipo = ""
                                    movementLog.descrizione = ""
                                Else
                                    movementLog.tipo = ""
                                    movementLog.descrizione = ""
                                End If
                                movementLog.qta = stock
                                movementLog.Save()
                                SetSplashDescription(counter & " of " & total)
                            End If
                        Next
                    End Using
                End Using
            End Using
        Finally
            CloseSplash()
        End Try
        ' Reached only when nothing escaped the Try, because Finally has no Catch.
        XtraMessageBox.Show("", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' An existing file chosen in the dialog replaces the path and returns early. A chosen path
    ''' that does not exist shows an error and leaves the current path as it was. Cancelling does
    ''' nothing.
    ''' </summary>
    Private Sub FilePathEdit_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles FilePathEdit.ButtonClick
        Using dlg As New OpenFileDialog()
            dlg.Filter = ""
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                If File.Exists(dlg.FileName) Then
                    Me.FilePathEdit.Text = dlg.FileName
                    Exit Sub
                End If
                XtraMessageBox.Show("", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Opens frmCheck modally, centred on screen and owned by this form, and disposes it once it
    ''' closes.
    ''' </summary>
    Private Sub CheckButton_Click(sender As Object, e As EventArgs) Handles CheckButton.Click
        Using frm As New frmCheck()
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Opens WaitForm1 owned by this form. DebuggerStepThrough on this and the helpers below makes
    ''' the debugger step over them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Friend Sub ShowSplash()
        DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(Me, GetType(WaitForm1), True, True, False)
    End Sub
    ''' <summary>
    ''' Same as ShowSplash, but the wait form is owned by the form passed in.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Friend Sub ShowSplashOver(ByVal formWhere As Form)
        DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(formWhere, GetType(WaitForm1), True, True, False)
    End Sub
    <System.Diagnostics.DebuggerStepThrough()>
    Friend Sub CloseSplash()
        Try
            DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
        Catch
        End Try
    End Sub
    <System.Diagnostics.DebuggerStepThrough()>
    Friend Sub SetSplashCaption(ByVal Caption As String)
        Try
            DevExpress.XtraSplashScreen.SplashScreenManager.Default.SetWaitFormCaption(Caption)
        Catch
        End Try
    End Sub
    <System.Diagnostics.DebuggerStepThrough()>
    Friend Sub SetSplashDescription(ByVal Description As String)
        Try
            DevExpress.XtraSplashScreen.SplashScreenManager.Default.SetWaitFormDescription(Description)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' SQL Server authentication enables the fields and reloads the stored credentials. Any other
    ''' choice disables them and clears them to String.Empty.
    ''' </summary>
    Private Sub AuthModeCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AuthModeCombo.SelectedIndexChanged
        If Me.AuthModeCombo.SelectedIndex = ConnectionInfoBuilder.AuthenticationMode.SqlServerAuthentication Then
            Me.UserNameEdit.Enabled = True
            Me.PasswordEdit.Enabled = True
            Me.PasswordEdit.EditValue = ConnectionInfoBuilder.GetPassword()
            Me.UserNameEdit.EditValue = ConnectionInfoBuilder.GetUserName()
        Else
            Me.UserNameEdit.Enabled = False
            Me.PasswordEdit.Enabled = False
            Me.PasswordEdit.EditValue = String.Empty
            Me.UserNameEdit.EditValue = String.Empty
        End If
    End Sub
End Class
