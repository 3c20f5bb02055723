' Synchronises local customers, work dossiers and non-catalogue parts with the DMS web service in
' both directions. Every exchange starts from GetProxy, which builds a Service1 client from
' module-level credentials, the service URL and proxy settings. The public routines read local
' tables, map rows to DMS transfer objects and, on success, stamp the local rows with the remote
' id and an update time in F___ESID and F___ESUP. Those two columns are the state shared between
' runs: sending picks rows whose F___ESUP is null or whose F___ESID is zero, and receiving matches
' local clients by a positive F___ESID. Downloads acknowledge each item to the service only after
' the local save has succeeded, so an item that fails locally is not acknowledged.
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security

Imports BRINENOR.DMS.WincarClient.Infrastructures.Repositories
Imports BRINENOR.DMS.WincarClient.Infrastructures.Services

Public Module FunzioniWS

    ''' <summary>
    ''' Builds a ready-to-call service client. Every caller in this module gets a new instance from
    ''' here rather than sharing one, so settings changed between calls take effect on the next
    ''' call. The authentication header carries the given user id and password, and the proxy is
    ''' added only when ProxyIp is set.
    ''' </summary>
    Public Function GetProxy(userid As String, password As String) _
           As DMS.Service1

        ' ServicePointManager is process-wide, so this callback replaces certificate checking for
        ' every HTTPS request the process makes, not just this client's, and it is set again on
        ' each call.
        ServicePointManager.ServerCertificateValidationCallback =
       AddressOf CertificateValidationCallback

        Dim auth As New DMS.AuthHeader
        Dim ws As New DMS.Service1

        ' DMSServices comes first; the application setting is used only when that value leaves the
        ' URL empty.
        ws.Url = DMSServices

        auth.Username = userid
        auth.Password = password

        ws.AuthHeaderValue = auth

        ' The URL is tested after it has been assigned, because the proxy class may normalise what
        ' it is given; the empty check therefore looks at what Url actually holds.
        If ws.Url = "" Then
            ws.Url = My.Settings.wcDMSWebcar_DMSServices
        End If

        ' With no ProxyIp the client uses the default system proxy behaviour. ProxyUser and
        ' ProxyPwd are used only in this branch, and ProxyDomain is added to the credential only
        ' when it is non-empty.
        If Not String.IsNullOrEmpty(ProxyIp) Then

            Dim nc As NetworkCredential

            If Not String.IsNullOrEmpty(ProxyDomain) Then
                nc = New NetworkCredential(ProxyUser, ProxyPwd, ProxyDomain)
            Else
                nc = New NetworkCredential(ProxyUser, ProxyPwd)
            End If

            Dim pu As String = ProxyIp

            If Not String.IsNullOrEmpty(ProxyPort.ToString) Then
                pu &= ":" & ProxyPort.ToString
            End If

            Dim myProxy As New WebProxy(pu)
            myProxy.Credentials = nc
            ws.Proxy = myProxy

        End If

        Return ws

    End Function

    ''' <summary>
    ''' Sends in one batch every local client that has no remote id yet, and pairs the codes the
    ''' service returns with the local rows. The result is a user-facing message in Italian, not an
    ''' error flag: it reports how many clients were paired, that none were found, or the service's
    ''' message. OnlyPrivacy defaults to True, so by default only clients with a consent flag are
    ''' sent.
    ''' </summary>
    Public Function AllineamentoClienti(Optional OnlyPrivacy As Boolean = True) As String

        Dim myerr As String = ""

        Dim ws As DMS.Service1 = GetProxy(wsUserid, wsPassword)

        Dim retCod As String = ""

        Dim IdCliente As Integer = 0

        ' Only rows with a company name and a fiscal code qualify. F___ESID 0 or NULL means the
        ' client has never been paired, so clients already paired, including those given negative
        ' ids by AbbinaCodiciClientiWebcar, are never sent again by this routine.
        Dim SQL As String = "SELECT * FROM CLIENT WHERE (F___ESID = 0 OR F___ESID IS NULL) AND F_RAGSOC IS NOT NULL AND F_CODFIS IS NOT NULL "
        If OnlyPrivacy Then
            ' ABS lets both 1 and -1 match. ClienteRicevi writes -1 when any consent channel is
            ' granted and -2 when none is, so -2 rows are left out here.
            SQL &= " AND ABS(F_PRIVACY) = 1"
        End If

        Dim dt As DataTable = ApriDataTable(SQL, NFILE_Tabelle)
        ' A DataTable cannot be serialised without a table name, so the name must be set before
        ' the table is passed to the web method.
        dt.TableName = "Clienti"

        If dt.Rows.Count = 0 Then
            myerr = "Nessun cliente da trasferire." & vbCrLf
            Return myerr
        End If

        Dim dml As New DMS.DMSLoadNewCustomersResult

        Try
            ' Any transport or server exception ends the routine with a message and no local
            ' update, so no client is paired on a failed call.
            dml = ws.SendCustomersList(dt, matricolaWincar)
        Catch ex As Exception
            myerr = "Si sono verificati degli errori nella fase di invio clienti ad eService: " & ex.Message
            Return myerr
        End Try

        ' Each returned entry holds a local code and a remote code separated by "|". An empty or
        ' missing list means the service accepted nothing, and its message is returned together
        ' with a fixed notice.
        If Not dml.WebcarCustomerCodeList Is Nothing AndAlso dml.WebcarCustomerCodeList.Length > 0 Then
            Dim iAccoppiati As Integer = AbbinaCodiciClientiWebcar(dml.WebcarCustomerCodeList)
            If iAccoppiati > 0 Then
                ' When the list was non-empty but no entry could be applied, the message stays
                ' empty and the caller gets an empty string.
                myerr = "Sono stati trasferiti " & iAccoppiati & " clienti" & vbCrLf
            End If
        Else
            myerr = dml.Message & vbCrLf & "Nessun cliente inviato."
            Return myerr
        End If

        ' A service message is logged as a warning even when clients were paired, because the
        ' batch may have been accepted only in part.
        If dml.Message.Length > 0 Then
            Logga(dml.Message, LogType.Warn)
        End If

        Return myerr

    End Function

    ''' <summary>
    ''' Counts clients without a remote id whose consent flag is neither 1 nor -1. These are the
    ''' clients AllineamentoClienti skips when OnlyPrivacy is True. Rows with a NULL F_PRIVACY are
    ''' not counted, because the comparison with NULL is not true in SQL.
    ''' </summary>
    Public Function ClientiSenzaPrivacy() As Integer
        Dim SQL As String = "SELECT * FROM CLIENT WHERE (F___ESID = 0 OR F___ESID IS NULL) AND ABS(F_PRIVACY) <> 1"
        Dim dt As DataTable = ApriDataTable(SQL, NFILE_Tabelle)
        dt.TableName = "ClientiSenzaPrivacy"

        Return dt.Rows.Count
    End Function

    ''' <summary>
    ''' Sends clients one at a time through ClienteInvia after CheckCliente validates them. With id
    ''' 0 it takes every client never stamped with an update time; with a code it takes just that
    ''' client, whatever its stamp.
    ''' </summary>
    Public Sub ClientiInvia(Optional id As Long = 0)

        Dim SQL As String = ""

        ' F___ESUP is set by every successful send or receive in this module, so a NULL value
        ' marks a client that has not yet been exchanged with the service.
        If id = 0 Then
            SQL = "SELECT * FROM Client WHERE F___ESUP IS NULL"
        Else
            SQL = "SELECT * FROM Client WHERE F_CODCLI = " & id
        End If

        ' The Try wraps the whole loop, so an exception while reading a row stops the remaining
        ' rows. Failures inside ClienteInvia are caught there and do not end the loop.
        Try
            Dim dt As DataTable = ApriDataTable(SQL, NFILE_Tabelle)

            If dt.Rows.Count = 0 Then
                Logga(" da inviare", LogType.Info)
                Exit Sub
            End If

            For Each dr As DataRow In dt.Rows

                ' A non-empty string from CheckCliente is the validation message; the client is
                ' logged and skipped, and it stays unstamped so a later run selects it again.
                Dim ErrCliente As String = CheckCliente(MyValLong(GetFieldNull(CStr(dr("F_CODCLI")), 0)), enums.WinCarStatoPratica.Aperta)

                If ErrCliente <> "" Then
                    Logga(ErrCliente, LogType.Warn)
                Else
                    ClienteInvia(dr)
                End If

            Next

        Catch ex As Exception
            Logga(ex.Message, LogType.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Validates and sends dossiers from the local archive. The loop returns the result of the
    ''' first dossier that is actually sent, so each call transmits at most one dossier; rows
    ''' rejected by CheckPratica are logged and the loop moves on. It returns False when nothing
    ''' qualifies, when every row is rejected, or on an exception.
    ''' </summary>
    Public Function PraticheInvia(Optional id As Long = 0, Optional toDelete As Boolean = False) As Boolean
        Dim SQL As String = ""

        ' With id 0 it selects dossiers never stamped with an update time and whose F___ESTR is
        ' non-zero. The join with pratica2 adds f_chassi, which PraticaInvia maps to the vehicle
        ' chassis.
        If id = 0 Then
            SQL = "SELECT c.*, p.f_chassi" &
                  " FROM Carvei c" &
                  " inner join pratica2 p on p.f_numpra = c.f_numpra" &
                  " WHERE c.F___ESUP IS NULL AND c.F___ESTR <> 0"

            ' A positive TentativiSincronia caps the selection by F___ESTN. For example, 3 keeps
            ' rows whose F___ESTN is 0, 1 or 2; zero or a negative value applies no cap.
            If TentativiSincronia > 0 Then
                SQL &= " AND F___ESTN < " & TentativiSincronia
            End If
        Else
            SQL = "SELECT c.*, p.f_chassi" &
                  " FROM Carvei c " &
                  " inner join pratica2 p on p.f_numpra = c.f_numpra" &
                  " WHERE c.F_NUMPRA = " & id
        End If

        Try
            Dim dt As DataTable = ApriDataTable(SQL, NFILE_Archivi)

            If dt.Rows.Count = 0 Then
                Logga("Nessuna pratica da inviare", LogType.Info)
                Return False
            End If

            Dim iTrasferiti As Integer = 0

            ' Any Return inside this loop ends the routine, so rows after the first one sent are
            ' left for the next call.
            For Each dr As DataRow In ApriDataTable(SQL, NFILE_Archivi).Rows

                ' A delete request skips the state check and returns whatever PraticaInvia reports
                ' for the first row.
                If toDelete Then
                    Return PraticaInvia(dr, toDelete)
                Else
                    Dim ErrPratica As String = CheckPratica(MyValInt(GetFieldNull(dr("F_NUMPRA").ToString, 0)), CType(MyValInt(GetFieldNull(dr("F_CHIUS2"), 0)), enums.WinCarStatoPratica))

                    If ErrPratica <> "" Then
                        Logga(ErrPratica, LogType.Warn)
                        ' The -1 code written with ScriviLogESUL is the same value this module
                        ' uses for every transfer failure; 2 marks a success.
                        ScriviLogESUL(-1, ErrPratica, MyValInt(GetFieldNull(dr("F_NUMPRA").ToString, 0)))
                    Else
                        Return PraticaInvia(dr)
                    End If
                End If

            Next

        Catch ex As Exception
            Logga(ex.Message, LogType.Error)
            Return False
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Downloads the customers the service holds for this installation and saves each one locally
    ''' with ClienteRicevi. A non-zero eServiceId is passed through to the service to narrow the
    ''' request.
    ''' </summary>
    Public Sub ClientiRicevi(Optional eServiceId As Long = 0)

        Dim ws As DMS.Service1 = GetProxy(wsUserid, wsPassword)

        Dim l As IList(Of DMS.CustomerWCDTO) = Nothing

        ' A failed download is logged and leaves the list as Nothing, so it ends the same way as
        ' an empty answer.
        Try
            l = ws.GetCustomersToDownload(matricolaWincar, eServiceId).CustomerList
        Catch ex As Exception
            Logga(ex.Message, LogType.Error)
        End Try

        If l Is Nothing Then
            Logga("Nessun cliente da importare", LogType.Info)
            Exit Sub
        End If

        For Each c As DMS.CustomerWCDTO In l
            Try
                Dim res As String = ClienteRicevi(c)
                ' ClienteRicevi returns an empty string only on success. Only then is the customer
                ' acknowledged with SetCustomerDownloaded, so failed customers are not
                ' acknowledged. An exception from the acknowledgement itself is logged and the
                ' loop goes on.
                If res = "" Then
                    ws.SetCustomerDownloaded(c.Id, matricolaWincar)
                End If
            Catch ex As Exception
                Logga(ex.Message, LogType.Error)
            End Try

        Next

    End Sub

    ''' <summary>
    ''' Downloads dossiers for this installation and saves each one locally through
    ''' PraticaRiceviNew. It follows the same pattern as ClientiRicevi: a failed download ends
    ''' quietly, and each dossier is acknowledged only after a True result.
    ''' </summary>
    Public Sub PraticheRicevi(Optional eServiceId As Long = 0)

        Dim ws As DMS.Service1 = GetProxy(wsUserid, wsPassword)

        Dim l As IList(Of DMS.DossierWCDTO) = Nothing

        Try
            Logga("matricolaWincar = " & matricolaWincar, LogType.Info)
            Logga("eServiceId = " & eServiceId, LogType.Info)
            l = ws.GetDossiersToDownload(matricolaWincar, eServiceId).DossierList
        Catch ex As Exception
            Logga(ex.Message, LogType.Error)
        End Try

        If l Is Nothing Then
            Logga("Nessuna pratica da importare", LogType.Info)
            Exit Sub
        End If

        For Each c As DMS.DossierWCDTO In l
            Try
                ' PraticaRiceviNew catches its own exceptions and returns False, so a failed
                ' dossier is simply not acknowledged and the next one is processed.
                If PraticaRiceviNew(c) Then
                    ws.SetDossierDownloaded(c.Id, matricolaWincar)
                End If
            Catch ex As Exception
                Logga(ex.Message, LogType.Error)
            End Try

        Next

    End Sub

    ''' <summary>
    ''' Asks the service for the DMS user code linked to this installation. It returns an empty
    ''' string when the call fails, which PraticaInvia treats as a missing code.
    ''' </summary>
    Public Function UtenteRicevi() As String

        Dim ws As DMS.Service1 = GetProxy(wsUserid, wsPassword)

        Dim retVal As String = String.Empty
        Try
            retVal = ws.GetDMS_User(matricolaWincar)
        Catch ex As Exception
            Logga(ex.Message, LogType.Error)
        End Try

        Return retVal

    End Function

    ''' <summary>
    ''' Sends to the service the parts returned by NonCatalogPartRepository.GetAllExportingParts. It
    ''' returns an empty string on success or when there is nothing to send, the service's error
    ''' code when one comes back, or the exception message on failure.
    ''' </summary>
    Public Function RicambiNonACatalogoInvia() As String

        Try
            Dim repo As New NonCatalogPartRepository(NFILE_Archivi)

            Dim parts As List(Of NonCatalogPart) = repo.GetAllExportingParts()

            If parts Is Nothing OrElse parts.Count <= 0 Then
                Return ""
            End If

            Dim ws As DMS.Service1 = GetProxy(wsUserid, wsPassword)

            ' The projection is lazy, so no DTO is built until ToArray runs. Language and PreCode
            ' are fixed values written into every part; the code, description, price and SigiCode
            ' are copied from each part.
            Dim xprts As IEnumerable(Of DMS.NonCatalogPartDTO) = parts.Select(Function(x) New DMS.NonCatalogPartDTO() With {
                                                                                          .Language = "5",
                                                                                          .PartCode = x.Code,
                                                                                          .PartDescription = x.Description,
                                                                                          .PreCode = "NC",
                                                                                          .Price = x.Price,
                                                                                          .SigiCode = x.SigiCode
                                                                                          })
            ' ToArray materialises the DTOs before the web call, so an exception thrown while
            ' mapping a part is caught below and no request is sent.
            Dim errCod As String = ws.SendNonCatalogParts(matricolaWincar, xprts.ToArray())

            ' A blank or whitespace-only answer means success.
            If Not String.IsNullOrWhiteSpace(errCod) Then
                Return errCod
            End If

        Catch ex As Exception
            Logga(ex.Message, LogType.Error)
            Return ex.Message
        End Try

        Return ""

    End Function

