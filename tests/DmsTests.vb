Imports System.Xml.Serialization
Imports BRINENOR.DMS.WincarClient.DMS

''' <summary>Send and receive against the DMS stand-in on a fresh sample installation.</summary>
Public Class DmsTests

    ''' <summary>
    ''' Each test gets its own freshly made and initialized installation, because xUnit builds a new
    ''' instance of the class for every test. Field initializers run in declaration order, so the
    ''' installation is ready before the DMS service on port 2326 is started.
    ''' </summary>
    Private ReadOnly shop As String = Installation.Initialized()
    ''' <summary>
    ''' Start closes any earlier listener and serves a fresh copy of the sample data. Files the
    ''' driver renames or writes in one test therefore never reach the next. The returned folder is
    ''' the root that the path parts below are joined to.
    ''' </summary>
    Private ReadOnly dms As String = DmsStandIn.Start()

    ''' <summary>
    ''' Reads the file at the joined path parts into a T with XmlSerializer. The tests use it to
    ''' read what the DMS stored and to take a sample dossier for editing.
    ''' </summary>
    Private Shared Function Load(Of T)(ParamArray parts As String()) As T
        Using f = File.OpenRead(Path.Combine(parts))
            Return CType(New XmlSerializer(GetType(T)).Deserialize(f), T)
        End Using
    End Function

    ''' <summary>
    ''' File.Create truncates any earlier content. A test can therefore plant a new download, or
    ''' replace one, for the driver to pick up.
    ''' </summary>
    Private Shared Sub Save(Of T)(value As T, ParamArray parts As String())
        Using f = File.Create(Path.Combine(parts))
            Call New XmlSerializer(GetType(T)).Serialize(f, value)
        End Using
    End Sub

    ''' <summary>
    ''' Queries the archive database that initialization pointed Percorsi at; Tabelle does the same
    ''' for the tables database.
    ''' </summary>
    Private Function Archivi(sql As String) As DataRowCollection
        Return Rows(sql, Percorsi.NFILE_Archivi)
    End Function

    Private Function Tabelle(sql As String) As DataRowCollection
        Return Rows(sql, Percorsi.NFILE_Tabelle)
    End Function

    <Fact>
    Public Sub ReceivingCustomersInsertsAndUpdatesThemAndMarksThemDownloaded()
        ' The saved 2.xml joins the sample's 1.xml. The test expects 2.xml to update local
        ' customer 3, while 1.xml, with eService id 1001, is inserted as a new customer.
        Dim verdi As New CustomerWCDTO With {.Id = 2, .EServiceId = 300, .LastName = "Autotrasporti Verdi Spa", .VatCode = "09876543210", .PhoneNumber = "0119999999"}
        Save(verdi, dms, "download", "12345", "customers", "2.xml")

        ' Both waiting customer files are expected to be handled in this one call.
        Driver.RiceviCliente(0)

        Dim gialli = Tabelle("SELECT * FROM CLIENT WHERE F___ESID = 1001")
        Assert.Equal(1, gialli.Count)
        ' The new customer takes code 6, and privacy is stored as -1, which is VB's True.
        Assert.Equal(6, CInt(gialli(0)("F_CODCLI")))
        Assert.Equal("Gialli Anna", gialli(0)("F_RAGSOC"))
        Assert.Equal(-1, CInt(gialli(0)("F_PRIVACY")))
        Dim updated = Tabelle("SELECT * FROM CLIENT WHERE F_CODCLI = 3")(0)
        Assert.Equal("Autotrasporti Verdi Spa", updated("F_RAGSOC"))
        Assert.Equal("0119999999", updated("F_TELEFO"))
        ' Six rows in all shows that the second file changed an existing row instead of adding
        ' one.
        Assert.Equal(6, Tabelle("SELECT * FROM CLIENT").Count)
        ' Each handled file is marked by adding .downloaded to its name.
        Assert.True(File.Exists(Path.Combine(dms, "download", "12345", "customers", "1.xml.downloaded")))
        Assert.True(File.Exists(Path.Combine(dms, "download", "12345", "customers", "2.xml.downloaded")))
        ' The inserted customer must already pass the customer check with no missing items.
        Assert.Equal("", Driver.CheckCliente(6))
    End Sub

    <Fact>
    Public Sub ReceivingDossiersStoresANewOneAndLeavesAnAuthorizedOneAlone()
        ' Both sample dossiers are handled. 9001, with eService id 5001, is new. 9002 is also
        ' marked downloaded, but dossier 4 must keep its model description.
        Driver.Ricevi()

        Dim received = Archivi("SELECT * FROM CARVEI WHERE F___ESID = 5001")
        Assert.Equal(1, received.Count)
        Dim numero = CInt(received(0)("F_NUMPRA"))
        ' On this sample the new dossier number and the new customer code both come out as 6.
        Assert.Equal(6, numero)
        ' F___ESWC keeps the DMS file id 9001, while F___ESID keeps the eService id 5001.
        Assert.Equal(9001, CInt(received(0)("F___ESWC")))
        Assert.Equal("GH123JK", received(0)("F_TARGAV"))
        Assert.True(CBool(received(0)("F___ESTR")))
        Assert.Equal(6, CInt(received(0)("F_CODCLI")))
        ' The chassis goes to PRATICA2 and the estimate header to TESPRE, both keyed by the local
        ' number 6 rather than by the DMS ids.
        Assert.Equal("ZFA334", Archivi("SELECT F_CHASSI FROM PRATICA2 WHERE F_NUMPRA = 6")(0)(0))
        Assert.Equal(1, Archivi("SELECT * FROM TESPRE WHERE ID_CODPRE = 6 AND F_NUMPRE = 1").Count)
        Dim inconvenience = Archivi("SELECT * FROM INCONVENIENTI WHERE F_INC_NUMPRA = 6")
        ' The inconvenience keeps the DMS's own id, 77, in F_INC__IDDMS.
        Assert.Equal(77, CInt(inconvenience(0)("F_INC__IDDMS")))
        ' In F_ORDINE order, the first line is a plain part with an empty type. The second line's
        ' F_CITFON starts with its F_TIPRIG between # signs, and the line is tied to inconvenience
        ' 1.
        Dim lines = Archivi("SELECT F_CITFON, F_TIPRIG, F_INCOID FROM RIGPRE WHERE ID_CODPRE = 6 ORDER BY F_ORDINE")
        Assert.Equal("46823212", lines(0)("F_CITFON"))
        Assert.Equal("", lines(0)("F_TIPRIG"))
        Assert.Equal("#WY#AB12C34", lines(1)("F_CITFON"))
        Assert.Equal("WY", lines(1)("F_TIPRIG"))
        Assert.Equal(1, CInt(lines(1)("F_INCOID")))

        Assert.Equal("Tipo SW", Archivi("SELECT F_DESMOD FROM CARVEI WHERE F_NUMPRA = 4")(0)(0))
        Assert.True(File.Exists(Path.Combine(dms, "download", "12345", "dossiers", "9001.xml.downloaded")))
        Assert.True(File.Exists(Path.Combine(dms, "download", "12345", "dossiers", "9002.xml.downloaded")))
    End Sub

    <Fact>
    Public Sub ReceivingADossierAgainReplacesItsLinesAndItsDisposalLine()
        ' A disposal amount is set so that receiving adds a disposal line on top of the estimate
        ' lines.
        Dim dossier = Load(Of DossierWCDTO)(dms, "download", "12345", "dossiers", "9001.xml")
        dossier.Estimate.GarbageDisposalAmount = 25
        ' The same content is saved again before each run because receiving renames the file. The
        ' second run must replace the lines, not append to them.
        For Each run In {1, 2}
            Save(dossier, dms, "download", "12345", "dossiers", "9001.xml")
            Driver.RiceviPratica(5001)
        Next
        ' Three rows are the sample's two lines plus one disposal line, so the count is unchanged
        ' after the second run.
        Assert.Equal(3, Archivi("SELECT * FROM RIGPRE WHERE ID_CODPRE = 6").Count)
    End Sub

    <Fact>
    Public Sub IntoEmptyTablesTheFirstCustomerAndDossierAreNumberOneAndANamelessAuthorityIsNone()
        ' Emptying both tables and clearing every authority name tests where numbering starts and
        ' what text is used when no name exists.
        Funzioni.EseguiSQL("DELETE FROM CLIENT", Percorsi.NFILE_Tabelle)
        Funzioni.EseguiSQL("DELETE FROM CARVEI", Percorsi.NFILE_Archivi)
        Funzioni.EseguiSQL("UPDATE Enti SET F_ENT___ENTE = NULL", Percorsi.NFILE_ImpostaDat)
        Driver.RiceviPratica(5001)
        ' With no rows left, the first customer code and the first dossier number are both 1.
        Assert.Equal(1, CInt(Tabelle("SELECT F_CODCLI FROM CLIENT WHERE F___ESID = 1001")(0)(0)))
        Dim received = Archivi("SELECT F_NUMPRA, F_CANALI FROM CARVEI WHERE F___ESID = 5001")(0)
        Assert.Equal(1, CInt(received(0)))
        ' A null authority name is stored in F_CANALI as Nessuna.
        Assert.Equal("Nessuna", received(1))
    End Sub

    <Fact>
    Public Sub AReceivedDossierTakesTheStoredCustomersVatCodesElseTheParameterCodes()
        ' Parameter codes: parts 2 (10 %), labour 1 (22 %), material 3 (4.5 %), various 1 (22 %).
        Funzioni.EseguiSQL("UPDATE CodiciIVA SET F_IVA_PERCEN = 4.5 WHERE F_IVA_CODICE = 3", Percorsi.NFILE_Tabelle)
        Funzioni.ScriviParametro("PARAMETRI", "CodiceIVARicambi", "2")
        Funzioni.ScriviParametro("PARAMETRI", "CodiceIVAManodopera", "1")
        Funzioni.ScriviParametro("PARAMETRI", "CodiceIVAMaterialiConsumo", "3")
        Funzioni.ScriviParametro("PARAMETRI", "CodiceIVAVarie", "1")
        ' Two more dossiers of the same DMS customer Id 1 (local customer 1 has no codes) for
        ' the stored customers 3 (F_CIVAESE 3) and 5 (parts 3, labour 2).
        For Each owner In {3, 5}
            ' Each copy of 9001 gets new ids: 9030 and 5030 for owner 3, 9050 and 5050 for owner
            ' 5. Its customer points at the eService id stored for that local customer, so the
            ' receive links the dossier to that customer.
            Dim dossier = Load(Of DossierWCDTO)(dms, "download", "12345", "dossiers", "9001.xml")
            dossier.Id = 9000 + owner * 10
            dossier.EServiceId = 5000 + owner * 10
            dossier.Cliente.EServiceId = CInt(Tabelle("SELECT F___ESID FROM CLIENT WHERE F_CODCLI = " & owner)(0)(0))
            ' Each copy is saved under its new Id, so Ricevi finds three dossier files.
            Save(dossier, dms, "download", "12345", "dossiers", dossier.Id & ".xml")
        Next

        Driver.Ricevi()

        ' Joins TESPRE to CARVEI through the local dossier number. It flattens the four VAT codes,
        ' then the four rates, into one string separated by spaces.
        Dim vat = Function(eServiceId As Integer) String.Join(" ", Archivi("SELECT F_CIVRIC, F_CIVMAN, F_CIVMAT, F_CIVVAR, F_IVARIC, F_IVAMAN, F_IVAMAT, F_IVAVAR FROM TESPRE INNER JOIN CARVEI ON TESPRE.ID_CODPRE = CARVEI.F_NUMPRA WHERE CARVEI.F___ESID = " & eServiceId)(0).ItemArray)
        ' Customer 1 has no codes, so all four come from the parameters. Customer 3's single code
        ' 3 applies to every category. Customer 5's parts code 3 and labour code 2 override only
        ' those two, while material and various fall back to parameter codes 3 and 1.
        Assert.Equal("2 1 3 1 10 22 4.5 22", vat(5001))
        Assert.Equal("3 3 3 3 4.5 4.5 4.5 4.5", vat(5030))
        Assert.Equal("3 2 3 1 4.5 10 4.5 22", vat(5050))
    End Sub

    <Fact>
    Public Sub ReceivingOneDossierByIdLeavesTheOthersWaiting()
        ' 700 matches no waiting dossier. Nothing is received, and 9001 stays waiting under its
        ' plain name.
        Driver.RiceviPratica(700)
        Assert.Equal(0, Archivi("SELECT * FROM CARVEI WHERE F___ESID = 5001").Count)
        Assert.True(File.Exists(Path.Combine(dms, "download", "12345", "dossiers", "9001.xml")))
        Assert.True(File.Exists(Path.Combine(dms, "download", "12345", "dossiers", "9002.xml.downloaded")))
    End Sub

    <Fact>
    Public Sub SendingADossierSendsItsOwnerFirstAndStoresTheDmsNumbers()
        ' Sending dossier 3 first sends its owner, customer 4. The owner then holds a positive
        ' eService id and an upload time.
        Driver.InviaPratica(3)

        Dim owner = Tabelle("SELECT * FROM CLIENT WHERE F_CODCLI = 4")(0)
        Dim ownerId = CInt(owner("F___ESID"))
        Assert.True(ownerId > 0)
        Assert.False(IsDBNull(owner("F___ESUP")))
        Dim sent = Archivi("SELECT * FROM CARVEI WHERE F_NUMPRA = 3")(0)
        Assert.Equal(6001, CInt(sent("F___ESID")))
        Assert.Equal(10001, CInt(sent("F___ESWC")))
        ' The DMS number is the year times 100000 plus the eService id, so its last five digits
        ' are 6001.
        Assert.Equal(Now.Year * 100000 + 6001, CInt(sent("F___ESNC")))
        Assert.False(IsDBNull(sent("F___ESUP")))
        ' F___ESOK is 2 after an accepted send; a refused dossier holds -1.
        Assert.Equal(2, CInt(sent("F___ESOK")))
        ' The DMS keeps the dossier as dossiers/6001.xml. Its customer id must equal the one just
        ' given to the owner, and the account code sent is also written to the parameters.
        Dim stored = Load(Of DossierWCDTO)(dms, "dossiers", "6001.xml")
        Assert.Equal(ownerId, stored.Cliente.EServiceId)
        Assert.Equal("USR-TO-012345", stored.AccCode)
        Assert.Equal("000", stored.SiteCode)
        Assert.StartsWith("DRV", stored.CusRefDms)
        Assert.Equal("USR-TO-012345", Funzioni.LeggiParametro("WCDMSWEBCAR", "CodiceUtenteDMS"))
    End Sub

    <Fact>
    Public Sub RefusedDossierCountsTheFailureAndLogsTheMessage()
        ' The dossier is sent twice, so the failure counter reaches 2 while the upload time stays
        ' null.
        Driver.InviaPratica(5)
        Driver.InviaPratica(5)

        Dim refused = Archivi("SELECT * FROM CARVEI WHERE F_NUMPRA = 5")(0)
        Assert.Equal(2, CInt(refused("F___ESTN")))
        Assert.Equal(-1, CInt(refused("F___ESOK")))
        Assert.True(IsDBNull(refused("F___ESUP")))
        ' Each refusal is appended to a log under the dossier's private attachments folder.
        Dim log = File.ReadAllText(Path.Combine(shop, "Archivi", "pratiche", "5", "privati", "allegati", "logEServiceUpload.txt"))
        Assert.Contains("Pratica non trasferita: Il cliente proprietario non ha un eServiceId valido sul DMS", log)
    End Sub

    <Fact>
    Public Sub OutSendsTheFirstReadyDossierAndCountsTheOnesThatFailTheCheck()
        ' The apppath argument joins the installation folder, the Imposta.dat path and the service
        ' URL with @. The out command then sends. Dossier 1 fails the check and counts one
        ' failure, dossier 3 is sent, and dossier 4 stays unsent.
        Driver.Execute(New ReadOnlyCollection(Of String)({$"apppath|{shop}@{shop}\Archivi\Imposta.dat@http://127.0.0.1:2326/WincarWS.asmx", "out"}))
        Assert.Equal(1, CInt(Archivi("SELECT F___ESTN FROM CARVEI WHERE F_NUMPRA = 1")(0)(0)))
        Assert.Equal(6001, CInt(Archivi("SELECT F___ESID FROM CARVEI WHERE F_NUMPRA = 3")(0)(0)))
        Assert.True(IsDBNull(Archivi("SELECT F___ESUP FROM CARVEI WHERE F_NUMPRA = 4")(0)(0)))
    End Sub

    <Fact>
    Public Sub AllinoutReceivesThenSends()
        ' Receiving runs before sending, so dossier 5001 arrives and dossier 3 is sent in one
        ' call.
        Driver.Execute(New ReadOnlyCollection(Of String)({$"apppath|{shop}@{shop}\Archivi\Imposta.dat@http://127.0.0.1:2326/WincarWS.asmx", "allinout"}))
        Assert.Equal(1, Archivi("SELECT * FROM CARVEI WHERE F___ESID = 5001").Count)
        Assert.Equal(6001, CInt(Archivi("SELECT F___ESID FROM CARVEI WHERE F_NUMPRA = 3")(0)(0)))
    End Sub

    <Fact>
    Public Sub SendcusPairsTheCodesTheDmsGivesBack()
        ' The first call transfers one customer. The second call finds none left and ends with the
        ' matching message.
        Dim message = Driver.AllineamentoClienti()
        Assert.Contains("Sono stati trasferiti 1 clienti", message)
        ' The DMS code is stored negated in F___ESID. Negating it back gives the name of the file
        ' the DMS saved the customer under.
        Dim code = -CInt(Tabelle("SELECT F___ESID FROM CLIENT WHERE F_CODCLI = 1")(0)(0))
        Assert.True(code > 0)
        Assert.Equal("Rossi", Load(Of CustomerWCDTO)(dms, "customers", code & ".xml").LastName)
        Assert.EndsWith("Nessun cliente da trasferire." & vbCrLf, Driver.AllineamentoClienti())
    End Sub

    <Fact>
    Public Sub InviaClienteSendsOnlyACustomerThatPassesTheCheck()
        ' Customer 4 fails the check, so its F___ESID stays 0. Customer 1 passes, gets a positive
        ' id and is saved as a file on the DMS.
        Driver.InviaClienti(4)
        Assert.Equal(0, CInt(Tabelle("SELECT F___ESID FROM CLIENT WHERE F_CODCLI = 4")(0)(0)))
        Driver.InviaClienti(1)
        Dim id = CInt(Tabelle("SELECT F___ESID FROM CLIENT WHERE F_CODCLI = 1")(0)(0))
        Assert.True(id > 0)
        Assert.True(File.Exists(Path.Combine(dms, "customers", id & ".xml")))
    End Sub

    <Fact>
    Public Sub EliminaPraticaDeletesTheDossierOnTheDms()
        Driver.InviaPratica(3)
        Dim deleted = Path.Combine(dms, "dossiers", "6001.deleted.xml")
        ' The DMS may finish the delete after the call returns. The test polls every 100 ms, up to
        ' 100 times or about ten seconds, for 6001.deleted.xml to appear in place of 6001.xml.
        Driver.EliminaPratica(3)
        Dim waited = 0
        While Not File.Exists(deleted) AndAlso waited < 100
            Threading.Thread.Sleep(100)
            waited += 1
        End While
        Assert.True(File.Exists(deleted))
        Assert.False(File.Exists(Path.Combine(dms, "dossiers", "6001.xml")))
    End Sub

    <Fact>
    Public Sub RicambiNonACatalogoInviaSendsThePartsMarkedForExport()
        ' V003 is flagged for export with an empty external code. Only V001 is expected on the
        ' DMS, so V003 must not be sent.
        Funzioni.EseguiSQL("INSERT INTO Varie (F_CODART, F_EXPORT, F_CODEXT) VALUES ('V003', 1, '')", Percorsi.NFILE_Archivi)
        ' An empty return means the send reported no error.
        Assert.Equal("", Driver.RicambiNonACatalogoInvia())
        Dim part = Assert.Single(Load(Of List(Of NonCatalogPartDTO))(dms, "parts", "12345.xml"))
        Assert.Equal("V001", part.PartCode)
        Assert.Equal("SG-001", part.SigiCode)
        Assert.Equal(12.5, part.Price)
    End Sub

    <Fact>
    Public Sub WrongCredentialsAreRefusedAndNothingIsReceived()
        ' The password is module-level state that later calls read. With this value the DMS
        ' refuses the login, the refusal is logged, and the customer file stays waiting.
        wsPassword = "99999999999"
        Dim log = LogOf(Sub() Driver.Ricevi())
        Assert.Contains("Credenziali non valide per la licenza 12345", log)
        Assert.Equal(0, Tabelle("SELECT * FROM CLIENT WHERE F___ESID = 1001").Count)
        Assert.True(File.Exists(Path.Combine(dms, "download", "12345", "customers", "1.xml")))
    End Sub

End Class
