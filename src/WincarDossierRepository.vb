Imports System.Data.OleDb
Imports System.Text
Imports BRINENOR.DMS.WincarClient.Infrastructures.Services.BadaFcaServices
''' <summary>
''' Wincar Dossier repository.
''' </summary>
Public Class WincarDossierRepository
    Inherits WincarRepository

    ''' <summary>
    ''' Used only by ExecuteUpdateCarveiCommand, which turns dos.IdAuthority into the name written
    ''' to F_CANALI.
    ''' </summary>
    Private ReadOnly _wincarAuthorityRepository As WincarAuthorityRepository
    ''' <summary>
    ''' Stored from the constructor as given; unlike the other two dependencies it is not checked
    ''' for Nothing.
    ''' </summary>
    Private ReadOnly _vatCodeRepository As VatCodeRepository
    ''' <summary>
    ''' Called for every estimate row in ExecuteRigPreInsertCommand to decide whether a part number
    ''' is an operation code. The answer drives both the "#WY#" prefix and the F_TIPRIG value.
    ''' </summary>
    Private ReadOnly _badaFcaService As IBadaFcaService


#Region " Constructors "

    ''' <summary>
    ''' <see cref="WincarDossierRepository"/> class constructor.
    ''' </summary>
    ''' <param name="jet_OLEDB_DataSource"><see cref="WincarRepository.ArchivesConnectionString"/></param>
    ''' <param name="tables_jet_OLEDB_DataSource"><see cref="WincarRepository.TablesConnectionString"/></param>
    ''' <param name="wincarAuthorityRepository"><see cref="wincarAuthorityRepository"/></param>
    Public Sub New(ByVal jet_OLEDB_DataSource As String,
                   ByVal tables_jet_OLEDB_DataSource As String,
                   ByVal wincarAuthorityRepository As WincarAuthorityRepository,
                   ByVal badaFiatService As IBadaFcaService,
                   ByVal vatCodeRepository As VatCodeRepository)

        ' The base class keeps both connection strings. ArchivesConnectionString serves CARVEI,
        ' PRATICA2, TESPRE, RIGPRE and INCONVENIENTI. TablesConnectionString is used only for the
        ' TIPIPRATICA lookup in GetDossierType.
        MyBase.New(jet_OLEDB_DataSource, tables_jet_OLEDB_DataSource)

        ' Both dependencies are required up front because each dossier update looks up the
        ' authority name, and each estimate row goes through the service.
        If wincarAuthorityRepository Is Nothing Then Throw New ArgumentNullException($"{NameOf(wincarAuthorityRepository)} cannot be null.")
        If badaFiatService Is Nothing Then Throw New ArgumentNullException($"{NameOf(badaFiatService)} cannot be null.")

        Me._wincarAuthorityRepository = wincarAuthorityRepository
        Me._badaFcaService = badaFiatService

        Me._vatCodeRepository = vatCodeRepository
    End Sub

#End Region

#Region " Public methods "

    ''' <summary>
    ''' Loads the CARVEI header of a dossier joined with its PRATICA2 row. Only the work-order
    ''' status and the authorization number and date are copied onto the returned WincarDossier.
    ''' ExecuteUpdateCarveiCommand uses the status to avoid changing the state of a closed dossier.
    ''' </summary>
    Public Function GetDossier(ByVal dossierId As Integer) As WincarDossier

        ' Dossier numbers are positive. Zero is used elsewhere in this class to mean "no dossier",
        ' so it is rejected instead of being queried.
        If dossierId <= 0 Then Throw New ArgumentOutOfRangeException($"{NameOf(dossierId)} cannot be <=0.")

        Dim returnValue As WincarDossier = Nothing

        Dim commandText As String

        ' Because of the inner join, a CARVEI row without a matching PRATICA2 row yields Nothing.
        ' CreateOrUpdateDossier always inserts both rows for a new dossier, which keeps the join
        ' satisfied.
        commandText = "SELECT c.*, p.f_chassi FROM Carvei c "
        commandText &= " inner join pratica2 p on p.f_numpra = c.f_numpra"
        commandText &= " WHERE c.F_NUMPRA = @dossierId"

        Using connection As New OleDbConnection(ArchivesConnectionString)
            connection.Open()
            Using command As New OleDbCommand(commandText, connection)

                ' OleDb binds parameters by position, so the name only labels the single
                ' placeholder in the text.
                command.Parameters.AddWithValue("@dossierId", dossierId)

                Using reader As OleDbDataReader = command.ExecuteReader()
                    ' Each row read replaces the previous object, so if several rows matched, the
                    ' last one wins. With no rows the loop never runs and the method returns
                    ' Nothing.
                    Do While reader.Read()
                        returnValue = New WincarDossier()
                        ' Column names are resolved through GetDatabaseFieldName from the entity's
                        ' property names, so they are not hard-coded here. Aperta is passed
                        ' alongside the status column and Nothing alongside the two authorization
                        ' columns.
                        returnValue.WorkOrderStatus = reader.GetValue(Of enums.WinCarStatoPratica)(EntityBase(Of WincarDossier).GetDatabaseFieldName("WorkOrderStatus"), enums.WinCarStatoPratica.Aperta)

                        returnValue.AuthorizationNumber = reader.GetValue(Of String)(EntityBase(Of WincarDossier).GetDatabaseFieldName("AuthorizationNumber"), Nothing)
                        returnValue.AuthorizationDate = reader.GetValue(Of Date?)(EntityBase(Of WincarDossier).GetDatabaseFieldName("AuthorizationDate"), Nothing)

                    Loop
                End Using
            End Using
        End Using
        Return returnValue
    End Function

    ''' <summary>
    ''' Finds the CARVEI dossier number that carries a given external e-service id. It returns 0
    ''' when none does, which CreateOrUpdateDossier treats as the signal to create a new dossier.
    ''' </summary>
    Public Function GetDossierIdByEserviceId(ByVal eServiceId As Long) As Integer
        If eServiceId <= 0 Then Throw New ArgumentOutOfRangeException($"{NameOf(eServiceId)} cannot be <=0.")

        Dim returnValue As Integer

        Dim commandText As String

        ' The F___ESID > 0 condition keeps rows with a zero or negative e-service id out of the
        ' match, even though the argument itself is already checked to be positive.
        commandText = "SELECT F_NUMPRA FROM CARVEI WHERE F___ESID > 0 AND F___ESID = @eServiceId"

        Using connection As New OleDbConnection(ArchivesConnectionString)
            connection.Open()
            Using command As New OleDbCommand(commandText, connection)

                command.Parameters.AddWithValue("@eServiceId", eServiceId)
                ' ExecuteScalar returns the first column of the first row, or Nothing when no row
                ' matches. In that case TryParse fails and returnValue stays 0. If several
                ' dossiers share the id, only the first one returned is used.
                Integer.TryParse(command.ExecuteScalar(), returnValue)

            End Using
        End Using
        Return returnValue
    End Function


    ''' <summary>
    ''' Reads F___ESTR, the flag that both the CARVEI insert and the CARVEI update set to True.
    ''' CreateOrUpdateDossier goes on to update an existing dossier only when this returns True.
    ''' </summary>
    Public Function GetDossierSynchroFlag(ByVal numPra As Integer) As Boolean
        If numPra <= 0 Then Throw New ArgumentOutOfRangeException($"{NameOf(numPra)} cannot be <=0.")
        Dim returnValue As Boolean

        Using connection As New OleDbConnection(ArchivesConnectionString)
            connection.Open()

            Using command As New OleDbCommand($"select F___ESTR from carvei where f_numpra = {numPra}", connection)
                ' A missing row or a NULL column gives Nothing, so TryParse fails and the result
                ' is False. An unreadable flag is therefore handled the same way as a dossier
                ' whose flag is off.
                Boolean.TryParse(command.ExecuteScalar(), returnValue)
            End Using
            connection.Close()
        End Using
        Return returnValue

    End Function


    ''' <summary>
    ''' Crea una nuova pratica di Wincar e se esiste già ne fa l'update.
    ''' </summary>
    Public Sub CreateOrUpdateDossier(ByVal dos As DMS.DossierWCDTO, ByVal wincarCustomer As WincarCustomer, ByVal defaultVatValues As VatValues)

        ' This lookup runs on its own connection before the transaction starts. A result of 0
        ' means no dossier carries this e-service id yet.
        Dim newDossierId As Integer = GetDossierIdByEserviceId(dos.EServiceId)

        Using connection As New OleDbConnection(ArchivesConnectionString)
            connection.Open()

            ' All inserts and updates below share this connection and transaction. Either the
            ' whole dossier (header, PRATICA2, TESPRE, inconveniences and estimate rows) is
            ' committed together, or none of it is.
            Using transaction = connection.BeginTransaction()

                If (newDossierId = 0) Then
                    ' The new number is the current maximum plus one, read inside the transaction.
                    ' For example, with dossiers 1 to 57 the new one gets 58. On an empty CARVEI
                    ' the MAX is NULL, GetDossierIdMax returns 0, and the first dossier gets 1.
                    newDossierId = GetDossierIdMax(connection, transaction) + 1
                    ' Rows must exist in CARVEI, PRATICA2 and TESPRE before the update methods
                    ' below run, because those methods only issue UPDATE statements keyed on the
                    ' dossier number.
                    ExecuteCarveiInsertCommand(connection, transaction, newDossierId, dos.EServiceId)
                    ExecutePratica2InsertCommand(connection, transaction, newDossierId)
                    ExecuteTesPreInsertCommand(connection, transaction, newDossierId, defaultVatValues)
                Else
                    ' se il dossier è in fase di creazione (lato DMS) si va in RollBack per aspettare la chiamata dell'update dossier
                    If (Not GetDossierSynchroFlag(newDossierId)) Then
                        ' Nothing has been written in this transaction yet. Disposing it
                        ' uncommitted rolls it back, and the method returns with the dossier
                        ' untouched until a later call finds the flag set.
                        transaction.Dispose()
                        connection.Close()
                        Return
                    End If
                End If

                ' Besides copying the DMS data, this update sets F___ESTR to True again. After a
                ' successful call, GetDossierSynchroFlag therefore reports True for this dossier.
                ExecuteUpdateCarveiCommand(connection, transaction, newDossierId, dos, wincarCustomer, defaultVatValues)

                ' The chassis and type go to PRATICA2. The type is resolved through GetDossierType
                ' against the tables database, not against the archives connection.
                ExecutePratica2UpdateCommand(connection, transaction, newDossierId, dos.Vehicle.Chassis, dos.DossierType)

                ExecuteUpdateTesPreCommand(connection, transaction, newDossierId, dos)

                ' Inconveniences must be written before the estimate rows. This step assigns each
                ' InconvenienceWCDTO its IdWincar, which ExecuteRigPreInsertCommand reads to fill
                ' F_INCOID.
                ExecuteInconveniencesInsertCommand(connection, transaction, newDossierId, dos.Estimate.Inconveniences)

                ' The make code is passed separately because the part-number rule in
                ' ExecuteRigPreInsertCommand depends on it.
                ExecuteRigPreInsertCommand(connection, transaction, newDossierId, dos.Estimate.Inconveniences, dos.Estimate.Detail, dos.Estimate.GarbageDisposalAmount, dos.Estimate.GarbageDisposalPerc, dos.Vehicle.MakeCode)

                ' Commit is reached only if every command succeeded. An exception from any step
                ' leaves the Using block without a commit, and disposing the transaction rolls it
                ' back.
                transaction.Commit()
            End Using

            connection.Close()
        End Using

    End Sub

    ''' <summary>
    ''' Returns the highest dossier number in CARVEI, or 0 when the table is empty or the value
    ''' cannot be parsed.
    ''' </summary>
    Private Function GetDossierIdMax(ByVal connection As OleDbConnection,
                                     ByVal transaction As OleDbTransaction) As Integer
        Dim result As Integer

        Using command As New OleDbCommand("SELECT MAX(F_NUMPRA) AS dossierIdMax FROM CARVEI", connection, transaction)
            ' Convert.ToString turns a DBNull MAX into an empty string. TryParse then fails and
            ' result stays 0 instead of throwing.
            Integer.TryParse(Convert.ToString(command.ExecuteScalar()), result)
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Creates the minimal CARVEI header for a new dossier: number, e-service id, currency "Euro",
    ''' "S" in F_STAPRE and F_STAGRA, ID_SERVIZ 1, and F___ESTR True. Every other column is filled
    ''' later by ExecuteUpdateCarveiCommand within the same transaction.
    ''' </summary>
    Private Function ExecuteCarveiInsertCommand(ByVal connection As OleDbConnection,
                                                ByVal transaction As OleDbTransaction,
                                                ByVal dossierId As Integer,
                                                ByVal eServiceId As Integer) As Integer
        Dim insertText As String

        insertText = "INSERT INTO CARVEI ( F_NUMPRA, F___ESID, F_VALUTA, F_STAPRE, F_STAGRA, ID_SERVIZ , F___ESTR) VALUES ( "
        insertText &= cp_ToStr("N", dossierId, 0)
        insertText &= " , " & cp_ToStr("N", eServiceId, 0)
        insertText &= " , " & cp_ToStr("T", "Euro", 0)
        insertText &= " , " & cp_ToStr("T", "S", 0)
        insertText &= " , " & cp_ToStr("T", "S", 0)
        insertText &= " , " & cp_ToStr("N", 1, 0)
        ' F___ESTR starts as True here. This is the flag GetDossierSynchroFlag reads on later
        ' calls.
        insertText &= " , " & cp_ToStr("L", True, 0)
        insertText &= " ) "

        Using command As New OleDbCommand(insertText, connection, transaction)
            command.ExecuteNonQuery()
        End Using

    End Function

    ''' <summary>
    ''' PRATICA2 gets only the dossier number at this point. The chassis and type are written
    ''' afterwards by ExecutePratica2UpdateCommand, and GetDossier's inner join needs this row to
    ''' exist.
    ''' </summary>
    Private Sub ExecutePratica2InsertCommand(ByVal connection As OleDbConnection,
                                             ByVal transaction As OleDbTransaction,
                                             ByVal dossierId As Integer)
        Dim insertText As String

        insertText = " INSERT INTO PRATICA2 (F_NUMPRA) VALUES ( "
        insertText &= cp_ToStr("N", dossierId, 0)
        insertText &= " ) "

        Using command As New OleDbCommand(insertText, connection, transaction)
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' TESPRE is keyed by ID_CODPRE equal to the dossier number, with F_NUMPRE 1, the same estimate
    ''' number every RIGPRE row is written with. The default VAT keys go into the F_CIV columns and
    ''' the matching values into the F_IVA columns, in the order labour, parts, material, various.
    ''' </summary>
    Private Sub ExecuteTesPreInsertCommand(ByVal connection As OleDbConnection,
                                           ByVal transaction As OleDbTransaction,
                                           ByVal dossierId As Integer,
                                           defaultVatValues As VatValues)
        Dim insertText As String

        insertText = " INSERT INTO TESPRE ( ID_CODPRE, F_VALUTA, F_NUMPRE, F_CIVMAN, F_CIVRIC, F_CIVMAT, F_CIVVAR, F_IVAMAN, F_IVARIC, F_IVAMAT, F_IVAVAR) VALUES ( " &
            cp_ToStr("N", dossierId, 0) &
            " , " & cp_ToStr("T", "Euro", 0) &
            " , " & cp_ToStr("N", 1, 0) &
            " , " & GetFieldNull(cp_ToStr("N", defaultVatValues.LabourVat.Key, 0), 0) &
            " , " & GetFieldNull(cp_ToStr("N", defaultVatValues.PartsVat.Key, 0), 0) &
            " , " & GetFieldNull(cp_ToStr("N", defaultVatValues.MaterialVat.Key, 0), 0) &
            " , " & GetFieldNull(cp_ToStr("N", defaultVatValues.VariousVat.Key, 0), 0) &
            " , " & GetFieldNull(cp_ToStr("V", defaultVatValues.LabourVat.Value, 0), 0) &
            " , " & GetFieldNull(cp_ToStr("V", defaultVatValues.PartsVat.Value, 0), 0) &
            " , " & GetFieldNull(cp_ToStr("V", defaultVatValues.MaterialVat.Value, 0), 0) &
            " , " & GetFieldNull(cp_ToStr("V", defaultVatValues.VariousVat.Value, 0), 0) &
            " ) "

        Using command As New OleDbCommand(insertText, connection, transaction)
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Replaces the dossier's inconveniences as a whole. All existing rows for the dossier are
    ''' deleted, then one row is inserted per DTO. The delete runs even when the array is Nothing or
    ''' empty, which leaves the dossier with no inconveniences.
    ''' </summary>
    Private Sub ExecuteInconveniencesInsertCommand(ByVal connection As OleDbConnection,
                                                   ByVal transaction As OleDbTransaction,
                                                   ByVal dossierId As Integer,
                                                   ByVal inconveniences() As DMS.InconvenienceWCDTO)
        Dim insertText As String
        insertText = "DELETE FROM INCONVENIENTI WHERE F_INC_NUMPRA = " & dossierId

        Using command As New OleDbCommand(insertText, connection, transaction)
            command.ExecuteNonQuery()
        End Using

        If inconveniences IsNot Nothing AndAlso inconveniences.Length > 0 Then

            Dim i As Integer = 0
            For Each inc In inconveniences
                ' IdWincar is assigned 1, 2, 3 and so on in array order and written back onto the
                ' DTO. For example, three inconveniences get local ids 1 to 3 whatever their DMS
                ' Id is, and the DMS Id itself goes to F_INC__IDDMS.
                i = i + 1

                insertText = " INSERT INTO INCONVENIENTI ( F_INC_NUMPRA "
                insertText &= ",F_INC_INCOID,F_INC_DESCRI,F_INC_CHARGE"
                insertText &= ",F_INC___TIPO,F_INC__IDDMS"
                insertText &= " ) VALUES ( "

                ' dossierId is an Integer and is concatenated as plain digits without going
                ' through cp_ToStr.
                insertText &= dossierId
                inc.IdWincar = i

                insertText &= " , " & cp_ToStr("N", inc.IdWincar, 0)
                insertText &= " , " & cp_ToStr("T", inc.Description, 250)
                insertText &= " , " & cp_ToStr("T", inc.Chargeable, 1)
                insertText &= " , " & cp_ToStr("T", inc.InconvenienceType, 1)
                insertText &= " , " & cp_ToStr("N", inc.Id, 1)
                insertText &= " ) "

                Using command As New OleDbCommand(insertText, connection, transaction)
                    command.ExecuteNonQuery()
                End Using

            Next

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the rows of estimate 1 for the dossier. Rows with F_STARIG "C" are kept, and every
    ''' other row is deleted. The incoming details are then inserted with F_ORDINE 1 to n, followed
    ''' by an optional garbage-disposal row.
    ''' </summary>
    Private Sub ExecuteRigPreInsertCommand(ByVal connection As OleDbConnection,
                                           ByVal transaction As OleDbTransaction,
                                           ByVal dossierId As Integer,
                                           ByVal inconveniences() As DMS.InconvenienceWCDTO,
                                           ByVal estimateDetails() As DMS.DamageEstimateDetailWCDTO,
                                           ByVal GarbageDisposalAmount As Decimal,
                                           ByVal GarbageDisposalPerc As Double,
                                           ByVal MakeCode As Integer)
        Dim insertText As String
        ' Only rows whose F_STARIG differs from "C" are removed. Detail rows with a Deleted
        ' RecordStatus are written with "C" below.
        insertText = "DELETE FROM RIGPRE WHERE ID_CODPRE = " & dossierId & " AND F_STARIG <> " & cp_ToStr("T", "C", 0)

        Using command As New OleDbCommand(insertText, connection, transaction)
            command.ExecuteNonQuery()
        End Using

        ' With Nothing or an empty details array nothing is inserted, not even the
        ' garbage-disposal row, because that row is built inside this block.
        If estimateDetails IsNot Nothing AndAlso estimateDetails.Length > 0 Then

            Dim i As Integer = 0
            For Each det In estimateDetails
                i = i + 1
                ' idLamentato maps the detail's DMS inconvenience id to the IdWincar set by
                ' ExecuteInconveniencesInsertCommand. It stays 0 when there are no inconveniences
                ' or none has a matching Id. When several match, FirstOrDefault takes the first.
                Dim idLamentato As Long = 0
                If inconveniences IsNot Nothing AndAlso inconveniences.Length > 0 Then
                    Dim prevedLavorazione As DMS.InconvenienceWCDTO = inconveniences.FirstOrDefault(Function(x) x.Id = det.IdLamentato)
                    If prevedLavorazione IsNot Nothing Then
                        idLamentato = prevedLavorazione.IdWincar
                    End If
                End If

                insertText = "INSERT INTO RIGPRE ( ID_CODPRE "
                insertText &= ",F_NUMPRE,F_ORDINE,F_CODAGR,F_NUMAUT"
                insertText &= ",F_CODGUI,F_DANNLA,F_DANNSR,F_DANNVE"
                insertText &= ",F_DESART,F_CODDIZ,F_SCONTO,F_INCOID"
                insertText &= ",F___NOTA,F_CITFON,F_PREZZO,F_QUANTI"
                insertText &= ",F_DESSIN,F_TEMPLA,F_TEMPME,F_TEMPSR"
                insertText &= ",F_TEMPVE,F___TIPO,F_TIPRIC,F_VALUTA"
                insertText &= ",F_STARIG,F_TIPRIG"
                insertText &= " ) VALUES ( "

                insertText &= dossierId

                'Codice preventivo -> numero preventivo
                insertText &= " , " & cp_ToStr("N", 1, 0)

                ' i becomes the row's F_ORDINE, counting from 1 in the order of estimateDetails.
                ' The garbage-disposal row later continues the same counter.
                insertText &= " , " & cp_ToStr("N", i, 0)
                insertText &= " , " & cp_ToStr("N", det.AggregateCode, 0)
                insertText &= " , " & cp_ToStr("T", det.AuthorizationNumber, 20)
                insertText &= " , " & cp_ToStr("T", det.DamageEstimateDetailGuid.ToString(), 36)

                insertText &= " , " & cp_ToStr("T", ConvertXML2Damage(det.DamageLA), 1)
                insertText &= " , " & cp_ToStr("T", ConvertXML2Damage(det.DamageSR), 1)
                insertText &= " , " & cp_ToStr("T", ConvertXML2Damage(det.DamageVE), 1)

                insertText &= " , " & cp_ToStr("T", det.Description, 50)
                insertText &= " , " & cp_ToStr("N", det.DictionaryCode, 0)

                insertText &= " , " & cp_ToStr("V", det.Discount1, 0)

                insertText &= " , " & cp_ToStr("N", idLamentato, 0)
                insertText &= " , " & cp_ToStr("T", det.Notes, 0)


                ' PartNumber must not be Nothing, because Trim is called on it first. The trimmed
                ' value is the one tested by the service and written to F_CITFON.
                Dim partNumber As String = det.PartNumber.Trim()
                Dim isOperation As Boolean = False
                ' Both branches ask the service the same question and differ only in the length
                ' that triggers the prefix. For make codes 1002, 1042, 1063 and 1133, an operation
                ' code of 7 or more characters becomes "#WY#" plus the code. For any other make,
                ' only a code of exactly 2 characters is prefixed. For example, operation code
                ' "AB" stays "AB" under make 1002 but becomes "#WY#AB" under another make.
                Select Case MakeCode
                    Case 1002, 1042, 1063, 1133
                        isOperation = _badaFcaService.IsOperationCode(partNumber)
                        ' Risolve predisposizione FIAT su Wincar
                        If partNumber.Length >= 7 AndAlso isOperation Then
                            partNumber = "#WY#" & partNumber
                        End If
                    Case Else
                        isOperation = _badaFcaService.IsOperationCode(partNumber)
                        ' Risolve predisposizione FIAT su Wincar
                        If partNumber.Length = 2 AndAlso isOperation Then
                            partNumber = "#WY#" & partNumber
                        End If
                End Select
                insertText &= " , " & cp_ToStr("T", partNumber, 20)

                insertText &= " , " & cp_ToStr("V", det.Price, 0)

                insertText &= " , " & cp_ToStr("V", det.Quantity, 0)

                insertText &= " , " & cp_ToStr("T", ConvertXML2Lato(det.Side), 1)

                insertText &= " , " & cp_ToStr("V", det.TimeLA, 0)
                insertText &= " , " & cp_ToStr("V", det.TimeME, 0)
                insertText &= " , " & cp_ToStr("V", det.TimeSR, 0)
                insertText &= " , " & cp_ToStr("V", det.TimeVE, 0)

                ' Only a Chargeable value equal to "G" writes "GA". Any other value, including
                ' Nothing, writes "RC".
                If det.Chargeable = "G" Then
                    insertText &= " , " & cp_ToStr("T", "GA", 0)
                Else
                    insertText &= " , " & cp_ToStr("T", "RC", 0)
                End If
                insertText &= " , " & cp_ToStr("T", ConvertXML2RecordType(det.RecordType), 0)

                insertText &= " , " & cp_ToStr("T", "Euro", 0)

                ' RecordStatus New, Modified and Deleted map to "A", "M" and "C". Any other status
                ' writes an empty value.
                Select Case det.RecordStatus
                    Case DMS.RecordStatus.[New]
                        insertText &= " , " & cp_ToStr("T", "A", 0)
                    Case DMS.RecordStatus.Modified
                        insertText &= " , " & cp_ToStr("T", "M", 0)
                    Case DMS.RecordStatus.Deleted
                        insertText &= " , " & cp_ToStr("T", "C", 0)
                    Case Else
                        insertText &= " , " & cp_ToStr("T", "", 0)
                End Select

                ' F_TIPRIG is "WY" whenever the service recognises the code, even when the length
                ' rule above did not add the "#WY#" prefix.
                If isOperation Then
                    insertText &= " , " & cp_ToStr("T", "WY", 0)
                Else
                    insertText &= " , " & cp_ToStr("T", "", 0)
                End If
                insertText &= " ) "

                Using command As New OleDbCommand(insertText, connection, transaction)
                    command.ExecuteNonQuery()
                End Using
            Next

            ' For example, 4 details with GarbageDisposalAmount 12.5 and percentage 2 give a fifth
            ' row. It has F_ORDINE 5, a fresh GUID in F_CODGUI, price 12.5, quantity 1 and type
            ' "VC". A zero or negative amount adds no row.
            If (GarbageDisposalAmount > 0) Then
                i = i + 1

                insertText = " INSERT INTO RIGPRE ( ID_CODPRE "
                insertText &= ",F_NUMPRE,F_ORDINE,F_CODGUI,F_DESART"
                insertText &= ",F_PREZZO,F_QUANTI,F___TIPO,F_TIPRIC"
                insertText &= ",F_VALUTA,F_STARIG"
                insertText &= " ) VALUES ( "

                insertText &= dossierId

                'Codice preventivo -> numero preventivo
                insertText &= " , " & cp_ToStr("N", 1, 0)

                insertText &= " , " & cp_ToStr("N", i, 0)
                insertText &= " , " & cp_ToStr("T", Guid.NewGuid().ToString(), 36)
                ' GarbageDisposalPerc is turned into text using the current culture. For example,
                ' 2 becomes "Smalt.Rifiuti (2%) su Imponibile Totale", while a fractional value
                ' may show a comma, depending on the thread culture.
                insertText &= " , " & cp_ToStr("T", "Smalt.Rifiuti (" & GarbageDisposalPerc & "%) su Imponibile Totale", 50)
                insertText &= " , " & cp_ToStr("V", GarbageDisposalAmount, 0)
                insertText &= " , " & cp_ToStr("V", 1, 0)
                insertText &= " , " & cp_ToStr("T", "VC", 0)
                insertText &= " , " & cp_ToStr("T", "S", 0)
                insertText &= " , " & cp_ToStr("T", "Euro", 0)
                insertText &= " , " & cp_ToStr("T", "", 0)
                insertText &= " ) "

                Using command As New OleDbCommand(insertText, connection, transaction)
                    command.ExecuteNonQuery()
                End Using
            End If

        End If

    End Sub

    ''' <summary>
    ''' Writes in a single UPDATE every CARVEI field that comes from the DMS dossier, its vehicle
    ''' and the customer. It also stamps F___ESUP with the current local time and sets F___ESTR
    ''' True, the flag GetDossierSynchroFlag reads.
    ''' </summary>
    Private Sub ExecuteUpdateCarveiCommand(ByVal connection As OleDbConnection,
                                           ByVal transaction As OleDbTransaction,
                                           ByVal dossierId As Integer,
                                           ByVal dos As DMS.DossierWCDTO,
                                           ByVal wincarCustomer As WincarCustomer,
                                           defaultVatValues As VatValues)

        Dim updateText As String
        updateText = " UPDATE CARVEI SET "
        updateText &= " F___ESUP=" & cp_ToStr("D", Now, 0)
        updateText &= " , F___ESTR=" & cp_ToStr("L", True, 0)

        updateText &= " , F___ESNC=" & cp_ToStr("N", dos.NumeroCommessaSRV, 0)
        updateText &= " , F___ESWC=" & cp_ToStr("N", dos.Id, 0)

        updateText &= " , F_CODCLI = " & cp_ToStr("N", wincarCustomer.Id, 0)
        ' Blank or whitespace-only name parts count as missing, and kept parts are trimmed. The
        ' name is built as last name, a space, then first name. For example, first "A" and last "
        ' B " give "B A", and a blank last name with first "A" gives " A". When both are blank,
        ' the company name is used.
        Dim firstName As String = String.Empty
        If (Not String.IsNullOrEmpty(wincarCustomer.FirstName)) AndAlso (Not String.Equals(wincarCustomer.FirstName.Trim(), "")) Then
            firstName = wincarCustomer.FirstName.Trim()
        End If
        Dim lastName As String = String.Empty
        If (Not String.IsNullOrEmpty(wincarCustomer.LastName)) AndAlso (Not String.Equals(wincarCustomer.LastName.Trim(), "")) Then
            lastName = wincarCustomer.LastName.Trim()
        End If
        Dim fullName As String
        If (Not String.IsNullOrEmpty(firstName)) Then
            fullName = String.Format("{0} {1}", lastName, firstName)
        Else
            fullName = lastName
        End If
        If (String.IsNullOrWhiteSpace(fullName)) Then
            fullName = wincarCustomer.CompanyName
        End If

        updateText &= " , F_RAGSOC = " & cp_ToStr("T", fullName, 30)
        updateText &= " , F_VIACLI = " & cp_ToStr("T", wincarCustomer.Address, 30)
        updateText &= " , F_CITTAC = " & cp_ToStr("T", wincarCustomer.City, 30)
        updateText &= " , F_CAPCLI = " & cp_ToStr("T", wincarCustomer.Zip, 5)
        updateText &= " , F_PROCLI = " & cp_ToStr("T", wincarCustomer.Province, 2)
        updateText &= " , F_PARIVA = " & cp_ToStr("T", wincarCustomer.VatCode, 16)
        updateText &= " , F_TELEFO = " & cp_ToStr("T", wincarCustomer.PhoneNumber, 30)
        updateText &= " , F_CELLUL = " & cp_ToStr("T", wincarCustomer.MobileNumber, 50)
        updateText &= " , F_CODFIS = " & cp_ToStr("T", wincarCustomer.FiscalCode, 16)

        updateText &= " , F_DEASCL = " & cp_ToStr("T", dos.DescrizioneCompagnia, 25)
        updateText &= " , F_AGECLI = " & cp_ToStr("T", dos.DescrizioneAgenzia, 20)
        updateText &= " , F_NUMPOL = " & cp_ToStr("T", dos.NumeroPolizzaAssicurato, 20)
        updateText &= " , F_DEASCO = " & cp_ToStr("T", dos.DescrizioneCompagniaControparte, 25)

        ' Without a driver, both driver columns are cleared to NULL rather than left as they were.
        If Not dos.Conducente Is Nothing Then
            updateText &= " , F_NOMUTE = " & cp_ToStr("T", dos.Conducente.LastName, 50)
            updateText &= " , F_EMAUTI = " & cp_ToStr("T", dos.Conducente.eMail, 50)
        Else
            updateText &= " , F_NOMUTE = NULL"
            updateText &= " , F_EMAUTI = NULL"

        End If

        updateText &= " , F_ACCETT = " & cp_ToStr("D", dos.DataAccettazione, 0)

        updateText &= " , F_GES_VETCAR = " & cp_ToStr("D", dos.DataEntrataVeicolo, 0)

        updateText &= " , F_DATACA = " & cp_ToStr("D", dos.DataIncarico, 10)

        updateText &= " , F_GES_INILAV = " & cp_ToStr("D", dos.DataInizioLavori, 0)

        ' When no planned delivery date is given, the redelivery date is used instead. In that
        ' case F_DTPRCO and F_DARICO receive the same date.
        If Not dos.DataPrevCons Is Nothing Then
            updateText &= " , F_DTPRCO = " & cp_ToStr("D", dos.DataPrevCons, 10)
        Else
            updateText &= " , F_DTPRCO = " & cp_ToStr("D", dos.DataRiconsegna, 10)
        End If
        updateText &= " , F_GES_INVPRE = " & cp_ToStr("D", dos.DataRichAut, 0)

        updateText &= " , F_DARICO = " & cp_ToStr("D", dos.DataRiconsegna, 0)

        updateText &= " , F_DATASI = " & cp_ToStr("D", dos.DataSinistro, 0)

        updateText &= " , F_GES_ENDLAV = " & cp_ToStr("D", dos.DataTermineLav, 0)

        updateText &= " , F_DATAUT = " & cp_ToStr("D", dos.DataAut, 0)
        updateText &= " , F_DATNEG = " & cp_ToStr("D", dos.DataAutNegata, 0)

        updateText &= " , F_FUEL = " & cp_ToStr("N", dos.Vehicle.FuelLevelPerc, 0)

        updateText &= " , F_KIMVEI = " & cp_ToStr("T", dos.Vehicle.Km, 10)

        updateText &= " , F_DASKVE = " & cp_ToStr("D", dos.Vehicle.LastRevisionDate, 0)

        updateText &= " , F_CODMAR = " & cp_ToStr("N", dos.Vehicle.MakeCode, 0)

        updateText &= " , F_DESMAR = " & cp_ToStr("T", dos.Vehicle.MakeDes, 30)

        updateText &= " , F_CODMOD = " & cp_ToStr("N", dos.Vehicle.ModelCode, 0)

        updateText &= " , F_DESMOD = " & cp_ToStr("T", dos.Vehicle.ModelDes, 70)

        updateText &= " , F_PROPRO = " & cp_ToStr("T", dos.Vehicle.MVS, 30)

        updateText &= " , F_DESCOL = " & cp_ToStr("T", dos.Vehicle.PaintColor, 20)

        updateText &= " , F_TIPOVE = " & cp_ToStr("T", ConvertPaintType2XML(dos.Vehicle.PaintType), 0)

        updateText &= " , F_TARGAV = " & cp_ToStr("T", dos.Vehicle.Plate, 10)

        updateText &= " , F_DATIMM = " & cp_ToStr("D", dos.Vehicle.RegistrationDate, 0)

        updateText &= " , F_CODVEI = " & cp_ToStr("N", dos.Vehicle.TypeCode, 0)

        updateText &= " , F_GOMME = " & cp_ToStr("T", dos.Pneumatici, 3)

        updateText &= " , F_CODVER = " & cp_ToStr("N", dos.Vehicle.VersionCode, 0)

        updateText &= " , F_DESVER = " & cp_ToStr("T", dos.Vehicle.VersionDes, 70)

        updateText &= " , F_TELAIO = " & cp_ToStr("T", dos.Vehicle.VinNumber, 25)

        updateText &= " , F_IMPACC = " & cp_ToStr("V", dos.ImportoConcordato, 0)

        updateText &= " , F_RICHIE = " & cp_ToStr("V", dos.ImportoRichiesto, 0)

        updateText &= " , F_NUMSIN = " & cp_ToStr("T", dos.NumeroSinistro, 20)

        updateText &= " , F_VALASS = " & cp_ToStr("V", dos.ValoreAssicurato, 0)

        updateText &= " , F_PREANT = " & cp_ToStr("V", dos.ValoreCommerciale, 0)

        updateText &= " , F_VALNUO = " & cp_ToStr("V", dos.ValoreNuovo, 0)

        updateText &= " , F_PREREL = " & cp_ToStr("V", dos.ValoreRelitto, 0)

        updateText &= " , F_AUTRIP = " & cp_ToStr("T", dos.Estimate.AuthorizationNumber, 20)

        ' The current status is read through GetDossier. A dossier that is Chiusa keeps its
        ' F_CHIUS2 unchanged. Otherwise the DMS status is mapped: Prenotato goes to Aperta, and
        ' any unlisted status goes to Accettazione. When GetDossier returns Nothing, Accettazione
        ' is written.
        Dim wdos As WincarDossier = GetDossier(dossierId)

        If Not wdos Is Nothing Then
            Select Case wdos.WorkOrderStatus
                Case enums.WinCarStatoPratica.Chiusa
                ' NO UPDATE
                Case Else
                    Select Case dos.WorkOrderStatus
                        Case DMS.WorkOrderStatus.Preventivo
                            updateText &= " , F_CHIUS2 = " & enums.WinCarStatoPratica.Preventivo
                        Case DMS.WorkOrderStatus.Accettato
                            updateText &= " , F_CHIUS2 = " & enums.WinCarStatoPratica.Accettazione
                        Case DMS.WorkOrderStatus.Consegnato
                            updateText &= " , F_CHIUS2 = " & enums.WinCarStatoPratica.Consegnata
                        Case DMS.WorkOrderStatus.DaCollaudare
                            updateText &= " , F_CHIUS2 = " & enums.WinCarStatoPratica.DaCollaudare
                        Case DMS.WorkOrderStatus.InConsegna
                            updateText &= " , F_CHIUS2 = " & enums.WinCarStatoPratica.InConsegna
                        Case DMS.WorkOrderStatus.Inlavorazione
                            updateText &= " , F_CHIUS2 = " & enums.WinCarStatoPratica.Lavorazione
                        Case DMS.WorkOrderStatus.Prenotato
                            updateText &= " , F_CHIUS2 = " & enums.WinCarStatoPratica.Aperta
                        Case Else
                            updateText &= " , F_CHIUS2 = " & enums.WinCarStatoPratica.Accettazione
                    End Select

            End Select
        Else
            updateText &= " , F_CHIUS2 = " & enums.WinCarStatoPratica.Accettazione

        End If

        ' IdTipoPratica 2 gives "C" and any other value gives "M". GetDossierType applies the same
        ' rule, mapping 2 to "C", when it resolves the PRATICA2 type.
        Select Case dos.IdTipoPratica
            Case 2
                updateText &= " , F_TPREVE = " & cp_ToStr("T", "C", 0)
            Case Else
                updateText &= " , F_TPREVE = " & cp_ToStr("T", "M", 0)
        End Select

        ' A blank or missing authority name is written as "Nessuna", so F_CANALI is always set.
        Dim authorityName As String = Me._wincarAuthorityRepository.GetAuthorityName(dos.IdAuthority)
        If Not String.IsNullOrWhiteSpace(authorityName) Then
            updateText &= " , F_CANALI = " & cp_ToStr("T", authorityName, 0)
        Else
            updateText &= " , F_CANALI = " & cp_ToStr("T", "Nessuna", 0)
        End If

        ' The dossier number goes through cp_ToStr with "N", the same way it was written by the
        ' insert.
        updateText &= " WHERE F_NUMPRA = " & cp_ToStr("N", dossierId, 0)

        Using command As New OleDbCommand(updateText, connection, transaction)
            command.ExecuteNonQuery()
        End Using

    End Sub

    ''' <summary>
    ''' Completes the PRATICA2 row created for the dossier. It writes the vehicle chassis and the
    ''' TIPIPRATICA code that GetDossierType finds for the DMS dossier type.
    ''' </summary>
    Private Sub ExecutePratica2UpdateCommand(ByVal connection As OleDbConnection,
                                            ByVal transaction As OleDbTransaction,
                                            ByVal dossierId As Integer,
                                            ByVal vehicleChassis As String,
                                            dossierType As Integer)

        Dim updateText As String
        updateText = "update pratica2 set F_CHASSI = " & cp_ToStr("T", vehicleChassis, 20)
        updateText &= ", F_TIPPRA = " & cp_ToStr("N", GetDossierType(dossierType), 0)
        updateText &= " WHERE F_NUMPRA = " & cp_ToStr("N", dossierId, 0)

        Using command As New OleDbCommand(updateText, connection, transaction)
            command.ExecuteNonQuery()
        End Using

    End Sub

    ''' <summary>
    ''' Resolves a TIPIPRATICA code on a separate connection to the tables database. Type 2 looks up
    ''' code type "C" and anything else looks up "M". The first matching F_TPR_CODICE is returned.
    ''' </summary>
    Private Function GetDossierType(dossierType As Integer) As Integer
        Using connection As New OleDbConnection(TablesConnectionString)
            connection.Open()
            Dim dType = IIf(dossierType = 2, "C", "M")
            Using command As New OleDbCommand("SELECT TOP 1 F_TPR_CODICE FROM TIPIPRATICA WHERE F_TPR_CODTIP = @param", connection)
                command.Parameters.AddWithValue("param", dType)
                Try
                    Return CType(command.ExecuteScalar(), Integer)
                Catch ex As Exception
                    ' Any exception from the query or the conversion, for example a DBNull code,
                    ' falls back to 2.
                    Return 2
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Copies the estimate's costs, percentages, material settings and notes onto the TESPRE row of
    ''' the dossier. It also sets the anchoring fields from TempoDime and AncoraggioDime.
    ''' </summary>
    Private Sub ExecuteUpdateTesPreCommand(ByVal connection As OleDbConnection,
                                           ByVal transaction As OleDbTransaction,
                                           ByVal dossierId As Integer,
                                           ByVal dos As DMS.DossierWCDTO)

        Dim updateText As String
        updateText = " UPDATE TESPRE SET "
        updateText &= " F_COSTOR=" & cp_ToStr("V", dos.Estimate.BodyShopLabourHourCost, 0)


        updateText &= " , F_COMPLE=" & cp_ToStr("V", dos.Estimate.Completion, 0)

        updateText &= " , F_FINITU=" & cp_ToStr("V", dos.Estimate.FinishingPerc, 0)

        updateText &= " , F_PERRIF=" & cp_ToStr("V", dos.Estimate.GarbageDisposalPerc, 0)

        updateText &= " , F_TOTMAT=" & cp_ToStr("V", dos.Estimate.MaterialAmount, 0)

        updateText &= " , F_MATAUT=" & cp_ToStr("L", dos.Estimate.MaterialAutomaticCalculate, 0)

        updateText &= " , F_MATCON=" & cp_ToStr("V", dos.Estimate.MaterialHourAmountRif, 0)

        updateText &= " , F_IIVAMAT=" & cp_ToStr("V", dos.Estimate.MaterialVatAmount, 0)

        updateText &= " , F_COSTO2=" & cp_ToStr("V", dos.Estimate.MechanicalHourCost, 0)

        updateText &= " , F_NOTE=" & cp_ToStr("T", dos.Estimate.Notes, 0)

        updateText &= " , F_SUPPLE=" & cp_ToStr("V", dos.Estimate.SupplementPerc, 0)

        ' F_TEMANC is True exactly when TempoDime is positive.
        updateText &= " , F_TEMANC = " & cp_ToStr("L", (dos.Estimate.TempoDime > 0), 0)
        ' Forzature ancoraggio
        If (dos.Estimate.TempoDime > 0) And (dos.Estimate.AncoraggioDime = 0) Then dos.Estimate.AncoraggioDime = 209572

        ' When TempoDime is positive and AncoraggioDime is 0, the line above forces 209572 and
        ' writes it back onto the DTO, so that case ends up as "S". Any value outside the four
        ' listed ones, including 0 with no positive TempoDime, writes "N".
        Select Case dos.Estimate.AncoraggioDime
            Case 209572 'Strong
                updateText &= " , F_TIPOAN = " & cp_ToStr("T", "S", 0)
            Case 209569 'Articulated
                updateText &= " , F_TIPOAN = " & cp_ToStr("T", "A", 0)
            Case 209570 'Universal
                updateText &= " , F_TIPOAN = " & cp_ToStr("T", "P", 0)
            Case 209571 'Instrumental
                updateText &= " , F_TIPOAN = " & cp_ToStr("T", "T", 0)
            Case Else
                updateText &= " , F_TIPOAN = " & cp_ToStr("T", "N", 0)
        End Select

        updateText &= " , F_TEMDIM=" & cp_ToStr("V", dos.Estimate.TempoDime, 0)

        updateText &= " , F_NOLODI=" & cp_ToStr("V", dos.Estimate.CostoDime, 0)

        ' F_DOMTAR is written as the literal -1 on every update, independent of the DTO.
        updateText &= " , F_DOMTAR= -1 "

        updateText &= " WHERE ID_CODPRE = " & cp_ToStr("N", dossierId, 0)

        Using command As New OleDbCommand(updateText, connection, transaction)
            command.ExecuteNonQuery()
        End Using

    End Sub

    ''' <summary>
    ''' Compares the dossier's TESPRE F_IVAMAN, which holds the labour VAT value from creation, with
    ''' vatPerc using exact Double equality. It looks only at the first row read. With no row, the
    ''' function ends without a Return and yields False, the Boolean default.
    ''' </summary>
    Private Function WincarVatPercEqualsDossierVatPers(dossierId As Integer, vatPerc As Double) As Boolean

        Using connection As New OleDbConnection(ArchivesConnectionString)
            connection.Open()

            Dim commandText As New StringBuilder()
            commandText.AppendLine("SELECT F_IVAMAN FROM TESPRE WHERE ID_CODPRE = @dossierId")
            Using command As New OleDbCommand(commandText.ToString(), connection)
                ' A single positional parameter fills the placeholder, as in GetDossier.
                command.Parameters.AddWithValue("dossierId", dossierId)

                Using reader As OleDbDataReader = command.ExecuteReader()
                    Do While reader.Read()
                        Dim vat As Double = reader.GetValue(Of Double)("F_IVAMAN", 0)
                        Return vat = vatPerc
                    Loop
                End Using
            End Using
            connection.Close()
        End Using

    End Function

#End Region

End Class
