''' <summary>
''' Tests the driver's command-line entry and its pre-send checks on fresh sample installations.
''' Execute runs a list of commands in order; an apppath entry sets the Percorsi paths, license,
''' user and service URL before later commands such as checkpratica or checkcliente log their
''' findings as warnings. CheckPratica and CheckCliente return a heading followed by one missing
''' item per line, or an empty string for a complete customer, and what counts as missing depends on
''' the dossier state passed. LogOf keeps only what the log gains during a call. The same checks are
''' reached through the IInit_driver object.
''' </summary>
Public Class DriverTests

    <Fact>
    Public Sub UnknownCommandIsLoggedAsNotRecognised()
        Dim added = LogOf(Sub() Driver.Execute(New ReadOnlyCollection(Of String)({"pippo"})))
        Assert.Contains("Parametro linea di comando = pippo", added)
        Assert.Contains("[Warn] -> Parametro non riconosciuto: pippo", added)
    End Sub

    <Fact>
    Public Sub TodaysLogIsKeptWhenTheLogsAreCleanedAtStart()
        Funzioni.Logga("Esecuzione precedente", Funzioni.LogType.Info)
        Driver.PulisciLog()
        Assert.Contains("Esecuzione precedente", File.ReadAllText(Driver.logFile))
    End Sub

    <Fact>
    Public Sub ApppathInitializesPathsOptionsAndCompany()
        Dim folder = Installation.Create()
        Driver.Execute(New ReadOnlyCollection(Of String)({$"apppath|{folder}@{folder}\Archivi\Imposta.dat@http://127.0.0.1:2326/WincarWS.asmx"}))
        Assert.Equal(folder & "\Archivi\wcArchivi.mdb", Percorsi.NFILE_Archivi)
        Assert.Equal(folder & "\Archivi\wcTabelle.mdb", Percorsi.NFILE_Tabelle)
        Assert.Equal(folder & "\Bandat\wcBDF2.dat", Percorsi.NFILE_wcDBF)
        Assert.Equal(12345, matricolaWincar)
        Assert.Equal("0000012345", wsUserid)
        Assert.Equal("01234567890", partitaIvaWincar)
        Assert.Equal("http://127.0.0.1:2326/WincarWS.asmx", DMSServices)

        Funzioni.ScriviParametro("WCDMSWEBCAR", "OperazioneSincronia", "in")
        Funzioni.ScriviParametro("WCDMSWEBCAR", "CheckPraticaEservice", "S")
        Driver.Inizializza(folder, folder & "\Archivi\Imposta.dat", "")
        Assert.Equal("Ricezione", OperazioneSincronia)
        Assert.True(CheckPraticaEservice)
        Assert.Equal("000", DMSSiteCode)
    End Sub

    <Fact>
    Public Sub MissingDatabaseIsReportedInOrder()
        Dim folder = Installation.Create()
        Percorsi.NPATH_Archivi = folder & "\Archivi"
        Percorsi.NPATH_Bandat = folder & "\Bandat"
        Percorsi.NFILE_PercorsiIni = folder & "\Percorsi.ini"
        Dim impostaDat = folder & "\Archivi\Imposta.dat"

        File.Delete(folder & "/Archivi/wcArchivi.mdb")
        Dim log = LogOf(Sub() Assert.False(Percorsi.PercorsiFile(folder, impostaDat)))
        Assert.Contains("File " & folder & "\Archivi\wcArchivi.mdb non trovato", log)

        File.Delete(folder & "/Archivi/wcTabelle.mdb")
        log = LogOf(Sub() Assert.False(Percorsi.PercorsiFile(folder, impostaDat)))
        Assert.Contains("wcTabelle.mdb non trovato", log)
        Assert.DoesNotContain("wcArchivi.mdb", log)

        log = LogOf(Sub() Assert.False(Percorsi.PercorsiFile(folder, folder & "\Archivi\Manca.dat")))
        Assert.Contains("wcTabelle.mdb non trovato", log)
    End Sub

    <Fact>
    Public Sub CheckPraticaListsWhatTheDossierAndItsOwnerLack()
        Installation.Initialized()
        Dim complete = Driver.CheckPratica(1)
        Assert.Equal("La pratica 1 contiene le seguenti mancanze/omissioni:" & vbCrLf &
                     "Non è possibile inviare la commessa in stato Aperta", complete)

        Dim incomplete = Driver.CheckPratica(2, enums.WinCarStatoPratica.Accettazione).Split({vbCrLf}, StringSplitOptions.None)
        Assert.Equal({"La pratica 2 contiene le seguenti mancanze/omissioni:", "Pratica non FGA", "Chilometri veicolo",
                      "Telaio veicolo", "Targa veicolo", "Descrizione veicolo (modello)", "Data accettazione",
                      "Data prevista consegna", "Preventivo non presente", "Nessun inconveniente presente sul preventivo",
                      "Sono presenti nel preventivo delle righe senza alcun inconveniente abbinato",
                      "Il cliente con codice 2 contiene le seguenti mancanze/omissioni:", "Nome", "Contatto telefonico",
                      "Indirizzo", "CAP", "Privacy"}, incomplete)

        Assert.Equal("Pratica 9 non trovata.", Driver.CheckPratica(9))
    End Sub

    <Fact>
    Public Sub CheckClienteAsksForWhatEachStateNeeds()
        Installation.Initialized()
        Assert.Equal("", Driver.CheckCliente(1, enums.WinCarStatoPratica.Accettazione))
        Assert.Equal("", Driver.CheckCliente(3, enums.WinCarStatoPratica.Accettazione))
        Assert.Equal("Il cliente con codice 2 contiene le seguenti mancanze/omissioni:" & vbCrLf & "Nome" & vbCrLf & "Contatto telefonico",
                     Driver.CheckCliente(2, enums.WinCarStatoPratica.Aperta))
        Assert.Equal("Il cliente con codice 2 contiene le seguenti mancanze/omissioni:" & vbCrLf & "Nome" & vbCrLf & "Privacy",
                     Driver.CheckCliente(2, enums.WinCarStatoPratica.Finita))
        Assert.Equal("Il cliente con codice 4 contiene le seguenti mancanze/omissioni:" & vbCrLf & "Contatto telefonico",
                     Driver.CheckCliente(4, enums.WinCarStatoPratica.Aperta))
        Assert.Equal("", Driver.CheckCliente(4, enums.WinCarStatoPratica.Finita))
        Assert.Equal("Cliente non presente in anagrafica", Driver.CheckCliente(99))
    End Sub

    <Fact>
    Public Sub CheckCommandsLogTheMissingItems()
        Dim folder = Installation.Create()
        Dim log = LogOf(Sub() Driver.Execute(New ReadOnlyCollection(Of String)(
            {$"apppath|{folder}@{folder}\Archivi\Imposta.dat@http://127.0.0.1:2326/WincarWS.asmx", "checkpratica|2", "checkcliente|4"})))
        Assert.Contains("[Warn] -> La pratica 2 contiene le seguenti mancanze/omissioni:", log)
        Assert.Contains("[Warn] -> Il cliente con codice 4 contiene le seguenti mancanze/omissioni:" & vbCrLf & "Contatto telefonico", log)
    End Sub

    <Fact>
    Public Sub HostDrivesTheChecksThroughIInitDriver()
        Dim folder = Installation.Create()
        Dim driver As IInit_driver = CreateObject("BRINENOR.DMS.WincarClient.Init_driver")
        driver.Initialize(folder, folder & "\Archivi\Imposta.dat", "http://127.0.0.1:2326/WincarWS.asmx")
        Assert.Equal("Il cliente con codice 4 contiene le seguenti mancanze/omissioni:" & vbCrLf & "Contatto telefonico", driver.CheckCliente(4))
        Assert.StartsWith("La pratica 2 contiene le seguenti mancanze/omissioni:" & vbCrLf & "Pratica non FGA", driver.CheckPratica(2))
    End Sub

End Class