#Region "Funzioni Private"

    ''' <summary>
    ''' Saves one downloaded dossier through DossierResponseHandler, which gets the three local data
    ''' files, an options object for the BadaFca service and the VAT codes from
    ''' VatValues.GetVatCodes. Its Boolean result decides whether PraticheRicevi acknowledges the
    ''' dossier. An exception is logged with its stack trace and turned into False.
    ''' </summary>
    Private Function PraticaRiceviNew(dos As DMS.DossierWCDTO) As Boolean
        Try
            Dim webProxy = My.Settings.BadaFcaServiceUrl
            ' The same module-level proxy values that GetProxy uses are reused here, so a single
            ' proxy setting serves both services.
            Dim webProxyConfig = New WebProxyConfigarationData() With {
                .Address = ProxyIp,
                .Domain = ProxyDomain,
                .Port = ProxyPort.ToString(),
                .UserName = ProxyUser,
                .Password = ProxyPwd
            }
            Dim csf = New BadaFcaServices.BadaFcaServiceOptions(webProxy, webProxyConfig)
            Dim handler = New DossierResponseHandler(NFILE_Tabelle, NFILE_Archivi, NFILE_ImpostaDat, csf)
            Return handler.Handle(dos, VatValues.GetVatCodes())
        Catch ex As Exception
            Logga($"Error message: {ex.Message} StackTrace: {ex.StackTrace}, ", LogType.Error)
            Return False
        End Try

    End Function

    Private Function PraticaInviaNew(drPra As DataRow, Optional toDelete As Boolean = False) As Boolean

    End Function

    ''' <summary>
    ''' Sends one local client row with UpdateCustomer and, on success, stores the returned remote
    ''' id and the update time. It then syncs as drivers the distinct users recorded on that
    ''' client's dossiers. Errors are logged and never passed to the caller, so ClientiInvia always
    ''' moves on to the next row.
    ''' </summary>
    Private Sub ClienteInvia(dr As DataRow)

        Dim IdCliente As Integer

        Dim c As New DMS.CustomerWCDTO

        ' The client is created before the mapping Try, so each call gets its own proxy with the
        ' current settings.
        Dim ws As DMS.Service1 = GetProxy(wsUserid, wsPassword)

        Try

            IdCliente = MyValInt(GetFieldNull(dr("F_CODCLI"), 0).ToString)

            Dim IsPrivato As Integer = GetFieldNull(dr("F_PRIVATO"), 0)

            ' Only -1, the Visual Basic value of True, marks an individual; any other value leaves
            ' IsIndividual False and the company name is sent as LastName.
            If IsPrivato = -1 Then
                c.IsIndividual = True
            End If

            If c.IsIndividual Then
                c.LastName = GetFieldNull(dr("F_COGNOM"), 0)
                c.FirstName = GetFieldNull(dr("F___NOME"), 0)
            Else
                c.LastName = GetFieldNull(dr("F_RAGSOC"), 0)
            End If
            c.Address = GetFieldNull(dr("F_VIACLI"), 0)
            c.City = GetFieldNull(dr("F_CITTAC"), 0)
            c.Zip = GetFieldNull(dr("F_CAPCLI"), 0)
            c.Province = GetFieldNull(dr("F_PROCLI"), 0)
            c.VatCode = GetFieldNull(dr("F_PARIVA"), 0)
            c.PhoneNumber = GetFieldNull(dr("F_TELEFO"), 0)
            c.FaxNumber = GetFieldNull(dr("F_NUMFAX"), 0)
            c.MobileNumber = GetFieldNull(dr("F_CELLUL"), 0)
            c.eMail = GetFieldNull(dr("F__EMAIL"), 0)
            c.BirthPlace = GetFieldNull(dr("F_LUONAS"), 0)
            ' Each date is parsed only when its text is non-empty. MyTryParseDate returns Nothing
            ' for text it cannot read, so a bad date is sent as empty instead of stopping the
            ' transfer.
            If GetFieldNull(dr("F_DATNAS"), 0) <> "" Then
                c.BirthDate = MyTryParseDate(GetFieldNull(dr("F_DATNAS"), 0))
            End If
            c.FiscalCode = GetFieldNull(dr("F_CODFIS"), 0)
            c.EServiceId = MyValLong(GetFieldNull(dr("F___ESID"), 0))
            c.IsDeleted = False
            c.LastWincarUpdate = Now

            ' The six consent flags map in a fixed order onto channels One to Six, and the date
            ' pairs below follow the same order. ClienteRicevi and PraticaInvia use the same
            ' mapping and must stay aligned with it.
            c.PrivacyChannelOneGranted = CBool(GetFieldNull(dr("F____MKT"), 0))
            c.PrivacyChannelTwoGranted = CBool(GetFieldNull(dr("F____PRF"), 0))
            c.PrivacyChannelThreeGranted = CBool(GetFieldNull(dr("F_FCAMKT"), 0))
            c.PrivacyChannelFourGranted = CBool(GetFieldNull(dr("F_FCAPRF"), 0))
            c.PrivacyChannelFiveGranted = CBool(GetFieldNull(dr("F___3MKT"), 0))
            c.PrivacyChannelSixGranted = CBool(GetFieldNull(dr("F___3PRF"), 0))


            If GetFieldNull(dr("F_DATMKT"), 0) <> "" Then
                c.PrivacyChannelOneDate = MyTryParseDate(GetFieldNull(dr("F_DATMKT"), 0))
            End If
            If GetFieldNull(dr("F_DATPRF"), 0) <> "" Then
                c.PrivacyChannelTwoDate = MyTryParseDate(GetFieldNull(dr("F_DATPRF"), 0))
            End If
            If GetFieldNull(dr("F_DATFCAMKT"), 0) <> "" Then
                c.PrivacyChannelThreeDate = MyTryParseDate(GetFieldNull(dr("F_DATFCAMKT"), 0))
            End If
            If GetFieldNull(dr("F_DATFCAPRF"), 0) <> "" Then
                c.PrivacyChannelFourDate = MyTryParseDate(GetFieldNull(dr("F_DATFCAPRF"), 0))
            End If
            If GetFieldNull(dr("F_DAT3MKT"), 0) <> "" Then
                c.PrivacyChannelFiveDate = MyTryParseDate(GetFieldNull(dr("F_DAT3MKT"), 0))
            End If
            If GetFieldNull(dr("F_DAT3PRF"), 0) <> "" Then
                c.PrivacyChannelSixDate = MyTryParseDate(GetFieldNull(dr("F_DAT3PRF"), 0))
            End If

        Catch ex As Exception
            ' A mapping failure ends the routine before any web call, so the client stays
            ' unstamped and ClientiInvia will select it again.
            Logga(ex.Message, LogType.Error)
            Logga("Cliente non aggiornato " & IdCliente, LogType.Info)
            Exit Sub
        End Try

        Try

            ' This client was built outside the Try that uses it, so one proxy serves both the
            ' update and the driver sync below.
            Dim myres As DMS.DMSUpdateResult = ws.UpdateCustomer(c, matricolaWincar)

            ' Only a positive id counts as success. Here the id and the update time are written
            ' together, which stops ClientiInvia from picking this client again.
            If myres.eServiceId > 0 Then

                Dim SQL As String

                SQL = " UPDATE CLIENT SET "

                SQL &= " F___ESID = " & myres.eServiceId

                SQL &= " , F___ESUP=" & cp_ToStr("D", Now, 0)

                SQL &= " WHERE F_CODCLI = " & cp_ToStr("N", IdCliente, 0)

                EseguiSQL2(SQL, NFILE_Tabelle)

                Logga("Cliente " & IdCliente & " trasferito correttamente", LogType.Info)

                Try

                    ' Each distinct user name and email pair recorded on this client's dossiers is
                    ' a driver candidate; rows without an email are ignored.
                    Dim dt As DataTable = ApriDataTable("SELECT DISTINCT F_NOMUTE, F_EMAUTI FROM carvei WHERE F_CODCLI = " & cp_ToStr("N", IdCliente, 0), NFILE_Archivi)

                    For Each drPra As DataRow In dt.Rows

                        Dim eMail As String = GetFieldNull(drPra("F_EMAUTI"), 0).ToString.Trim
                        Dim UserName As String = GetFieldNull(drPra("F_NOMUTE"), 0).ToString.Trim

                        If Not String.IsNullOrEmpty(eMail) Then

                            Dim eMailCli As String = GetFieldNull(dr("F__EMAIL"), 0).ToString.Trim

                            ' A dossier email equal to the client's own email is the client
                            ' themselves, so no separate driver is synced for it.
                            If eMail <> eMailCli Then

                                ws.SincronizzaDriverOmbra(eMail, UserName, CInt(myres.eServiceId), matricolaWincar)

                            End If

                        End If

                    Next

                Catch ex As Exception
                    ' Driver sync errors are logged only; the client update written above stays in
                    ' place.
                    Logga("Errore durante sincronizzazione conducente: " & ex.Message, LogType.Error)
                End Try

            ElseIf myres.Message <> "" Then
                ' A non-positive id together with an empty message is not logged at all, and the
                ' client stays unstamped for a later run.
                Logga(myres.Message, LogType.Error)
                Logga("Cliente non aggiornato " & IdCliente, LogType.Info)
            End If

        Catch ex As Exception
            Logga(ex.Message, LogType.Error)
            Logga("Cliente non aggiornato " & IdCliente, LogType.Info)
        End Try

    End Sub

    ''' <summary>
    ''' Applies the pairs returned by SendCustomersList and counts how many were written. Each entry
    ''' is "localCode|remoteCode". For example, "15|230" sets F___ESID to -230 and stamps F___ESUP
    ''' on client 15.
    ''' </summary>
    Private Function AbbinaCodiciClientiWebcar(listaAbbinamenti As String()) As Integer

        Dim i As Integer = 0

        For p As Integer = 0 To listaAbbinamenti.Length - 1
            Try
                Dim valori As String() = listaAbbinamenti(p).Split("|"c)
                ' Both parts convert implicitly to Integer. An entry without two numeric parts
                ' throws, is logged and is left out of the returned count.
                Dim codCliWincar As Integer = valori(0)
                Dim codCliDMS As Integer = valori(1)
                ' The remote code is stored negated. A negative id keeps the client out of
                ' AllineamentoClienti, whose filter is 0 or NULL, and out of ClienteRicevi's match
                ' on positive ids, while PraticaInvia still treats it as unsent and calls
                ' UpdateCustomer before sending the dossier.
                EseguiSQL("UPDATE CLIENT SET F___ESUP = " & cp_ToStr("D", Now, 0) & ", F___ESID = " & CStr(-1 * codCliDMS) & " WHERE F_CODCLI = " & CStr(codCliWincar), NFILE_Tabelle)
                i += 1
            Catch ex As Exception
                Logga(ex.Message, LogType.Error)
            End Try
        Next

        Return i

    End Function

    ''' <summary>
    ''' Accepts a server certificate only when the platform reports no SSL policy errors, which
    ''' matches the default check.
    ''' </summary>
    Private Function CertificateValidationCallback(ByVal sender As Object, ByVal certificate As X509Certificate, ByVal chain As X509Chain, ByVal sslPolicyError As SslPolicyErrors) As Boolean
        Return sslPolicyError = SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' Builds a full dossier transfer object from one carvei row and sends it with UpdateDossier.
    ''' Before that it may send or update the owner client and sync a separate driver. It returns
    ''' True on success or on a completed delete. Every failure is written with ScriviLogESUL(-1,
    ''' ...) and returns False, and the local row is stamped only after the service accepts the
    ''' dossier.
    ''' </summary>
    Private Function PraticaInvia(drPra As DataRow, Optional toDelete As Boolean = False) As Boolean

        Dim ws As DMS.Service1 = GetProxy(wsUserid, wsPassword)

        Dim d As New DMS.DossierWCDTO

        Dim IdPratica As Integer = MyValInt(GetFieldNull(drPra("F_NUMPRA"), 0))

        Dim IdCliente As Integer = 0

        ' A dossier with no remote id was never sent, so a delete needs no web call; it is logged
        ' as deleted and reported as done.
        If toDelete Then
            If Val(GetFieldNull(drPra("F___ESID"), 0).ToString) = 0 Then
                ScriviLogESUL(2, "PRATICA ELIMINATA", IdPratica)
                Return True
            End If
        End If

        ' Local states collapse onto fewer remote states: Consegnata and Chiusa both become
        ' Consegnato; Finita, Fatturata and InConsegna become InConsegna; Aperta maps to
        ' Prenotato. Any state not listed is sent as Accettato.
        Try

            'Carica Stato
            Select Case CType(MyValInt(GetFieldNull(drPra("F_CHIUS2"), 0)), enums.WinCarStatoPratica)
                Case enums.WinCarStatoPratica.Aperta
                    d.WorkOrderStatus = DMS.WorkOrderStatus.Prenotato
                Case enums.WinCarStatoPratica.Preventivo
                    d.WorkOrderStatus = DMS.WorkOrderStatus.Preventivo
                Case enums.WinCarStatoPratica.Accettazione
                    d.WorkOrderStatus = DMS.WorkOrderStatus.Accettato
                Case enums.WinCarStatoPratica.Consegnata, enums.WinCarStatoPratica.Chiusa
                    d.WorkOrderStatus = DMS.WorkOrderStatus.Consegnato
                Case enums.WinCarStatoPratica.DaCollaudare
                    d.WorkOrderStatus = DMS.WorkOrderStatus.DaCollaudare
                Case enums.WinCarStatoPratica.Finita, enums.WinCarStatoPratica.Fatturata, enums.WinCarStatoPratica.InConsegna
                    d.WorkOrderStatus = DMS.WorkOrderStatus.InConsegna
                Case enums.WinCarStatoPratica.Lavorazione
                    d.WorkOrderStatus = DMS.WorkOrderStatus.Inlavorazione
                Case Else
                    d.WorkOrderStatus = DMS.WorkOrderStatus.Accettato
            End Select

            Dim drCli As DataTable
            ' Only estimate number 1 of the dossier is read; its presence later decides whether an
            ' Estimate, with its inconveniences and detail rows, is attached at all.
            Dim drPreventivi As DataTable = ApriDataTable("SELECT * FROM TesPre WHERE ID_CODPRE = " & IdPratica & " AND F_NUMPRE = 1", NFILE_Archivi)
            drCli = ApriDataTable("SELECT * FROM Client WHERE F_CODCLI = " & cp_ToStr("N", GetFieldNull(drPra("F_CODCLI"), 0), 0), NFILE_Tabelle)

            ' The owner client is required; without it the dossier cannot carry a customer and is
            ' rejected before any web call.
            If drCli.Rows.Count = 0 Then
                ScriviLogESUL(-1, "Pratica non trasferita: Cliente non trovato", IdPratica)
                Return False
            End If

            IdCliente = MyValInt(GetFieldNull(drCli.Rows.Item(0).Item("F_CODCLI"), 0))

            ' Two insurer lookups come from the dossier: F_COASCL for the insured party and
            ' F_COASCO for the counterparty. Either may find no row, and then the matching fields
            ' are left unset.
            Dim drAssiSin As DataTable = ApriDataTable("SELECT * FROM ASSICU WHERE F_CODASS = " & GetFieldNull(drPra("F_COASCL"), 0), NFILE_Tabelle)
            Dim drAssiContr As DataTable = ApriDataTable("SELECT * FROM ASSICU WHERE F_CODASS = " & GetFieldNull(drPra("F_COASCO"), 0), NFILE_Tabelle)
            Dim drServizio As DataTable = ApriDataTable("SELECT * FROM Serviz", NFILE_Archivi)
            Dim drServizio0 As DataRow

            ' Only the first row of Serviz is used. It supplies F_SINCOM for the dossier and
            ' F_SMAMAX for the estimate, so a dossier cannot be sent while that table is empty.
            If drServizio.Rows.Count > 0 Then
                drServizio0 = drServizio.Rows.Item(0)
            Else
                ScriviLogESUL(-1, "Pratica non trasferita: Impossibile recuperare i dati di Azienda", IdPratica)
                Logga("Pratica " & IdPratica & " non trasferita: Impossibile recuperare i dati di Azienda", LogType.Info)
                Return False
            End If

            d.EServiceId = MyValLong(GetFieldNull(drPra("F___ESID"), 0))

            ' A zero remote id means a first send. Only then are the site and account codes
            ' attached; updates to a dossier already sent leave them out.
            If d.EServiceId = 0 Then

                ' DMSAccCode is module-level state filled lazily: the first send without it asks
                ' the service with UtenteRicevi and saves the answer through ScriviParametro, so
                ' later dossiers skip that call.
                If String.IsNullOrEmpty(DMSAccCode) Then
                    DMSAccCode = UtenteRicevi()
                    If String.IsNullOrEmpty(DMSAccCode) Then
                        ScriviLogESUL(-1, "Pratica non trasferita: non è stato impostato il codice utente DMS", IdPratica)
                        Logga("Pratica " & IdPratica & " non trasferita: non è stato impostato il codice utente DMS", LogType.Info)
                        Return False
                    End If
                    ScriviParametro("WCDMSWEBCAR", "CodiceUtenteDMS", DMSAccCode)
                End If

                d.SiteCode = DMSSiteCode
                d.AccCode = DMSAccCode

            End If

            Dim idAuth As Integer = 0

            ' The dossier's channel text is looked up in Enti; with no match IdAuthority keeps its
            ' default value.
            Dim drEnti As DataTable = ApriDataTable("SELECT F_ENT_____ID FROM Enti WHERE F_ENT___ENTE = " & cp_ToStr("T", GetFieldNull(drPra("F_CANALI"), 0), 0), NFILE_ImpostaDat)

            If drEnti.Rows.Count > 0 Then
                idAuth = MyValInt(CStr(drEnti.Rows.Item(0).Item("F_ENT_____ID")))
                d.IdAuthority = idAuth
            End If

            ' This brand mapping is repeated for the vehicle below and both tables must stay
            ' identical. A make code not listed is sent as "NC".
            Select Case GetFieldNull(drPra("F_CODMAR"), 0)
                Case "1002" 'alfa
                    d.BrandFiat = "83"
                Case "1042" 'auto delta
                    d.BrandFiat = "00"
                Case "1057" 'chrysler
                    d.BrandFiat = "57"
                Case "1063" 'fiat
                    d.BrandFiat = "70"
                Case "1133" 'lancia 
                    d.BrandFiat = "66"
                Case Else 'non classificata
                    d.BrandFiat = "NC"
            End Select

            ' The owner client is mapped field by field in the same way as ClienteInvia, so it can
            ' be sent from here if needed.
            Dim cli As New DMS.CustomerWCDTO
            With drCli.Rows.Item(0)
                ' As in ClienteInvia, only -1 marks an individual; companies send F_RAGSOC as
                ' LastName and no first name.
                cli.IsIndividual = (CInt(GetFieldNull(.Item("F_PRIVATO"), 0)) = -1)
                If cli.IsIndividual Then
                    cli.LastName = Trim(GetFieldNull(.Item("F_COGNOM"), 120))
                    cli.FirstName = Trim(GetFieldNull(.Item("F___NOME"), 120))
                Else
                    cli.LastName = Trim(GetFieldNull(.Item("F_RAGSOC"), 120))
                End If
                cli.Address = GetFieldNull(.Item("F_VIACLI"), 120)
                cli.City = GetFieldNull(.Item("F_CITTAC"), 200)
                cli.Zip = GetFieldNull(.Item("F_CAPCLI"), 20)
                cli.Province = GetFieldNull(.Item("F_PROCLI"), 3)
                cli.VatCode = GetFieldNull(.Item("F_PARIVA"), 11)
                cli.PhoneNumber = GetFieldNull(.Item("F_TELEFO"), 200)
                cli.EServiceId = MyValLong(GetFieldNull(.Item("F___ESID"), 0))
                cli.FaxNumber = GetFieldNull(.Item("F_NUMFAX"), 200)
                cli.MobileNumber = GetFieldNull(.Item("F_CELLUL"), 200)
                cli.eMail = GetFieldNull(.Item("F__EMAIL"), 200)
                cli.BirthPlace = GetFieldNull(.Item("F_LUONAS"), 120)
                Dim dateText As String = String.Empty
                dateText = GetFieldNull(.Item("F_DATNAS"), 0)
                If dateText.Trim <> "" Then
                    cli.BirthDate = MyTryParseDate(dateText)
                End If
                cli.FiscalCode = GetFieldNull(.Item("F_CODFIS"), 16)
                cli.IsDeleted = False
                cli.LastWincarUpdate = Now

                cli.PrivacyChannelOneGranted = CBool(GetFieldNull(.Item("F____MKT"), 0))
                cli.PrivacyChannelTwoGranted = CBool(GetFieldNull(.Item("F____PRF"), 0))

                cli.PrivacyChannelThreeGranted = CBool(GetFieldNull(.Item("F_FCAMKT"), 0))
                cli.PrivacyChannelFourGranted = CBool(GetFieldNull(.Item("F_FCAPRF"), 0))

                cli.PrivacyChannelFiveGranted = CBool(GetFieldNull(.Item("F___3MKT"), 0))
                cli.PrivacyChannelSixGranted = CBool(GetFieldNull(.Item("F___3PRF"), 0))

                If GetFieldNull(.Item("F_DATMKT"), 0) <> "" Then
                    cli.PrivacyChannelOneDate = MyTryParseDate(GetFieldNull(.Item("F_DATMKT"), 0))
                End If
                If GetFieldNull(.Item("F_DATPRF"), 0) <> "" Then
                    cli.PrivacyChannelTwoDate = MyTryParseDate(GetFieldNull(.Item("F_DATPRF"), 0))
                End If

                If GetFieldNull(.Item("F_DATFCAMKT"), 0) <> "" Then
                    cli.PrivacyChannelThreeDate = MyTryParseDate(GetFieldNull(.Item("F_DATFCAMKT"), 0))
                End If
                If GetFieldNull(.Item("F_DATFCAPRF"), 0) <> "" Then
                    cli.PrivacyChannelFourDate = MyTryParseDate(GetFieldNull(.Item("F_DATFCAPRF"), 0))
                End If

                If GetFieldNull(.Item("F_DAT3MKT"), 0) <> "" Then
                    cli.PrivacyChannelFiveDate = MyTryParseDate(GetFieldNull(.Item("F_DAT3MKT"), 0))
                End If
                If GetFieldNull(.Item("F_DAT3PRF"), 0) <> "" Then
                    cli.PrivacyChannelSixDate = MyTryParseDate(GetFieldNull(.Item("F_DAT3PRF"), 0))
                End If

            End With

            ' The client is sent first when it lacks a positive remote id or has never been
            ' stamped. For example, a client paired by AbbinaCodiciClientiWebcar holds a negative
            ' id, so it is sent here and receives its positive id.
            Dim uwc As Boolean =
                    cli.EServiceId <= 0 OrElse
                    GetFieldNull(drCli.Rows.Item(0).Item("F___ESUP"), 0).ToString.Trim = ""

            If uwc Then

                Dim myres As New DMS.DMSUpdateResult()

                Try
                    myres = ws.UpdateCustomer(cli, matricolaWincar)
                Catch ex As Exception
                    ScriviLogESUL(-1, "Cliente presente sulla pratica non trasferito/aggiornato su eService: " & ex.Message, IdPratica)
                    Logga("Cliente proprietario non trasferito/aggiornato: " & ex.Message, LogType.Error)
                    Return False
                End Try

                ' On success the id is copied into cli, because the check below and the customer
                ' references sent with the dossier read cli.EServiceId. The local row is stamped
                ' as well.
                If myres IsNot Nothing AndAlso myres.eServiceId > 0 Then

                    cli.EServiceId = myres.eServiceId
                    cli.LastWincarUpdate = Now

                    Dim SQL As String = " UPDATE CLIENT SET F___ESID = " & myres.eServiceId & ", F___ESUP = " & cp_ToStr("D", Now, 0) & " WHERE F_CODCLI = " & cp_ToStr("N", IdCliente, 0)
                    EseguiSQL2(SQL, NFILE_Tabelle)
                    ScriviLogESUL(2, "Cliente proprietario trasferito/aggiornato correttamente (eServiceId: " & myres.eServiceId & ")", IdPratica)
                    Logga("Cliente proprietario " & IdCliente & " trasferito/aggiornato correttamente con eServiceId " & myres.eServiceId, LogType.Info)
                Else
                    Dim errMsg As String = If(myres IsNot Nothing, myres.Message, "Risultato UpdateCustomer nullo")
                    ScriviLogESUL(-1, "Cliente sulla pratica " & IdPratica & " non trasferito su eService: " & errMsg, IdPratica)
                    Logga("Cliente sulla pratica " & IdPratica & " non trasferito su eService: " & errMsg, LogType.Error)
                    Return False
                End If
            End If

            ' Reached also when the client did not need sending; a dossier is never sent without a
            ' positive owner id.
            If cli.EServiceId <= 0 Then
                ScriviLogESUL(-1, "Pratica non trasferita: Cliente proprietario non possiede un eServiceId valido per eService.", IdPratica)
                Logga("Pratica " & IdPratica & " non trasferita: Cliente proprietario eServiceId non valido (" & cli.EServiceId & ").", LogType.Error)
                Return False
            End If

            d.Cliente = cli

            'Conducente
            Dim eMail As String = GetFieldNull(drPra("F_EMAUTI"), 0).ToString.Trim
            Dim UserName As String = GetFieldNull(drPra("F_NOMUTE"), 0).ToString.Trim
            Dim syncRes As DMS.DriverSyncResult = Nothing

            ' A driver is handled only when the dossier has a user name or an email; otherwise
            ' syncRes stays Nothing and the owner becomes the customer reference.
            If (Not String.IsNullOrEmpty(UserName) OrElse Not String.IsNullOrEmpty(eMail)) Then

                If String.IsNullOrEmpty(eMail) Then
                    Dim temp As String = UserName.ToLower().Replace(" ", ".")
                    If String.IsNullOrEmpty(temp) Then
                        temp = "driver"
                    End If
                    eMail = temp & "_" & CStr(IdPratica) & "@driver.local"
                End If

                If String.IsNullOrEmpty(UserName) Then
                    UserName = eMail.Split("@"c)(0)
                End If

                Dim eServiceId As Integer = CInt(cli.EServiceId)
                syncRes = ws.SincronizzaDriverOmbra(eMail, UserName, eServiceId, matricolaWincar)

                If syncRes IsNot Nothing Then
                    ' Statuses 2 and 3 mean the driver sync is not finished. The dossier is held
                    ' back and logged, and it stays unstamped so a later run can send it.
                    If syncRes.SyncStatus = 2 OrElse syncRes.SyncStatus = 3 Then
                        ScriviLogESUL(-1, "Pratica non trasferita: Sincronizzazione del conducente " & UserName & " (" & eMail & ") non ancora completata (Stato = " & syncRes.SyncStatus & ", " & syncRes.Message & ").", IdPratica)
                        Logga("Pratica " & IdPratica & " non trasferita: Sincronizzazione del conducente " & UserName & " (" & eMail & ") non ancora completata (Stato = " & syncRes.SyncStatus & ", " & syncRes.Message & ").", LogType.Warn)
                        Return False
                    End If
                Else
                    ScriviLogESUL(-1, "Pratica non trasferita: Errore durante la verifica dello stato di sincronizzazione del conducente " & UserName & " (" & eMail & ").", IdPratica)
                    Logga("Pratica " & IdPratica & " non trasferita: Errore durante la verifica dello stato di sincronizzazione del conducente " & UserName & " (" & eMail & ").", LogType.Warn)
                    Return False
                End If
            End If

            ' Only status 1 makes the synced driver the customer reference and attaches a driver
            ' object; any other non-blocking status falls back to the owner with no driver.
            If syncRes IsNot Nothing AndAlso syncRes.SyncStatus = 1 Then
                d.CusRefDms = syncRes.CusRefDms
                d.CusRefEservice = If(syncRes.CusRefEservice > 0, New Integer?(syncRes.CusRefEservice), New Integer?())
                d.Conducente = New DMS.CustomerWCDTO()
                d.Conducente.LastName = UserName
                d.Conducente.eMail = eMail
            Else
                d.CusRefDms = IdCliente.ToString
                ' CusRefEservice is left empty rather than zero when there is no positive id, in
                ' both branches.
                d.CusRefEservice = If(cli.EServiceId > 0, New Integer?(CInt(cli.EServiceId)), New Integer?())
                d.Conducente = Nothing
            End If

            ' The insurer code comes from the ASSICU row, while the description, agency and policy
            ' number come from the dossier row itself.
            If drAssiSin.Rows.Count > 0 Then
                With drAssiSin.Rows.Item(0)
                    d.CodiceCompagnia = GetFieldNull(.Item("F_CODANIA"), 10)
                    d.DescrizioneCompagnia = GetFieldNull(drPra.Item("F_DEASCL"), 100)
                    d.DescrizioneAgenzia = GetFieldNull(drPra.Item("F_AGECLI"), 100)
                    d.NumeroPolizzaAssicurato = GetFieldNull(drPra.Item("F_NUMPOL"), 15)
                End With
            End If

            If drAssiContr.Rows.Count > 0 Then
                With drAssiContr.Rows.Item(0)
                    d.CodiceCompagniaControparte = GetFieldNull(.Item("F_CODANIA"), 10)
                    d.DescrizioneCompagniaControparte = GetFieldNull(.Item("F_DESASS"), 100)
                End With
            End If

            ' Every date is sent only when its text is non-blank; text that does not parse becomes
            ' Nothing through MyTryParseDate.
            With d
                Dim str As String = String.Empty
                str = GetFieldNull(drPra.Item("F_ACCETT"), 0)
                If str.Trim <> "" Then
                    .DataAccettazione = MyTryParseDate(str)
                End If
                str = GetFieldNull(drPra.Item("F_GES_VETCAR"), 0)
                If str.Trim <> "" Then
                    .DataEntrataVeicolo = MyTryParseDate(str)
                End If
                str = GetFieldNull(drPra.Item("F_DATACA"), 0)
                If str.Trim <> "" Then
                    .DataIncarico = MyTryParseDate(str)
                End If
                str = GetFieldNull(drPra.Item("F_GES_INILAV"), 0)
                If str.Trim <> "" Then
                    .DataInizioLavori = MyTryParseDate(str)
                End If
                str = GetFieldNull(drPra.Item("F_DTPRCO"), 0)
                If str.Trim <> "" Then
                    .DataPrevCons = MyTryParseDate(str)
                End If
                str = GetFieldNull(drPra.Item("F_GES_INVPRE"), 0)
                If str.Trim <> "" Then
                    .DataRichAut = MyTryParseDate(str)
                End If
                str = GetFieldNull(drPra.Item("F_DARICO"), 0)
                If str.Trim <> "" Then
                    .DataRiconsegna = MyTryParseDate(str)
                End If
                str = GetFieldNull(drPra.Item("F_DATASI"), 0)
                If str.Trim <> "" Then
                    .DataSinistro = MyTryParseDate(str)
                End If
                str = GetFieldNull(drPra.Item("F_GES_ENDLAV"), 0)
                If str.Trim <> "" Then
                    .DataTermineLav = MyTryParseDate(str)
                End If
                str = GetFieldNull(drPra.Item("F_DATAUT"), 0)
                If str.Trim <> "" Then
                    .DataAut = MyTryParseDate(str)
                End If
                str = GetFieldNull(drPra.Item("F_DATNEG"), 0)
                If str.Trim <> "" Then
                    .DataAutNegata = MyTryParseDate(str)
                End If
            End With

            ' Vehicle data is read from the same carvei row; Chassis comes from the f_chassi
            ' column added by the join in PraticheInvia, so a row selected without that join would
            ' not have the column.
            Dim v As New DMS.DossierVehicleWCDTO
            With v
                .FuelLevelPerc = MyValInt(GetFieldNull(drPra.Item("F_FUEL"), 0))
                .Km = MyValInt(GetFieldNull(drPra.Item("F_KIMVEI"), 0))
                Dim dateText As String = String.Empty
                dateText = GetFieldNull(drPra.Item("F_DASKVE"), 0)
                If dateText.Trim <> "" Then
                    .LastRevisionDate = MyTryParseDate(dateText)
                End If
                .MakeCode = MyValInt(GetFieldNull(drPra.Item("F_CODMAR"), 0))
                .MakeDes = GetFieldNull(drPra.Item("F_DESMAR"), 50)
                .ModelCode = MyValInt(GetFieldNull(drPra.Item("F_CODMOD"), 0))
                .ModelDes = GetFieldNull(drPra.Item("F_DESMOD"), 50)
                .MVS = GetFieldNull(drPra.Item("F_PROPRO"), 7)
                .PaintColor = GetFieldNull(drPra.Item("F_DESCOL"), 50)
                Select Case GetFieldNull(drPra.Item("F_TIPOVE"), 0)
                    Case "P"
                        .PaintType = DMS.PaintType.PastelSingleLayer
                    Case "D"
                        .PaintType = DMS.PaintType.PastelDoubleLayer
                    Case "M"
                        .PaintType = DMS.PaintType.MetallizedDoubleLayer
                    Case "I"
                        .PaintType = DMS.PaintType.MicalizedDoubleLayer
                End Select
                .Plate = GetFieldNull(drPra.Item("F_TARGAV"), 20)
                dateText = GetFieldNull(drPra.Item("F_DATIMM"), 0)
                If dateText <> "" Then
                    .RegistrationDate = MyTryParseDate(dateText)
                End If
                .TypeCode = MyValInt(GetFieldNull(drPra.Item("F_CODVEI"), 0))
                .VersionCode = MyValInt(GetFieldNull(drPra.Item("F_CODVER"), 0))
                .VersionDes = GetFieldNull(drPra.Item("F_DESVER"), 500)
                .VinNumber = GetFieldNull(drPra.Item("F_TELAIO"), 17)
                .Chassis = GetFieldNull(drPra.Item("F_CHASSI"), 20)

                Select Case GetFieldNull(drPra.Item("F_CODMAR"), 0)
                    Case "1002" 'Alfa
                        .BrandFiat = "83"
                    Case "1042" 'Auto Delta
                        .BrandFiat = "00"
                    Case "1063" 'Fiat 
                        .BrandFiat = "70"
                    Case "1133" 'Lancia
                        .BrandFiat = "66"
                    Case "1057" 'Chrysler
                        .BrandFiat = "57"
                    Case Else 'non classificata
                        .BrandFiat = "NC"
                End Select

            End With

            d.Vehicle = v

            With d
                ' Val reads the leading number of the text and gives 0 when there is none.
                .ImportoConcordato = Val(GetFieldNull(drPra.Item("F_IMPACC"), 0).ToString)
                .ImportoRichiesto = Val(GetFieldNull(drPra.Item("F_RICHIE"), 0).ToString)
                .NumeroSinistro = GetFieldNull(drPra.Item("F_NUMSIN"), 30)
                .Pneumatici = MyValInt(drPra.Item("F_GOMME").ToString)
                .ValoreAssicurato = MyValDouble(drPra.Item("F_VALASS").ToString)
                .ValoreCommerciale = MyValDouble(drPra.Item("F_PREANT").ToString)
                .ValoreNuovo = MyValDouble(drPra.Item("F_VALNUO").ToString)
                .ValoreRelitto = MyValDouble(drPra.Item("F_PREREL").ToString)
                .LastWincarUpdate = Now
                .Stato = DMS.DossierStatus.Open

                ' Only the earliest invoice of the dossier, ordered by F_DATFAT ascending, is
                ' sent; with no invoice the invoice fields stay unset.
                Dim drFatture As DataTable = ApriDataTable("SELECT TOP 1 * FROM TesFat WHERE F_NUMPRA = " & IdPratica & " ORDER BY F_DATFAT ASC", NFILE_Fatture)

                If drFatture.Rows.Count > 0 Then

                    .NumeroFatturaWincar = MyValInt(GetFieldNull(drFatture.Rows.Item(0).Item("F_NUMFAT"), 0))
                    .AlfaFatturaWincar = GetFieldNull(drFatture.Rows.Item(0).Item("F_ALFFAT"), 0)
                    Dim dateText As String = GetFieldNull(drFatture.Rows.Item(0).Item("F_DATFAT"), 0)
                    If dateText.Trim <> "" Then
                        .DataFatturaWincar = MyTryParseDate(dateText)
                    End If
                    ' The invoice taxable amount and VAT are the sums of the five amount columns
                    ' of each kind. For example, F_IMP1 = 100, F_IMP2 = 50 and the others 0 give
                    ' 150.
                    .ImponibileFatturaWincar = MyValDec(GetFieldNull(drFatture.Rows.Item(0).Item("F_IMP1"), 0)) +
                        MyValDec(GetFieldNull(drFatture.Rows.Item(0).Item("F_IMP2"), 0)) +
                        MyValDec(GetFieldNull(drFatture.Rows.Item(0).Item("F_IMP3"), 0)) +
                        MyValDec(GetFieldNull(drFatture.Rows.Item(0).Item("F_IMP4"), 0)) +
                        MyValDec(GetFieldNull(drFatture.Rows.Item(0).Item("F_IMP5"), 0))
                    .IvaFatturaWincar = MyValDec(GetFieldNull(drFatture.Rows.Item(0).Item("F_IIVA1"), 0)) +
                        MyValDec(GetFieldNull(drFatture.Rows.Item(0).Item("F_IIVA2"), 0)) +
                        MyValDec(GetFieldNull(drFatture.Rows.Item(0).Item("F_IIVA3"), 0)) +
                        MyValDec(GetFieldNull(drFatture.Rows.Item(0).Item("F_IIVA4"), 0)) +
                        MyValDec(GetFieldNull(drFatture.Rows.Item(0).Item("F_IIVA5"), 0))
                    .TotaleFatturaWincar = MyValDec(GetFieldNull(drFatture.Rows.Item(0).Item("F_TOTFAT"), 0))

                End If
                ' d is the object of this With block, so this is the same as setting .Sincom.
                d.Sincom = GetFieldNull(drServizio0.Item("F_SINCOM"), 0)
            End With

            ' Without estimate number 1 the dossier is sent with no Estimate, no inconveniences,
            ' no detail rows and no IdTipoPratica.
            If drPreventivi.Rows.Count > 0 Then

                Dim drPre As DataRow = drPreventivi.Rows.Item(0)

                Dim e As New DMS.DamageEstimateWCDTO
                d.Estimate = e

                With e
                    .AuthorizationNumber = GetFieldNull(drPra.Item("F_AUTRIP"), 20)
                    .BodyShopLabourHourCost = MyValDec(GetFieldNull(drPre.Item("F_COSTOR"), 0).ToString)
                    .Completion = MyValDouble(GetFieldNull(drPre.Item("F_COMPLE"), 0))
                    .CostoDime = MyValDec(GetFieldNull(drPre.Item("F_NOLODI"), 0))
                    ' FinishingMaxValue is always sent as 999, whatever the estimate holds.
                    .FinishingMaxValue = 999
                    .FinishingPerc = MyValDouble(GetFieldNull(drPre.Item("F_FINITU"), 0))
                    .GarbageDisposalMax = MyValDec(GetFieldNull(drServizio0.Item("F_SMAMAX"), 0))
                    .GarbageDisposalPerc = MyValDouble(GetFieldNull(drPre.Item("F_PERRIF"), 0))
                    .GarbageDisposalVatPerc = MyValDouble(GetFieldNull(drPre.Item("F_IVAVAR"), 0))
                    .LabourVatPerc = MyValDouble(GetFieldNull(drPre.Item("F_IVARIC"), 0))
                    .MaterialAmount = MyValDec(GetFieldNull(drPre.Item("F_TOTMAT"), 0))
                    .MaterialAutomaticCalculate = CBool(GetFieldNull(drPre.Item("F_MATAUT"), 0))
                    .MaterialHourAmountRif = MyValDec(GetFieldNull(drPre.Item("F_MATCON"), 0))
                    .MaterialVatAmount = MyValDec(GetFieldNull(drPre.Item("F_IIVAMAT"), 0))
                    .MaterialVatPerc = MyValDouble(GetFieldNull(drPre.Item("F_IVAMAT"), 0))
                    .MechanicalHourCost = MyValDec(GetFieldNull(drPre.Item("F_COSTO2"), 0))
                    .Notes = GetFieldNull(drPre.Item("F_NOTE"), 0)
                    .SupplementPerc = MyValDouble(GetFieldNull(drPre.Item("F_SUPPLE"), 0))
                    .TempoDime = MyValDouble(GetFieldNull(drPre.Item("F_TEMDIM"), 0))
                    ' Below, the anchoring code is chosen from F_TIPOAN. "N" sets a value only
                    ' when F_TEMANC is also true; any other letter not listed leaves
                    ' AncoraggioDime unset.
                    .CostoDime = MyValDec(GetFieldNull(drPre.Item("F_NOLODI"), 0))
                    'Ancoraggio
                    If GetFieldNull(drPre.Item("F_TIPOAN"), 0) = "N" AndAlso CBool(drPre.Item("F_TEMANC")) Then
                        .AncoraggioDime = 209572 'ADEQUAMENTO
                    ElseIf GetFieldNull(drPre.Item("F_TIPOAN"), 0) = "A" Then
                        .AncoraggioDime = 209569 'ANTERIORI
                    ElseIf GetFieldNull(drPre.Item("F_TIPOAN"), 0) = "P" Then
                        .AncoraggioDime = 209570 'POSTERIORI
                    ElseIf GetFieldNull(drPre.Item("F_TIPOAN"), 0) = "T" Then
                        .AncoraggioDime = 209571 'TUTTO 
                    End If

                    ' Type "M" marks a mechanical dossier; every other value, including blank, is
                    ' sent as body shop.
                    Select Case GetFieldNull(drPra.Item("F_TPREVE"), 0)
                        Case "M"
                            e.Type = DMS.DamageEstimateTypes.Meccanica
                            d.IdTipoPratica = 1 'Meccanica
                        Case Else 'V,T
                            e.Type = DMS.DamageEstimateTypes.Carrozzeria
                            d.IdTipoPratica = 2 'Carrozzeria
                    End Select

                    ' Inconveniences are read for the whole dossier, not per estimate, and each
                    ' one is sent as a new record.
                    Dim drInconv As DataTable = ApriDataTable("SELECT * FROM INCONVENIENTI WHERE F_INC_NUMPRA = " & IdPratica, NFILE_Archivi)

                    Dim inconvenienti As New List(Of DMS.InconvenienceWCDTO)

                    For Each drInc As DataRow In drInconv.Rows

                        Dim inc As New DMS.InconvenienceWCDTO
                        With inc
                            .Description = GetFieldNull(drInc.Item("F_INC_DESCRI"), 500)
                            .RecordStatus = DMS.RecordStatus.New
                            ' Only "G" means not chargeable to the customer; any other value,
                            ' including blank, is sent as "C".
                            If GetFieldNull(drInc.Item("F_INC_CHARGE"), 0) = "G" Then
                                .Chargeable = "G"
                            Else
                                .Chargeable = "C"
                            End If
                            .IdWincar = MyValInt(GetFieldNull(drInc.Item("F_INC_INCOID"), 0))
                            .Id = MyValLong(GetFieldNull(drInc.Item("F_INC__IDDMS"), 0))
                            .RateCode = ""

                            ' The rate code is a prefix plus the hourly cost with its separators
                            ' removed. For example, a mechanical cost of 35.5 formats as "035.50"
                            ' or "035,50" depending on culture, and both become "MDOMEC03550".
                            ' Warranty items use "MDOGAR" with the same cost.
                            Select Case GetFieldNull(drInc.Item("F_INC___TIPO"), 0)
                                Case "M"
                                    .InconvenienceType = "M"
                                    If .Chargeable = "C" Then
                                        .RateCode = "MDOMEC" & Replace(Format(d.Estimate.MechanicalHourCost, "000.00"), ",", "")
                                    Else
                                        .RateCode = "MDOGAR" & Replace(Format(d.Estimate.MechanicalHourCost, "000.00"), ",", "")
                                    End If
                                Case Else 'C
                                    .InconvenienceType = "C"
                                    If .Chargeable = "C" Then
                                        .RateCode = "MDOCAR" & Replace(Format(d.Estimate.BodyShopLabourHourCost, "000.00"), ",", "")
                                    Else
                                        .RateCode = "MDOGAR" & Replace(Format(d.Estimate.BodyShopLabourHourCost, "000.00"), ",", "")
                                    End If
                            End Select

                            ' Removing the dot here covers cultures where Format uses a point,
                            ' since the Replace above removes only a comma.
                            If Not String.IsNullOrWhiteSpace(.RateCode) Then
                                .RateCode = .RateCode.Replace(".", "")
                            End If

                        End With

                        inconvenienti.Add(inc)

                    Next

                    e.Inconveniences = inconvenienti.ToArray()

                    ' Detail rows of estimate 1 are read, except those whose F_STARIG is "C".
                    Dim drRigPre As DataTable = ApriDataTable("SELECT * FROM RIGPRE WHERE ID_CODPRE = " & IdPratica & " AND F_NUMPRE = 1 AND F_STARIG <> " & cp_ToStr("T", "C", 0), NFILE_Archivi)

                    Dim rigCol As New List(Of DMS.DamageEstimateDetailWCDTO)
                    Dim lamentato As Long = 0

                    For Each drRig As DataRow In drRigPre.Rows
                        ' Rows of type "SR" are not sent as details.
                        If GetFieldNull(drRig.Item("F_TIPRIG"), 0) <> "SR" Then

                            Dim strGuid As String = GetFieldNull(drRig.Item("F_CODGUI"), 0)
                            ' Each detail row keeps a GUID that identifies it on the service. A
                            ' row without one gets a new GUID written back at once, matched by
                            ' dossier, estimate 1 and F_ORDINE, so later sends reuse the same id.
                            If strGuid = "" Then
                                strGuid = Guid.NewGuid.ToString
                                EseguiSQL2("UPDATE RIGPRE SET F_CODGUI = " & cp_ToStr("T", strGuid, 0) & " WHERE ID_CODPRE = " & IdPratica & " AND F_NUMPRE = 1 AND F_ORDINE = " & GetFieldNull(drRig.Item("F_ORDINE"), 0), NFILE_Archivi)
                            End If

                            Dim rig As New DMS.DamageEstimateDetailWCDTO

                            With rig
                                .AggregateCode = MyValInt(GetFieldNull(drRig.Item("F_CODAGR"), 0))
                                .AuthorizationNumber = GetFieldNull(drRig.Item("F_NUMAUT"), 20)
                                ' A row with its own authorization number is approved; if only the
                                ' estimate has one, the row is sent as rejected; with neither, no
                                ' status is sent.
                                If .AuthorizationNumber.Length > 0 Then
                                    .AuthorizationRowStatus = DMS.AuthorizationRowStatus.Approved
                                ElseIf Not String.IsNullOrEmpty(d.Estimate.AuthorizationNumber) Then
                                    .AuthorizationRowStatus = DMS.AuthorizationRowStatus.Rjected
                                Else : .AuthorizationRowStatus = DMS.AuthorizationRowStatus.None
                                End If
                                ' Status letters A, M and C map to new, modified and deleted; any
                                ' other letter leaves RecordStatus at its default.
                                Select Case GetFieldNull(drRig.Item("F_STARIG"), 0)
                                    Case "A"
                                        .RecordStatus = DMS.RecordStatus.New
                                    Case "M"
                                        .RecordStatus = DMS.RecordStatus.Modified
                                    Case "C"
                                        .RecordStatus = DMS.RecordStatus.Deleted
                                End Select

                                .DamageEstimateDetailGuid = New Guid(strGuid)
                                .DamageLA = ConvertDamage2XML(GetFieldNull(drRig.Item("F_DANNLA"), 0))
                                .DamageSR = ConvertDamage2XML(GetFieldNull(drRig.Item("F_DANNSR"), 0))
                                .DamageVE = ConvertDamage2XML(GetFieldNull(drRig.Item("F_DANNVE"), 0))
                                .Description = GetFieldNull(drRig.Item("F_DESART"), 80)
                                .DictionaryCode = MyValInt(GetFieldNull(drRig.Item("F_CODDIZ"), 0))
                                .Discount1 = MyValDouble(GetFieldNull(drRig.Item("F_SCONTO"), 0))
                                .IdLamentato = MyValLong(GetFieldNull(drRig.Item("F_INCOID"), 0))
                                lamentato = .IdLamentato
                                .Notes = GetFieldNull(drRig.Item("F___NOTA"), 0)
                                .Order = MyValInt(GetFieldNull(drRig.Item("F_ORDINE"), 0))

                                ' The "#WY#" marker is removed from the stored part number before
                                ' it is sent.
                                Dim PartNumber As String = GetFieldNull(drRig.Item("F_CITFON"), 20).Replace("#WY#", "")
                                .PartNumber = PartNumber

                                .Price = MyValDec(GetFieldNull(drRig.Item("F_PREZZO"), 0))
                                .Quantity = MyValDec(GetFieldNull(drRig.Item("F_QUANTI"), 0))
                                .RecordType = ConvertRecordType2XML(GetFieldNull(drRig.Item("F_TIPRIC"), 0).ToString)
                                .Side = ConvertLato2XML(GetFieldNull(drRig.Item("F_DESSIN"), 0))
                                .TimeLA = MyValDouble(GetFieldNull(drRig.Item("F_TEMPLA"), 0))
                                .TimeME = MyValDouble(GetFieldNull(drRig.Item("F_TEMPME"), 0))
                                .TimeSR = MyValDouble(GetFieldNull(drRig.Item("F_TEMPSR"), 0))
                                .TimeVE = MyValDouble(GetFieldNull(drRig.Item("F_TEMPVE"), 0))
                                ' Every detail row takes the labour VAT rate from the estimate
                                ' header, not from the row.
                                .VatPerc = MyValDouble(GetFieldNull(drPre.Item("F_IVARIC"), 0))
                                If GetFieldNull(drRig.Item("F___TIPO"), 0) = "GA" Then
                                    .Chargeable = "G"
                                Else
                                    .Chargeable = "C"
                                End If
                            End With

                            rigCol.Add(rig)

                        End If
                    Next

                    e.Detail = rigCol.ToArray()

                End With

            End If

        Catch ex As Exception
            ' Any exception while building the object, such as a failed conversion, ends here
            ' before UpdateDossier, so nothing has been sent for the dossier itself, though the
            ' owner client may already have been updated.
            ScriviLogESUL(-1, "Pratica non trasferita: errore sui dati della pratica", IdPratica)
            Logga(ex.Message & " " & ex.StackTrace, LogType.Error)
            Logga("Pratica " & IdPratica & " non trasferita", LogType.Info)
            Return False
        End Try

        Try
            ' toDelete is passed to the service, which reports in hasBeenDeleted whether the
            ' remote dossier was removed.
            Dim myres As DMS.DMSUpdateResult = ws.UpdateDossier(d, matricolaWincar, toDelete)

            ' A delete the service did not confirm falls through to the normal result handling
            ' below.
            If toDelete AndAlso myres.hasBeenDeleted Then
                ScriviLogESUL(2, "PRATICA ELIMINATA SU ESERVICE", IdPratica)
                Return True
            End If

            ' An empty message means success. The local row then stores the update time, the
            ' remote id, the job number (Val gives 0 when it is not numeric) and the DMS id, and
            ' the dossier leaves PraticheInvia's selection.
            If String.IsNullOrEmpty(myres.Message) Then

                Dim SQL As String
                SQL = " UPDATE CARVEI SET "
                SQL &= " F___ESUP=" & cp_ToStr("D", Now, 0)
                SQL &= " , F___ESID=" & myres.eServiceId
                SQL &= " , F___ESNC=" & cp_ToStr("N", Val(myres.numeroCommessa), 0)
                SQL &= " , F___ESWC=" & cp_ToStr("N", myres.idDMS, 0)
                SQL &= " WHERE F_NUMPRA = " & cp_ToStr("N", IdPratica, 0)
                EseguiSQL2(SQL, NFILE_Archivi)
                ScriviLogESUL(2, "Pratica trasferita correttamente", IdPratica)
                Logga("Pratica " & IdPratica & " trasferita correttamente", LogType.Info)
            Else
                ScriviLogESUL(-1, "Pratica non trasferita: " & myres.Message, IdPratica)
                Logga("Pratica non trasferita: " & myres.Message, LogType.Error)
                Return False
            End If

        Catch ex As Exception
            ScriviLogESUL(-1, "Pratica non trasferita: errore non gestito", IdPratica)
            Logga("Pratica non trasferita " & IdPratica, LogType.Info)
            Logga(ex.Message & " " & ex.StackTrace, LogType.Error)
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Parses text with the current culture's rules and returns Nothing when it fails. Day-first
    ''' text parses under Italian settings but may fail under US settings.
    ''' </summary>
    Private Function MyTryParseDate(value As String) As Date?
        Dim result As Date
        If (Date.TryParse(value, result)) Then
            Return result
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Saves one downloaded customer locally, updating a matching client or inserting a new one,
    ''' and returns an empty string on success or an Italian message on failure; ClientiRicevi
    ''' acknowledges the customer only on the empty string. A client inserted here is removed again
    ''' if the fields cannot be written.
    ''' </summary>
    Private Function ClienteRicevi(cus As DMS.CustomerWCDTO) As String
        Dim dr As DataTable
        Dim IdCliente As Integer

        Dim SQL As String = String.Empty

        Dim InsertDone As Boolean = False

        ' A zero remote id cannot be matched or stored, so the customer is rejected and, since the
        ' message is non-empty, not acknowledged.
        If cus.EServiceId = 0 Then
            Logga("Cliente non aggiornato a causa di eServiceId = 0 - p.i.: " & cus.VatCode, LogType.Warn)
            Return "Cliente non aggiornato a causa di eServiceId = 0 - p.i.: " & cus.VatCode
        End If

        Try

            ' The F___ESID > 0 condition keeps negative paired ids from ever matching here.
            dr = ApriDataTable("SELECT * FROM Client WHERE F___ESID > 0 AND F___ESID = " & cus.EServiceId, NFILE_Tabelle)

            ' Without an id match the VAT code is tried first and the fiscal code only when no VAT
            ' code is given. When several rows match, the first one is updated.
            If dr.Rows.Count = 0 Then
                'Se non si riesce a trovare l'id di eService guarda se esiste la verifica di Partita Iva
                If Not String.IsNullOrEmpty(cus.VatCode) Then
                    dr = ApriDataTable("SELECT * FROM Client WHERE F_PARIVA = '" & cus.VatCode.Replace("'", "''") & "'", NFILE_Tabelle)
                ElseIf Not String.IsNullOrEmpty(cus.FiscalCode) Then
                    dr = ApriDataTable("SELECT * FROM Client WHERE F_CODFIS = '" & cus.FiscalCode.Replace("'", "''") & "'", NFILE_Tabelle)
                End If
                ' With neither code given, dr is still the empty id lookup, so a new client is
                ' inserted.
                If dr.Rows.Count = 0 Then
                    InsertDone = True
                End If
            End If

            If InsertDone Then
                ' The new code is the highest existing code plus one; for example, a highest code
                ' of 120 gives 121.
                dr = ApriDataTable("SELECT MAX(F_CODCLI) AS Ultimo FROM Client", NFILE_Tabelle)
                IdCliente = MyValInt(GetFieldNull(dr.Rows.Item(0).Item("Ultimo"), 0)) + 1
                SQL = " INSERT INTO CLIENT ( F_CODCLI, F___ESID ) VALUES ( "
                SQL &= IdCliente
                SQL &= " , " & cus.EServiceId
                SQL &= " ) "
                ' The insert writes only the code and the remote id; the UPDATE below fills in
                ' every other field.
                If EseguiSQL(SQL, NFILE_Tabelle) = 0 Then
                    Logga("Cliente non aggiornato " & cus.EServiceId, LogType.Warn)
                    Return "Cliente non aggiornato " & cus.EServiceId
                End If
            Else
                IdCliente = MyValInt(GetFieldNull(dr.Rows.Item(0).Item("F_CODCLI"), 0))
            End If

            SQL = " UPDATE CLIENT SET "

            ' For individuals F_RAGSOC is built as last name, a space and first name, so "Neri"
            ' and "Test" give "Neri Test".
            If cus.IsIndividual Then
                SQL &= " F___NOME = " & cp_ToStr("T", cus.FirstName, 40)
                SQL &= " , F_COGNOM = " & cp_ToStr("T", cus.LastName, 40)
                SQL &= " , F_RAGSOC = " & cp_ToStr("T", cus.LastName & " " & cus.FirstName, 40)
            Else
                SQL &= " F_RAGSOC = " & cp_ToStr("T", cus.LastName, 40)
            End If

            SQL &= " , F_VIACLI = " & cp_ToStr("T", cus.Address, 40)
            SQL &= " , F_CITTAC = " & cp_ToStr("T", cus.City, 40)
            SQL &= " , F_CAPCLI = " & cp_ToStr("T", cus.Zip, 5)
            SQL &= " , F_PROCLI = " & cp_ToStr("T", cus.Province, 2)
            SQL &= " , F_PARIVA = " & cp_ToStr("T", cus.VatCode, 16)
            SQL &= " , F_TELEFO = " & cp_ToStr("T", cus.PhoneNumber, 50)
            SQL &= " , F_NUMFAX = " & cp_ToStr("T", cus.FaxNumber, 50)
            SQL &= " , F_CELLUL = " & cp_ToStr("T", cus.MobileNumber, 50)
            SQL &= " , F__EMAIL = " & cp_ToStr("T", cus.eMail, 255)
            SQL &= " , F_LUONAS = " & cp_ToStr("T", cus.BirthPlace, 50)
            SQL &= " , F_DATNAS = " & cp_ToStr("D", cus.BirthDate, 0)
            SQL &= " , F_CODFIS = " & cp_ToStr("T", cus.FiscalCode, 16)
            SQL &= " , F_PRIVATO = " & cp_ToStr("L", cus.IsIndividual, 0)


            SQL &= " , F____MKT = " & cp_ToStr("L", cus.PrivacyChannelOneGranted, 0)
            SQL &= " , F____PRF = " & cp_ToStr("L", cus.PrivacyChannelTwoGranted, 0)
            SQL &= " , F_FCAMKT = " & cp_ToStr("L", cus.PrivacyChannelThreeGranted, 0)
            SQL &= " , F_FCAPRF = " & cp_ToStr("L", cus.PrivacyChannelFourGranted, 0)
            SQL &= " , F___3MKT = " & cp_ToStr("L", cus.PrivacyChannelFiveGranted, 0)
            SQL &= " , F___3PRF = " & cp_ToStr("L", cus.PrivacyChannelSixGranted, 0)

            SQL &= " , F_DATMKT = " & cp_ToStr("D", cus.PrivacyChannelOneDate, 0)
            SQL &= " , F_DATPRF = " & cp_ToStr("D", cus.PrivacyChannelTwoDate, 0)
            SQL &= " , F_DATFCAMKT = " & cp_ToStr("D", cus.PrivacyChannelThreeDate, 0)
            SQL &= " , F_DATFCAPRF = " & cp_ToStr("D", cus.PrivacyChannelFourDate, 0)
            SQL &= " , F_DAT3MKT = " & cp_ToStr("D", cus.PrivacyChannelFiveDate, 0)
            SQL &= " , F_DAT3PRF = " & cp_ToStr("D", cus.PrivacyChannelSixDate, 0)

            SQL &= " , F___ESID = " & cus.EServiceId

            ' F_PRIVACY becomes -1 when any channel is granted and -2 otherwise, which
            ' AllineamentoClienti and ClientiSenzaPrivacy test through ABS.
            If cus.PrivacyChannelOneGranted OrElse cus.PrivacyChannelTwoGranted OrElse cus.PrivacyChannelThreeGranted OrElse cus.PrivacyChannelFourGranted OrElse cus.PrivacyChannelFiveGranted OrElse cus.PrivacyChannelSixGranted Then
                SQL &= " , F_PRIVACY = -1 "
            Else
                SQL &= " , F_PRIVACY = -2 "
            End If

            ' Stamping the update time keeps ClientiInvia, which selects F___ESUP IS NULL, from
            ' sending this client straight back.
            SQL &= " , F___ESUP = " & cp_ToStr("D", Now, 0)
            SQL &= " WHERE F_CODCLI = " & cp_ToStr("N", IdCliente, 0)

            If EseguiSQL(SQL, NFILE_Tabelle) > 0 Then
                Logga("Cliente " & IdCliente & " ricevuto correttamente", LogType.Info)

            Else

                ' Only a row inserted by this call is removed; an existing client that matched is
                ' left as it was.
                If InsertDone Then CancellaCliente(IdCliente)

                Logga("Cliente non aggiornato " & cus.EServiceId, LogType.Warn)
                Return "Cliente non aggiornato " & cus.EServiceId

            End If

        Catch ex As Exception
            Logga(ex.Message, LogType.Error)
            Logga("Cliente non aggiornato " & cus.EServiceId, LogType.Warn)
            ' The same cleanup as above covers exceptions thrown after the insert.
            If InsertDone Then CancellaCliente(IdCliente)
            Return "Cliente non aggiornato " & cus.EServiceId
        End Try

        ' Reaching here means the UPDATE changed at least one row.
        Return ""

    End Function

#End Region

End Module
