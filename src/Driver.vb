' Entry point of a program that moves practices (pratiche) and customers between local databases
' and web services. Main stops if another copy is running, rotates old logs, and hands each
' command-line argument to Execute. Execute turns each argument into a key and value and runs the
' matching command in argument order. The apppath key runs Inizializza, which sets the paths,
' options and service addresses that the other commands read from shared module-level variables,
' so it has to come before them. After all commands finish, Main shows the collected log text in a
' console window.
Imports System.Collections.ObjectModel

Public Module Driver

#Region "Dichiarazioni"
    ''' <summary>
    ''' Main copies this text into the log console only after every command has run.
    ''' </summary>
    Public stringaLog As String = ""
    ''' <summary>
    ''' Current log file in the program folder. PulisciLog renames it to a dated name once it was
    ''' last written on another day, and it is the one undated log file that PulisciLog does not
    ''' delete.
    ''' </summary>
    Public logFile As String = Application.StartupPath & "\wcDMSWebcar.log"
#End Region

#Region "Public Sub"

    ''' <summary>
    ''' Reads the Archivi and Bandat folder paths from Percorsi.ini under appPath and falls back to
    ''' subfolders of appPath. It then resolves the file paths and loads the options, ending the
    ''' program if either step fails. Last, it looks up the Wincar service URLs, which depends on
    ''' values that OpzioniLeggi has just loaded.
    ''' </summary>
    Public Sub Inizializza(appPath As String, impostaDatFullPath As String, dmsServices As String)
        Logga("Avvio Inizializzazione", LogType.Info)
        ' Imposta riferimento DMSServices
        Modulo_Dichiarazioni.DMSServices = dmsServices
        ' Verifica di conoscere il path del file.ini
        Percorsi.NFILE_PercorsiIni = appPath & "\Percorsi.ini"

        ' Determina il percorso del database Archivi
        Dim pathArchivi As String = Funzioni.IniRead(Percorsi.NFILE_PercorsiIni, "PERCORSI", "Archivi", "", False)
        ' IniRead is called with an empty default, so a missing key or empty value lands here; for
        ' example appPath "C:\Prog" gives "C:\Prog\Archivi".
        If pathArchivi = "" Then
            pathArchivi = appPath & "\Archivi"
        End If
        Percorsi.NPATH_Archivi = pathArchivi

        ' Determina il percorso del database Tabelle
        Dim pathBanDat As String = Funzioni.IniRead(Percorsi.NFILE_PercorsiIni, "PERCORSI", "Bandat", "", False)
        If pathBanDat = "" Then
            pathBanDat = appPath & "\Bandat"
        End If
        Percorsi.NPATH_Bandat = pathBanDat

        ' Verifica di conoscere il path dei file
        If Not Percorsi.PercorsiFile(appPath, impostaDatFullPath) Or Not OpzioniLeggi() Then
            FineProgramma()
        End If

        ' Recupera gli indirizzi Url dei WS Wincar
        Dim wincarUrlsHelper As New WincarWSUrlsHelper()
        ' matricolaWincar is read after OpzioniLeggi, which calls GetAutenticazioneWincar and
        ' returns False when the matricola is still zero, so a run that reaches this line has a
        ' nonzero matricola.
        Dim wincarWSUrls As String = wincarUrlsHelper.GetWincarWSUrlsSync(matricolaWincar)

        ' Aggiorno i riferimenti del webservice DMSServices utilizzati da WincarClient 
        If Not String.IsNullOrWhiteSpace(wincarWSUrls) Then
            Modulo_Dichiarazioni.DMSServices = wincarWSUrls
        End If

    End Sub

#End Region

