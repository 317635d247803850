Imports System.IO
Imports CALTEVEX.COM.dati
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports Mono.Data.Sqlite

''' <summary>
''' Each test builds its own source file and target catalog, drives the import through frmMainMenu
''' as a user would, then checks the target by reading its SQLite file directly rather than through
''' the import's own classes.
''' </summary>
Public Class ImportTests

    ''' <summary>
    ''' TargetFile spells this server as SRV_SQLEXPRESS in the file name, so a change here must be
    ''' made there too.
    ''' </summary>
    Private Const Server As String = "SRV\SQLEXPRESS"
    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test gets an unused catalog; the N format
    ''' gives 32 hex digits with no hyphens, which fits a file name.
    ''' </summary>
    Private ReadOnly _catalog As String = "Negozio" & Guid.NewGuid().ToString("N")
    ''' <summary>
    ''' Given to the producer in both the source and the target, so the import meets a producer the
    ''' target already has.
    ''' </summary>
    Private ReadOnly _producerKey As Guid = Guid.NewGuid()
    ''' <summary>
    ''' The payment test opens this path with SqliteConnection, so the file that the Access data
    ''' layer writes here has to be a SQLite file.
    ''' </summary>
    Private ReadOnly _source As String = Path.Combine(Sandbox.Folder, Guid.NewGuid().ToString("N") & ".mdb")

    ''' <summary>
    ''' The SQLite file in which the SQL Server stand-in keeps the catalog.
    ''' </summary>
    Private Function TargetFile(ByVal catalog As String) As String
        ' If SYNOTRO_SQLSERVER_DIR is unset, GetEnvironmentVariable gives Nothing and Path.Combine
        ' throws ArgumentNullException.
        Return Path.Combine(Environment.GetEnvironmentVariable("SYNOTRO_SQLSERVER_DIR"), "SRV_SQLEXPRESS_" & catalog & ".sqlite")
    End Function

    ''' <summary>
    ''' A shop with a producer, a category, a VAT code, a department, a supplier, three articles whose stock
    ''' is 9, -3 and 0, and an account.
    ''' </summary>
    Private Sub CreateSource()
        Using layer As IDataLayer = XpoDefault.GetDataLayer(AccessConnectionProvider.GetConnectionString(_source), AutoCreateOption.DatabaseAndSchema),
              uow As New UnitOfWork(layer)
            ' Creates a table for every non-abstract persistent class in the assembly holding
            ' articolo, not only those filled below, so the payment test can insert into
            ' docTesPagamento.
            uow.UpdateSchema(GetType(articolo).Assembly)
            Dim produttore As New produttori(uow) With {.gid = _producerKey, .codiceAlfa = "SRC"}
            Dim categoria As New Merceologiche(uow) With {.gid = Guid.NewGuid(), .idMerceologica = 42}
            Dim iva As New codiciIVA(uow) With {.gid = Guid.NewGuid(), .Percentuale = 22D}
            Dim reparto As New Dipartimenti(uow) With {.gid = Guid.NewGuid()}
            Dim fornitore As New fornitore(uow) With {.gid = Guid.NewGuid()}
            ' Each triple is carico, scarico and giacenza; the stock is carico - scarico +
            ' giacenza, so 10-3+2 = 9, 1-4+0 = -3 and 5-5+0 = 0, and idArticolo becomes ART10,
            ' ART1 and ART5.
            For Each stock As Decimal() In {New Decimal() {10D, 3D, 2D}, New Decimal() {1D, 4D, 0D}, New Decimal() {5D, 5D, 0D}}
                Dim art As New articolo(uow) With {.gid = Guid.NewGuid(), .idArticolo = "ART" & stock(0), .idProduttore = produttore,
                    .idMerceologica = categoria, .idCodiceIVA = iva, .idDipartimento = reparto, .fornitore = fornitore,
                    .listinoVendita = 1.23456D, .carico = stock(0), .scarico = stock(1), .giacenza = stock(2)}
            Next
            ' Gives the target exactly one conto row to count.
            Dim account As New conto(uow) With {.gid = Guid.NewGuid()}
            uow.CommitChanges()
        End Using
    End Sub

    ''' <summary>
    ''' A target that already holds the source's producer, an old article, and the two tables that only the drop knows.
    ''' </summary>
    Private Sub CreateTarget(ByVal catalog As String)
        Using layer As IDataLayer = SqlServerDataProvider.CreateDataLayerWithOption(ConnectionInfoBuilder.FormatIntegratedConnectionString(Server, catalog), AutoCreateOption.DatabaseAndSchema),
              session As New Session(layer)
            session.UpdateSchema(GetType(articolo).Assembly)
            session.ExecuteNonQuery("CREATE TABLE importBackUp (gid TEXT)")
            session.ExecuteNonQuery("CREATE TABLE movimentiDiMagazzino (gid TEXT)")
            ' Same key as the source producer but another codiceAlfa; the first test expects a
            ' single produttori row still reading TGT, so the import neither duplicates nor
            ' overwrites it.
            Dim produttore As New produttori(session) With {.gid = _producerKey, .codiceAlfa = "TGT"}
            ' On a plain Session, Save writes at once, so nothing is lost when the Using block
            ' ends without a commit.
            produttore.Save()
            ' The first test expects this article gone from the catalog that was imported into,
            ' and the second expects it kept in the one that was not.
            Dim oldArticle As New articolo(session) With {.gid = Guid.NewGuid(), .idArticolo = "VECCHIO"}
            oldArticle.Save()
        End Using
    End Sub

    ''' <summary>
    ''' Returns the texts that Ui.Run gathers while the menu runs; authMode is the combo index, 0
    ''' for integrated and 1 for SQL Server authentication, and credentials are typed only for 1.
    ''' </summary>
    Private Function Import(ByVal filePath As String, ByVal catalog As String, ByVal authMode As Integer) As List(Of String)
        Return Ui.Run(
            Sub()
                Using menu As New frmMainMenu()
                    menu.Show()
                    menu.FilePathEdit.Text = filePath
                    menu.ServerEdit.Text = Server
                    menu.DatabaseEdit.Text = catalog
                    menu.AuthModeCombo.SelectedIndex = authMode
                    menu.UserNameEdit.Text = If(authMode = 1, "cassa", "")
                    menu.PasswordEdit.Text = If(authMode = 1, "segreta", "")
                    menu.ImportButton.PerformClick()
                End Using
            End Sub)
    End Function

    Private Function Query(ByVal catalog As String, ByVal sql As String) As List(Of String)
        Dim values As New List(Of String)
        Using connection As New SqliteConnection("Data Source=" & TargetFile(catalog))
            connection.Open()
            Using command As New SqliteCommand(sql, connection), reader As SqliteDataReader = command.ExecuteReader()
                While reader.Read()
                    ' Invariant culture keeps numbers such as -3 in the form the assertions
                    ' expect, whatever the machine's culture.
                    values.Add(Convert.ToString(reader.GetValue(0), Globalization.CultureInfo.InvariantCulture))
                End While
            End Using
        End Using
        Return values
    End Function

    <Fact>
    Public Sub ImportCopiesTheShopOnceAndWritesTheOpeningStock()
        CreateSource()
        CreateTarget(_catalog)

        ' A successful import is expected to leave exactly one message, and an empty one.
        Assert.Equal({""}, Import(_source, _catalog, 0))

        Dim tables As List(Of String) = Query(_catalog, "SELECT name FROM sqlite_master WHERE type = 'table'")
        Assert.DoesNotContain("importBackUp", tables)
        Assert.DoesNotContain("movimentiDiMagazzino", tables)
        Assert.Contains("listinoArticolo", tables)
        ' The articolo table's CREATE text must declare carico as MONEY.
        Assert.Contains("""carico"" MONEY", Query(_catalog, "SELECT sql FROM sqlite_master WHERE name = 'articolo'").Single())
        ' SQLite's default binary text order puts ART10 between ART1 and ART5.
        Assert.Equal({"ART1", "ART10", "ART5"}, Query(_catalog, "SELECT idArticolo FROM articolo ORDER BY idArticolo"))
        Assert.Equal({_producerKey.ToString()}, Query(_catalog, "SELECT DISTINCT idProduttore FROM articolo"))
        Assert.Equal({"TGT"}, Query(_catalog, "SELECT codiceAlfa FROM produttori"))
        ' Inner joins count only articles whose category, VAT code, department and supplier all
        ' exist in the target, so 3 means every reference came across.
        Assert.Equal({"3"}, Query(_catalog, "SELECT COUNT(*) FROM articolo a JOIN Merceologiche m ON m.gid = a.idMerceologica " &
                                  "JOIN codiciIVA c ON c.gid = a.idCodiceIVA JOIN Dipartimenti d ON d.gid = a.idDipartimento JOIN fornitore f ON f.gid = a.fornitore"))
        Assert.Equal({"1"}, Query(_catalog, "SELECT COUNT(*) FROM conto"))
        ' Only the non-zero opening stocks, -3 and 9, get a logMov row; the article at 0 gets
        ' none.
        Assert.Equal({"-3", "9"}, Query(_catalog, "SELECT qta FROM logMov ORDER BY qta"))
    End Sub

    <Fact>
    Public Sub SqlServerAuthenticationImportsIntoTheNamedDatabase()
        ' A second catalog, so the test can tell which one the import wrote to.
        Dim other As String = _catalog & "Altro"
        CreateSource()
        CreateTarget(_catalog)
        CreateTarget(other)

        Import(_source, other, 1)

        ' Two logMov rows, for stock 9 and -3, show the import went into the named catalog, while
        ' the first still holds only its old article.
        Assert.Equal({"2"}, Query(other, "SELECT COUNT(*) FROM logMov"))
        Assert.Equal({"VECCHIO"}, Query(_catalog, "SELECT idArticolo FROM articolo"))
        Dim withCredentials As String = ConnectionInfoBuilder.FormatConnectionString(Server, other, ConnectionInfoBuilder.AuthenticationMode.SqlServerAuthentication, "cassa", "segreta")
        Assert.Contains("User ID=cassa", withCredentials)
        Assert.Contains("Password=segreta", withCredentials)
        Assert.Contains("Integrated Security=True", ConnectionInfoBuilder.FormatIntegratedConnectionString(Server, other))
    End Sub

    <Fact>
    Public Sub AMissingFileIsReportedAndLeavesTheTargetUntouched()
        ' No CreateSource, so the file passed below does not exist.
        CreateTarget(_catalog)
        ' Read before the import so that any change to the target file shows as a byte difference.
        Dim before As Byte() = File.ReadAllBytes(TargetFile(_catalog))
        Dim log As String = Path.Combine(AppPaths.GetApplicationDataFolder(), "errori.log")
        ' The log's length before the import, or 0 if there is none yet; the test only needs it to
        ' grow.
        Dim logged As Long = If(File.Exists(log), New FileInfo(log).Length, 0)

        Dim messages As List(Of String) = Import(Path.Combine(Sandbox.Folder, "manca.mdb"), _catalog, 0)

        Assert.Equal(2, messages.Count)
        Assert.True(New FileInfo(log).Length > logged)
        Assert.Equal(before, File.ReadAllBytes(TargetFile(_catalog)))
    End Sub

    <Fact>
    Public Sub APaymentThatCannotBeReadIsLoggedAndReportedAndTheImportGoesOn()
        CreateSource()
        CreateTarget(_catalog)
        ' Writes straight into the source a payment whose dataCreazione is not a date, so reading
        ' it fails.
        Using connection As New SqliteConnection("Data Source=" & _source)
            connection.Open()
            Using command As New SqliteCommand("INSERT INTO docTesPagamento (gid, dataCreazione) VALUES (@gid, @data)", connection)
                command.Parameters.AddWithValue("@gid", Guid.NewGuid().ToString())
                command.Parameters.AddWithValue("@data", "non una data")
                command.ExecuteNonQuery()
            End Using
        End Using
        Dim log As String = Path.Combine(AppPaths.GetApplicationDataFolder(), "errori.log")
        Dim logged As Long = If(File.Exists(log), New FileInfo(log).Length, 0)

        Dim messages As List(Of String) = Import(_source, _catalog, 0)

        Assert.Equal(2, messages.Count)
        Assert.Contains("FormatException", messages(0))
        Assert.True(New FileInfo(log).Length > logged)
        ' The opening stock still arrives, so the unreadable payment does not stop the rest of the
        ' import.
        Assert.Equal({"-3", "9"}, Query(_catalog, "SELECT qta FROM logMov ORDER BY qta"))
    End Sub

    <Fact>
    Public Sub AFailingDropClosesTheWaitForm()
        ' No CreateTarget, so the target lacks the tables made there and the import is expected to
        ' fail, with the failure coming out wrapped in TargetInvocationException.
        CreateSource()

        Assert.Throws(Of Reflection.TargetInvocationException)(Function() Import(_source, _catalog, 0))

        ' Nothing here means the wait form was closed despite the failure.
        Assert.Null(DevExpress.XtraSplashScreen.SplashScreenManager.Default)
    End Sub

End Class