#Region "Public Function"

    ''' <summary>
    ''' Punto di ingresso del programma
    ''' </summary>
    <STAThread>
    Public Sub Main()
        ' Runs before anything else so that a second copy ends before it touches the log files.
        CheckForExistingInstance()
        ' Log rotation happens before the first Logga call of this run.
        PulisciLog()
        Logga("Avvio programma", LogType.Info)

        ' Any exception that escapes a command is logged, and the program ends without showing the
        ' log console.
        Try
            Execute(My.Application.CommandLineArgs)

            ' Mostra il log dell'esecuzione; la console si chiude da sola dopo dieci secondi
            Dim f As LogConsole = New LogConsole()
            f.txtLog.Text = stringaLog
            f.Button1.Visible = True
            f.Timer1.Start()
            f.ShowDialog()
            f.Close()
        Catch ex As Exception
            Logga(ex.Message, LogType.Error)
            FineProgramma()
        End Try
    End Sub

    ''' <summary>
    ''' Verifica se la applicazione è già avviata. Se vero chiude il processo
    ''' </summary>
    Public Sub CheckForExistingInstance()
        ' The current process is included in the count, so more than one process with the same
        ' name means another copy is already running; only the process name is compared.
        If (Diagnostics.Process.GetProcessesByName(Diagnostics.Process.GetCurrentProcess().ProcessName).Length > 1) Then
            FineProgramma()
        End If
    End Sub

    ''' <summary>
    ''' GESTIONE PARAMETRI
    ''' appPath:path del programma;impostaDatFullPath:path+nome file impostaSFP.Dat; dmsServiceUrl: Url del DmsServices
    ''' config: config window
    ''' in: ricevi
    ''' out: invia
    ''' allinout: ricevi invia
    ''' sendcus: allineamento clienti
    ''' /test: test function for developers
    ''' checkpratica|numero: verifica i dati della pratica
    ''' checkcliente|codice: verifica i dati del cliente
    ''' </summary>
    Public Sub Execute(commandLineArgs As ReadOnlyCollection(Of String))
        ' Each argument is read as "key|value". Split breaks at every "|", and only the first two
        ' pieces are used. For example, "checkpratica|125" gives key "checkpratica" and value
        ' "125", while "in" gives key "in" and an empty value. Keys are compared after ToLower, so
        ' "IN" and "in" are the same command.
        Dim strArg As String
        Dim delimit As Char = "|"c
        Dim strCommand As String
        Dim aPair As KeyValuePair(Of String, String)

        If commandLineArgs IsNot Nothing Then
            For Each strArg In commandLineArgs
                Logga("Parametro linea di comando = " & strArg, LogType.Info)
            Next
        End If

        ' Commands run one after another in the order they were given, so "apppath|…" placed first
        ' initializes state for "in" or "out" that follow it.
        If commandLineArgs IsNot Nothing Then
            If commandLineArgs.Count > 0 Then
                For Each strCommand In commandLineArgs

                    ' Reset for each argument. With an empty argument neither Case matches, so
                    ' aPair keeps a Nothing key and the If below skips it instead of reusing the
                    ' previous pair.
                    aPair = Nothing
                    ' Select Case True runs the first Case whose condition is True, so the "|"
                    ' test must stay ahead of the plain non-empty test.
                    Select Case True
                        Case (Not String.IsNullOrEmpty(strCommand) AndAlso strCommand.Contains(delimit))
                            Dim arguments() As String = strCommand.Split(delimit)
                            aPair = New KeyValuePair(Of String, String) _
                                (arguments(0), arguments(1))
                        Case (Not String.IsNullOrEmpty(strCommand))
                            Dim arguments() As String = strCommand.Split(delimit)
                            aPair = New KeyValuePair(Of String, String) _
                                (arguments(0), "")
                    End Select

                    If Not String.IsNullOrEmpty(aPair.Key) Then
                        If String.Equals(aPair.Key.ToLower(), "apppath") Then
                            ' The value carries three paths joined by "@": "apppath|A@B@C" gives
                            ' appPath A, the impostaSFP.dat path B and the DMSServices URL C.
                            ' Fewer than three pieces raises an index exception, which Main
                            ' catches and ends the program.
                            Dim paths() As String = aPair.Value.Split("@"c)
                            ' Il programma pasa 3 parametri. 1°path prgramma, 2° path e file impostaSFP.dat, 3° Url del DmsServices
                            Inizializza(paths(0), paths(1), paths(2))
                        Else
                            If aPair.Key.ToLower().Equals("config") Then
                                Configurazione()
                            ElseIf aPair.Key.ToLower().Equals("in") Then
                                Ricevi()
                            ElseIf aPair.Key.ToLower().Equals("out") Then
                                Invia()
                            ElseIf aPair.Key.ToLower().Equals("allinout") Then
                                InviaRicevi()
                            ElseIf aPair.Key.ToLower().Equals("sendcus") Then
                                AllineamentoClienti()
                            ElseIf aPair.Key.ToLower().Equals("/test") Then
                                Test()
                            ElseIf aPair.Key.ToLower().Equals("checkpratica") Then
                                ' A zero result is logged as an error, but the check below still
                                ' runs with that number.
                                Dim numeroPratica As Integer = MyValInt(aPair.Value)
                                If (numeroPratica = 0) Then
                                    Logga("Numero pratica non corretto per il parametro checkpratica", LogType.Error)
                                End If
                                ' Execute always checks in Aperta state.
                                Dim err As String = CheckPratica(numeroPratica, enums.WinCarStatoPratica.Aperta)
                                If (err <> "") Then
                                    Logga(err, LogType.Warn)
                                End If
                            ElseIf aPair.Key.ToLower().Equals("checkcliente") Then
                                Dim codiceCliente As Integer = MyValInt(aPair.Value)
                                If (codiceCliente = 0) Then
                                    Logga("Codice cliente non corretto per il parametro checkcliente", LogType.Error)
                                End If
                                Dim err As String = CheckCliente(codiceCliente, enums.WinCarStatoPratica.Aperta)
                                If (err <> "") Then
                                    Logga(err, LogType.Warn)
                                End If
                            Else
                                ' Unknown keys are only logged, and the loop goes on to the next
                                ' argument.
                                Logga("Parametro non riconosciuto: " & strCommand, LogType.Warn)
                            End If
                        End If
                    End If

                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Lettura delle opzioni salvate
    ''' </summary>
    Public Function OpzioniLeggi() As Boolean
        ' Loads the WCDMSWEBCAR parameters into shared module-level variables, then reads the
        ' Wincar credentials. It returns False on any exception or when the matricola or partita
        ' IVA is missing, and Inizializza then ends the program.
        Dim res As Boolean = True

        Try
            ' CODICE SITECODE DMSv
            '--------------------------------------------------------------------
            DMSSiteCode = LeggiParametro("WCDMSWEBCAR", "CodiceSITECODE", "")
            ' An empty site code is replaced by "000".
            If String.IsNullOrEmpty(DMSSiteCode) Then DMSSiteCode = "000"

            ' CODICE UTENTE PER LE RICEZIONI DMSv
            '--------------------------------------------------------------------
            DMSAccCode = LeggiParametro("WCDMSWEBCAR", "CodiceUtenteDMS", "")

            ' MINUTI DI SINCRONIZZAZIONE AUTOMATICA
            '--------------------------------------------------------------------
            MinutiSincronizzazione = 0
            If MinutiSincronizzazione = 0 Then MinutiSincronizzazione = MinutiSincronizzazioneDefault

            ' The number of sync attempts is parsed from text by MyValDec.
            TentativiSincronia = MyValDec(LeggiParametro("WCDMSWEBCAR", "TentativiSincronia", ""))

            ' ATTIVAZIONE PROXY
            '--------------------------------------------------------------------
            Boolean.TryParse(LeggiParametro("WCDMSWEBCAR", "ProxyAttivo", ""), ProxyAttivo)
            ProxyUser = LeggiParametro("WCDMSWEBCAR", "ProxyUser", "")
            ProxyPwd = LeggiParametro("WCDMSWEBCAR", "ProxyPwd", "")
            ProxyDomain = LeggiParametro("WCDMSWEBCAR", "ProxyDomain", "")
            ProxyIp = LeggiParametro("WCDMSWEBCAR", "ProxyIp", "")
            ' The proxy port text is converted to an integer by MyValInt.
            ProxyPort = MyValInt(LeggiParametro("WCDMSWEBCAR", "ProxyPort", ""))

            ' Check Pratica Eservice
            '--------------------------------------------------------------------
            Dim blCheckPraticaEservice As String = LeggiParametro("WCDMSWEBCAR", "CheckPraticaEservice", "")
            ' Only an exact uppercase "S" turns the check on; "s", "N" or an empty value all give
            ' False. OpzioniSalva writes back "S" or "N".
            Select Case blCheckPraticaEservice
                Case "S"
                    CheckPraticaEservice = True
                Case Else
                    CheckPraticaEservice = False
            End Select

            ' Tipo sincronia
            '--------------------------------------------------------------------
            Dim tipoSincro As String = LeggiParametro("WCDMSWEBCAR", "OperazioneSincronia", "").ToLower()
            Select Case tipoSincro
                Case "allinout"
                    OperazioneSincronia = "Invio e Ricezione"
                Case "out"
                    OperazioneSincronia = "Invio"
                Case "in"
                    OperazioneSincronia = "Ricezione"
            End Select


            'Contestualizzazione parametri invio clienti.......--------------------------------------------------------
            Dim blnInviaClientiCSV As String = My.MySettings.Default.InvioClienti_CSV
            Select Case blnInviaClientiCSV
                Case "S"
                    Modulo_Dichiarazioni.blnInviaClientiCSV = True
                Case Else
                    Modulo_Dichiarazioni.blnInviaClientiCSV = False
            End Select

            'Contestualizzazione parametri invio clienti........--------------------------------------------------------
            Dim blnInviaClientiServizio As String = My.MySettings.Default.InvioClienti_Service
            Select Case blnInviaClientiServizio
                Case "S"
                    Modulo_Dichiarazioni.blnInviaClientiServizio = True
                Case Else
                    Modulo_Dichiarazioni.blnInviaClientiServizio = False
            End Select

            ' Lettura dati autenticazione wincar
            res = True
            ' The check below reads matricolaWincar and partitaIvaWincar after this call.
            Funzioni.GetAutenticazioneWincar()

            ' A zero matricola or an empty partita IVA makes the function return False.
            If matricolaWincar = 0 OrElse String.IsNullOrEmpty(partitaIvaWincar) Then
                Logga("Non è stato possibile leggere la matricola e/o la partita iva. Impossibile continuare", LogType.Warn)
                res = False
            End If

        Catch ex As Exception
            Logga(ex.Message, LogType.Error)
            res = False
        Finally

        End Try

        Return res
    End Function

    ''' <summary>
    ''' Salvataggio delle opzioni modificate
    ''' </summary>
    Public Sub OpzioniSalva()
        ' Writes the edited module-level options back through ScriviParametro, using the same keys
        ' and encodings that OpzioniLeggi reads. Errors are only logged, so the caller is not told
        ' whether the save succeeded.
        Dim valido As Boolean = True
        Try
            Funzioni.ScriviParametro("WCDMSWEBCAR", "MinutiSincronizzazione", MinutiSincronizzazione)
            Funzioni.ScriviParametro("WCDMSWEBCAR", "TentativiSincronia", TentativiSincronia)

            ' ATTIVAZIONE PROXY
            '--------------------------------------------------------------------
            Funzioni.ScriviParametro("WCDMSWEBCAR", "ProxyAttivo", ProxyAttivo)
            Funzioni.ScriviParametro("WCDMSWEBCAR", "ProxyUser", ProxyUser)
            Funzioni.ScriviParametro("WCDMSWEBCAR", "ProxyPwd", ProxyPwd)
            Funzioni.ScriviParametro("WCDMSWEBCAR", "ProxyDomain", ProxyDomain)
            Funzioni.ScriviParametro("WCDMSWEBCAR", "ProxyIp", ProxyIp)
            Funzioni.ScriviParametro("WCDMSWEBCAR", "ProxyPort", ProxyPort)

            ' The Boolean is matched against False and then against valido, which is True, so it
            ' is stored as "N" or "S", the only two values OpzioniLeggi tells apart.
            Select Case CheckPraticaEservice
                Case False
                    Funzioni.ScriviParametro("WCDMSWEBCAR", "CheckPraticaEservice", "N")
                Case valido
                    Funzioni.ScriviParametro("WCDMSWEBCAR", "CheckPraticaEservice", "S")
                Case Else
            End Select


            ' Tipo sincronia
            '--------------------------------------------------------------------
            Select Case OperazioneSincronia.ToLower()
                Case "invio e ricezione"
                    Funzioni.ScriviParametro("WCDMSWEBCAR", "OperazioneSincronia", "ALLINOUT")
                Case "invio"
                    Funzioni.ScriviParametro("WCDMSWEBCAR", "OperazioneSincronia", "OUT")
                Case "ricezione"
                    Funzioni.ScriviParametro("WCDMSWEBCAR", "OperazioneSincronia", "IN")
            End Select


        Catch ex As Exception
            Logga(ex.Message, LogType.Error)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Avvia il form di configurazione
    ''' </summary>
    Public Sub Configurazione()
        ' Opens the configuration form as a topmost modal dialog. Only an OK result saves the
        ' options, so values changed in the module while the form was open are written to storage
        ' only on OK.
        Logga("Configurazione", LogType.Info)

        Dim f As Config = New Config()
        f.TopMost = True
        Dim res As DialogResult = f.ShowDialog()
        If res = DialogResult.OK Then
            OpzioniSalva()
        End If
        f.Close()
    End Sub

    ''' <summary>
    ''' Avvia il form dei test
    ''' </summary>
    Public Sub Test()
        ' Opens the test form as a topmost modal dialog; nothing is saved afterwards.
        Logga("Test", LogType.Info)

        Dim f As Test = New Test()
        f.TopMost = True
        f.ShowDialog()
        f.Close()
    End Sub

    ''' <summary>
    ''' Ricevi gli utenti wincar
    ''' </summary>
    Public Sub UtenteRicevi()
        Logga("UtenteRicevi ", LogType.Info)
        FunzioniWS.UtenteRicevi()
    End Sub

    ''' <summary>
    ''' Ricevi la pratica con l'id indicato
    ''' </summary>
    Public Sub RiceviPratica(praticaEserviceId As Long)
        ' Receives only the practice with the given id; Ricevi passes 0L instead of a specific id.
        Logga("RiceviPratica " & praticaEserviceId, LogType.Info)
        FunzioniWS.PraticheRicevi(praticaEserviceId)
    End Sub

    ''' <summary>
    ''' Ricevi i clienti
    ''' </summary>
    Public Sub RiceviCliente(clienteEserviceId As Long)
        ' Receives only the customer with the given id, with the same 0L convention as Ricevi.
        Logga("RiceviCliente " & clienteEserviceId, LogType.Info)
        FunzioniWS.ClientiRicevi(clienteEserviceId)
    End Sub

    ''' <summary>
    ''' Ricevi
    ''' </summary>
    Public Sub Ricevi()
        Logga("Ricevi", LogType.Info)
        ' Customers are received before practices.
        FunzioniWS.ClientiRicevi(0L)
        FunzioniWS.PraticheRicevi(0L)
    End Sub

    ''' <summary>
    ''' Invia
    ''' </summary>
    Public Sub Invia()
        Logga("Invia", LogType.Info)
        ' The False flag is what separates a normal send from EliminaPratica, which calls the same
        ' method with True.
        FunzioniWS.PraticheInvia(0L, False)
    End Sub

    ''' <summary>
    ''' Invia la pratica con l'id indicato
    ''' </summary>
    Public Sub InviaPratica(praticaId As Long)
        Logga("InviaPratica " & praticaId, LogType.Info)
        ' Sends only the practice with the given id, with the False flag of a normal send.
        FunzioniWS.PraticheInvia(praticaId, False)
    End Sub

    ''' <summary>
    ''' Invia i clienti
    ''' </summary>
    Public Sub InviaClienti(clienteId As Long)
        Logga("InviaClienti " & clienteId, LogType.Info)
        ' Sends the customer with the given id.
        FunzioniWS.ClientiInvia(clienteId)
    End Sub

    ''' <summary>
    ''' Ricevi e Invia
    ''' </summary>
    Public Sub InviaRicevi()
        Logga("InviaRicevi", LogType.Info)
        ' Receiving runs before sending, and both run in the calling thread.
        Ricevi()
        Invia()
    End Sub

    ''' <summary>
    ''' Cancella la pratica con l'id indicato
    ''' </summary>
    Public Sub CancellaPratica(praticaId As Long)
        ' Deletes a practice from four tables in the Archivi database, with the row table RIGPRE
        ' cleared before its header table TESPRE. The id is a Long, so the text joined into each
        ' statement is only a number.
        Logga("CancellaPratica " & praticaId, LogType.Info)
        EseguiSQL("DELETE FROM RIGPRE WHERE ID_CODPRE = " & praticaId, NFILE_Archivi)
        EseguiSQL("DELETE FROM TESPRE WHERE ID_CODPRE = " & praticaId, NFILE_Archivi)
        EseguiSQL("DELETE FROM INCONVENIENTI WHERE F_INC_NUMPRA = " & praticaId, NFILE_Archivi)
        EseguiSQL("DELETE FROM CARVEI WHERE F_NUMPRA = " & praticaId, NFILE_Archivi)
    End Sub

    ''' <summary>
    ''' Cancella il cliente con l'id indicato
    ''' </summary>
    Public Sub CancellaCliente(clienteId As Integer)
        Logga("CancellaCliente " & clienteId, LogType.Info)
        ' The customer table is in the Tabelle database, the same one CheckCliente reads.
        EseguiSQL("DELETE FROM CLIENT WHERE F_CODCLI = " & clienteId, NFILE_Tabelle)
    End Sub

    ''' <summary>
    ''' Verifica dati richiesta pratica
    ''' </summary>
    Public Function CheckPratica(numPra As Long, Optional statoPratica As enums.WinCarStatoPratica = enums.WinCarStatoPratica.Aperta) As String
        ' Builds one line for each problem found and returns an empty string when every check
        ' passes. A missing practice returns at once with no customer check. The customer's
        ' messages are added only after the practice warning is logged, so that log holds only the
        ' practice problems; CheckCliente logs its own.
        Logga("CheckPratica", LogType.Info)
        Dim msg As String = ""
        Dim msgCli As String = ""

        Dim dt As New DataTable

        ' The company record in SERVIZ must exist, otherwise a message is added, but the checks go
        ' on.
        dt = ApriDataTable("SELECT * FROM SERVIZ", NFILE_Archivi)
        If dt.Rows.Count = 0 Then
            If msg <> "" Then msg &= vbCrLf
            msg &= "Impossibile leggere l'anagrafica azienda"
        End If

        dt = ApriDataTable("SELECT * FROM CARVEI WHERE F_NUMPRA = " & numPra, NFILE_Archivi)
        If dt.Rows.Count = 0 Then
            If msg <> "" Then msg &= vbCrLf
            msg &= "Pratica " & numPra & " non trovata."
            Return msg
        End If
        ' A null F_CODCLI becomes 0 and is reported as a customer missing from the practice;
        ' otherwise the customer is checked in the same state.
        Dim codCli As Integer = MyValInt(GetFieldNull(dt.Rows(0)("F_CODCLI"), 0))
        If codCli = 0 Then
            If msg <> "" Then msg &= vbCrLf
            msg &= "Cliente non anagrafizzato sulla pratica"
        Else
            msgCli = CheckCliente(codCli, statoPratica)
        End If
        ' The flag is compared as text, so a stored Boolean False, which converts to "False", is
        ' matched after ToLower.
        If GetFieldNull(dt.Rows(0)("F___ESTR"), 0).ToString().ToLower() = "false" Then
            If msg <> "" Then msg &= vbCrLf
            msg &= "Pratica non FGA"
        End If
        If GetFieldNull(dt.Rows(0)("F_DATACA"), 0).ToString() = "" Then
            If msg <> "" Then msg &= vbCrLf
            msg &= "Data inserimento"
        End If
        If GetFieldNull(dt.Rows(0)("F_KIMVEI"), 0) = "" Then
            If msg <> "" Then msg &= vbCrLf
            msg &= "Chilometri veicolo"
        End If
        If GetFieldNull(dt.Rows(0)("F_TELAIO"), 0) = "" Then
            If msg <> "" Then msg &= vbCrLf
            msg &= "Telaio veicolo"
        End If
        If GetFieldNull(dt.Rows(0)("F_TARGAV"), 0).ToString() = "" Then
            If msg <> "" Then msg &= vbCrLf
            msg &= "Targa veicolo"
        End If
        If GetFieldNull(dt.Rows(0)("F_DESMOD"), 0) = "" Then
            If msg <> "" Then msg &= vbCrLf
            msg &= "Descrizione veicolo (modello)"
        End If
        ' In Aperta state a message is always added, so a check in that state never returns empty.
        ' Other states instead require the acceptance date and the expected delivery date.
        Select Case statoPratica
            Case enums.WinCarStatoPratica.Aperta
                If msg <> "" Then msg &= vbCrLf
                msg &= "Non è possibile inviare la commessa in stato Aperta"
            Case Else
                If GetFieldNull(dt.Rows(0)("F_ACCETT"), 0).ToString() = "" Then
                    If msg <> "" Then msg &= vbCrLf
                    msg &= "Data accettazione"
                End If
                If GetFieldNull(dt.Rows(0)("F_DTPRCO"), 0).ToString() = "" Then
                    If msg <> "" Then msg &= vbCrLf
                    msg &= "Data prevista consegna"
                End If
        End Select

        'Controllo presenza preventivo
        dt = ApriDataTable("SELECT * FROM TESPRE WHERE ID_CODPRE = " & numPra & " AND F_NUMPRE = 1", NFILE_Archivi)
        If dt.Rows.Count = 0 Then
            If msg <> "" Then msg &= vbCrLf
            msg &= "Preventivo non presente"
        End If

        'Controllo presenza inconvenienti
        dt = ApriDataTable("SELECT * FROM Inconvenienti WHERE F_INC_NUMPRA = " & numPra, NFILE_Archivi)
        If dt.Rows.Count = 0 Then
            If msg <> "" Then msg &= vbCrLf
            msg &= "Nessun inconveniente presente sul preventivo"
        End If

        'Controllo righe senza inconvenienti
        dt = ApriDataTable("SELECT COUNT(*) AS NUMERO FROM RIGPRE WHERE ID_CODPRE = " & numPra & " AND F_NUMPRE = 1 AND F_TIPRIG <> 'SR' AND F_INCOID=0 AND F_STARIG <> 'C'", NFILE_Archivi)
        If Val(dt.Rows(0)("NUMERO")) > 0 Then
            If msg <> "" Then msg &= vbCrLf
            msg &= "Sono presenti nel preventivo delle righe senza alcun inconveniente abbinato"
        End If

        If msg <> "" Then
            ' The header is placed in front of the list; for practice 125 it reads "La pratica 125
            ' contiene le seguenti mancanze/omissioni:" followed by one missing item per line.
            msg = "La pratica " & numPra & " contiene le seguenti mancanze/omissioni:" & vbCrLf & msg
            Logga(msg, LogType.Warn)
        End If
        If msgCli <> "" Then
            If msg <> "" Then msg &= vbCrLf
            msg &= msgCli
        End If

        If msg = "" Then
            Logga("Check pratica OK", LogType.Info)
        End If
        Return msg
    End Function

    ''' <summary>
    ''' Verifica dati cliente
    ''' </summary>
    Public Function CheckCliente(codCli As Long, Optional statoPratica As enums.WinCarStatoPratica = enums.WinCarStatoPratica.Aperta) As String
        ' Looks up the customer in the Tabelle database and lists the missing fields for the given
        ' state. Accettazione requires names, a phone, address, CAP and privacy. Aperta requires
        ' names and a phone. Any other state requires names and privacy. An empty string means
        ' nothing is missing.
        Logga("CheckCliente", LogType.Info)
        Dim msg As String = ""

        Dim dt As New DataTable

        dt = ApriDataTable("SELECT * FROM CLIENT WHERE F_CODCLI = " & codCli, NFILE_Tabelle)
        ' A missing customer gives a single message and returns before any field checks.
        If dt.Rows.Count = 0 Then
            If msg <> "" Then msg &= vbCrLf
            msg = "Cliente non presente in anagrafica"
            Return msg
        End If
        Select Case statoPratica
            Case enums.WinCarStatoPratica.Accettazione
                ' A stored Boolean True converts to -1, which compares equal to True, so the
                ' customer is handled as a private person needing surname and name; otherwise a
                ' company name is required.
                If CInt(GetFieldNull(dt.Rows(0)("F_PRIVATO"), 0)) = True Then
                    If GetFieldNull(dt.Rows(0)("F_COGNOM"), 0) = "" Then
                        If msg <> "" Then msg &= vbCrLf
                        msg &= "Cognome"
                    End If
                    If GetFieldNull(dt.Rows(0)("F___NOME"), 0) = "" Then
                        If msg <> "" Then msg &= vbCrLf
                        msg &= "Nome"
                    End If
                Else
                    If GetFieldNull(dt.Rows(0)("F_RAGSOC"), 0) = "" Then
                        If msg <> "" Then msg &= vbCrLf
                        msg &= "Ragione Sociale"
                    End If
                End If
                ' One filled number among phone, fax and mobile is enough to satisfy the contact
                ' check.
                If GetFieldNull(dt.Rows(0)("F_TELEFO"), 0) = "" AndAlso GetFieldNull(dt.Rows(0)("F_NUMFAX"), 0).ToString() = "" AndAlso GetFieldNull(dt.Rows(0)("F_CELLUL"), 0).ToString() = "" Then
                    If msg <> "" Then msg &= vbCrLf
                    msg &= "Contatto telefonico"
                End If
                If GetFieldNull(dt.Rows(0)("F_VIACLI"), 0) = "" Then
                    If msg <> "" Then msg &= vbCrLf
                    msg &= "Indirizzo"
                End If
                If GetFieldNull(dt.Rows(0)("F_CAPCLI"), 0) = "" Then
                    If msg <> "" Then msg &= vbCrLf
                    msg &= "CAP"
                End If
                ' The privacy field is read as a number with Val, so "1" passes, while an empty or
                ' non-numeric value gives 0 and adds "Privacy".
                If CInt(Val(GetFieldNull(dt.Rows(0)("F_PRIVACY"), 0).ToString())) = 0 Then
                    If msg <> "" Then msg &= vbCrLf
                    msg &= "Privacy"
                End If
            Case enums.WinCarStatoPratica.Aperta
                If CInt(GetFieldNull(dt.Rows(0)("F_PRIVATO"), 0)) = True Then
                    If GetFieldNull(dt.Rows(0)("F_COGNOM"), 0) = "" Then
                        If msg <> "" Then msg &= vbCrLf
                        msg &= "Cognome"
                    End If
                    If GetFieldNull(dt.Rows(0)("F___NOME"), 0) = "" Then
                        If msg <> "" Then msg &= vbCrLf
                        msg &= "Nome"
                    End If
                Else
                    If GetFieldNull(dt.Rows(0)("F_RAGSOC"), 0) = "" Then
                        If msg <> "" Then msg &= vbCrLf
                        msg &= "Ragione Sociale"
                    End If
                End If
                If GetFieldNull(dt.Rows(0)("F_TELEFO"), 0) = "" AndAlso GetFieldNull(dt.Rows(0)("F_NUMFAX"), 0) = "" AndAlso GetFieldNull(dt.Rows(0)("F_CELLUL"), 0) = "" Then
                    If msg <> "" Then msg &= vbCrLf
                    msg &= "Contatto telefonico"
                End If
            Case Else
                If CInt(GetFieldNull(dt.Rows(0)("F_PRIVATO"), 0)) = True Then
                    If GetFieldNull(dt.Rows(0)("F_COGNOM"), 0) = "" Then
                        If msg <> "" Then msg &= vbCrLf
                        msg &= "Cognome"
                    End If
                    If GetFieldNull(dt.Rows(0)("F___NOME"), 0) = "" Then
                        If msg <> "" Then msg &= vbCrLf
                        msg &= "Nome"
                    End If
                Else
                    If GetFieldNull(dt.Rows(0)("F_RAGSOC"), 0) = "" Then
                        If msg <> "" Then msg &= vbCrLf
                        msg &= "Ragione Sociale"
                    End If
                End If
                If CInt(Val(GetFieldNull(dt.Rows(0)("F_PRIVACY"), 0).ToString())) = 0 Then
                    If msg <> "" Then msg &= vbCrLf
                    msg &= "Privacy"
                End If
        End Select
        dt = Nothing

        If msg <> "" Then
            ' The customer code heads the list, and the whole text is logged as a warning and also
            ' returned.
            msg = "Il cliente con codice " + codCli.ToString() + " contiene le seguenti mancanze/omissioni:" & vbCrLf & msg
            Logga(msg, LogType.Warn)
        Else
            Logga("Check cliente OK", LogType.Info)
        End If
        Return msg
    End Function

    ''' <summary>
    ''' Cancella pratica con l'id indicato
    ''' </summary>
    Public Sub EliminaPratica(praticaId As Long)
        ' Starts the send with the True flag on a separate task and returns at once without
        ' waiting. Exceptions thrown inside the task are not seen by this method or by Main's Try.
        Logga("EliminaPratica " & praticaId, LogType.Info)
        Dim innerTask As Task
        innerTask = New Task(Sub() FunzioniWS.PraticheInvia(praticaId, True))
        innerTask.Start()
    End Sub

    ''' <summary>
    ''' Allinea clienti
    ''' </summary>
    Public Function AllineamentoClienti(Optional OnlyPrivacy As Boolean = True) As String
        Logga("AllineamentoClienti", LogType.Info)

        ' The result text from the web-service layer is prefixed with a completion header, logged
        ' and returned; the default is OnlyPrivacy = True.
        Dim msg As String = FunzioniWS.AllineamentoClienti(OnlyPrivacy)
        msg = "Procedura di allineamento terminata: " & vbCrLf & msg
        Logga(msg, LogType.Info)
        Return msg
    End Function

    ''' <summary>
    ''' Ritorna il numero dei clienti che non hanno l'informativa
    ''' </summary>
    Public Function ClientiSenzaPrivacy() As Integer
        Logga("ClientiSenzaPrivacy", LogType.Info)

        ' The count comes from FunzioniWS and is logged before it is returned.
        Dim res As Integer = FunzioniWS.ClientiSenzaPrivacy()
        Logga("Clienti senza Privacy: " & vbCrLf & res, LogType.Info)
        Return res
    End Function

    ''' <summary>
    ''' Chiude il programma
    ''' </summary>
    Public Sub FineProgramma()
        ' End stops the process immediately, so the caller never gets control back.
        Logga("Fine programma", LogType.Info)
        End
    End Sub

    ''' <summary>
    ''' Pulisce i file logs
    ''' </summary>
    Public Sub PulisciLog()
        ' Rotates and prunes log files in the program folder. A current log last written on
        ' another day is renamed to wcDMSWebcar_<short date>.log, with "/" replaced by "-", so
        ' that dd/MM/yyyy becomes dd-MM-yyyy. Dated logs older than LogQueueDays days are then
        ' deleted. Any error is only logged.
        Try
            Dim dir As New IO.DirectoryInfo(Application.StartupPath)

            If IO.File.Exists(logFile) Then
                Dim fi As New IO.FileInfo(logFile)
                If fi.LastWriteTime.DayOfYear <> Now.DayOfYear Then
                    ' Any file that already has the target name is deleted first, because Rename
                    ' raises an error when the destination exists.
                    IO.File.Delete(Application.StartupPath & "\wcDMSWebcar_" & Replace(fi.LastWriteTime.ToShortDateString, "/", "-") & ".log")
                    Rename(logFile, Application.StartupPath & "\wcDMSWebcar_" & Replace(fi.LastWriteTime.ToShortDateString, "/", "-") & ".log")
                End If
            End If

            ' The pattern matches both the current undated log and the dated ones.
            Dim filesLogFile() As IO.FileInfo = dir.GetFiles("wcDMSWebcar*.log")

            For cnt As Integer = 0 To filesLogFile.Length - 1
                Dim pieces() As String = filesLogFile(cnt).Name.Split("_"c)
                ' A name with no underscore has no date piece and is deleted, unless it is the
                ' current log, which was not rotated because it was written today.
                If pieces.Length = 1 Then
                    If Not logFile.EndsWith("\" & filesLogFile(cnt).Name) Then System.IO.File.Delete(filesLogFile(cnt).FullName)
                Else
                    Dim validData As Date = Nothing
                    ' The date piece has its extension removed and its "-" turned back into "/",
                    ' then it is parsed with the current culture. Names that do not parse are
                    ' kept.
                    If Date.TryParse(pieces(1).Replace(filesLogFile(cnt).Extension, "").Replace("-", "/"), validData) Then
                        ' The comparison is strict. With LogQueueDays 7, a file dated 8 days ago
                        ' is deleted, while one dated exactly 7 days ago is kept.
                        If validData < Now.Date.AddDays(My.Settings.LogQueueDays * -1) Then
                            System.IO.File.Delete(filesLogFile(cnt).FullName)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Logga(ex.Message, LogType.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Recupera l'elenco dei ricambi non di catalogo da inviare
    ''' </summary>
    Public Function RicambiNonACatalogoInvia() As String
        Logga("RicambiNonACatalogoInvia", LogType.Info)
        ' Returns the text produced by the web-service layer unchanged.
        Return FunzioniWS.RicambiNonACatalogoInvia()
    End Function

#End Region

End Module
