' Reads and writes customer rows of the Client table in an OLE DB archive, matching them on an
' external e-service id stored in F___ESID. GetCustomerByEserviceId maps one matching row onto a
' WincarCustomer, and GetCustomerIdByEserviceId returns only its F_CODCLI key.
' CreateOrUpdateCustomer first asks FindCustomer for an existing key, trying the e-service id,
' then the VAT code, then the fiscal code. Inside one transaction it inserts a bare row under the
' next free key when nothing matched, then fills every column with a single positional UPDATE
' built by the Add*Parameter helpers. Each method opens its own connection from the inherited
' ArchivesConnectionString, so the lookups run outside the write transaction.
Imports System.Data.OleDb
Imports wcDMSWebcar.Integration

Public Class WincarCustomerRepository
    Inherits WincarRepository

    ''' <summary>
    ''' Hands the data source to WincarRepository with Nothing as the second argument;
    ''' ArchivesConnectionString, used by every query here, comes from the base class.
    ''' </summary>
    Public Sub New(ByVal jet_OLEDB_DataSource As String)
        MyBase.New(jet_OLEDB_DataSource, Nothing)
    End Sub

    ''' <summary>
    ''' Returns Nothing when no row matches, and maps only the first row read when several share the
    ''' id. Ids of zero or below throw before any connection is opened.
    ''' </summary>
    Public Function GetCustomerByEserviceId(eServiceId As Long) As WincarCustomer
        If eServiceId <= 0 Then
            Throw New ArgumentOutOfRangeException($"{NameOf(eServiceId)} cannot be <=0.")
        End If

        Dim result As WincarCustomer = Nothing
        Using db As New OleDbConnection(ArchivesConnectionString)
            db.Open()
            Using cmd As New OleDbCommand("SELECT * FROM Client WHERE F___ESID > 0 AND F___ESID = @eServiceId", db)
                ' OleDb binds parameters by position, so this single value fills the single
                ' placeholder whatever its name.
                cmd.Parameters.AddWithValue("@eServiceId", eServiceId)
                Using reader As OleDbDataReader = cmd.ExecuteReader()
                    ' The customer is created only when rows exist, so an empty result yields
                    ' Nothing rather than a blank object.
                    If reader.HasRows Then result = New WincarCustomer()
                    While reader.Read()
                        With result
                            ' Each column name comes from GetDatabaseFieldName given the property
                            ' name, so a property and its column must stay mapped there; the
                            ' second argument is the type's default (0, Nothing or False).
                            .Id = reader.GetValue(Of Integer)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("Id"), 0)
                            .Address = reader.GetValue(Of String)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("Address"), Nothing)
                            .BirthDate = reader.GetValue(Of Date?)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("BirthDate"), Nothing)
                            .BirthPlace = reader.GetValue(Of String)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("BirthPlace"), Nothing)
                            .City = reader.GetValue(Of String)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("City"), Nothing)
                            .eMail = reader.GetValue(Of String)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("eMail"), Nothing)
                            .EServiceId = reader.GetValue(Of Integer)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("EServiceId"), 0)
                            .FaxNumber = reader.GetValue(Of String)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("FaxNumber"), Nothing)
                            .FiscalCode = reader.GetValue(Of String)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("FiscalCode"), Nothing)
                            .IsIndividual = reader.GetValue(Of Boolean)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("IsIndividual"), False)
                            .FirstName = reader.GetValue(Of String)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("FirstName"), Nothing)
                            .LastName = reader.GetValue(Of String)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("LastName"), Nothing)
                            .CompanyName = reader.GetValue(Of String)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("CompanyName"), Nothing)
                            .MobileNumber = reader.GetValue(Of String)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("MobileNumber"), Nothing)
                            .PhoneNumber = reader.GetValue(Of String)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("PhoneNumber"), Nothing)
                            .PrivacyChannelFiveDate = reader.GetValue(Of Date?)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("PrivacyChannelFiveDate"), Nothing)
                            .PrivacyChannelFiveGranted = reader.GetValue(Of Boolean)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("PrivacyChannelFiveGranted"), False)
                            .PrivacyChannelFourDate = reader.GetValue(Of Date?)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("PrivacyChannelFourDate"), Nothing)
                            .PrivacyChannelFourGranted = reader.GetValue(Of Boolean)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("PrivacyChannelFourGranted"), False)
                            .PrivacyChannelOneDate = reader.GetValue(Of Date?)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("PrivacyChannelOneDate"), Nothing)
                            .PrivacyChannelOneGranted = reader.GetValue(Of Boolean)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("PrivacyChannelOneGranted"), False)
                            .PrivacyChannelSixDate = reader.GetValue(Of Date?)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("PrivacyChannelSixDate"), Nothing)
                            .PrivacyChannelSixGranted = reader.GetValue(Of Boolean)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("PrivacyChannelSixGranted"), False)
                            .PrivacyChannelThreeDate = reader.GetValue(Of Date?)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("PrivacyChannelThreeDate"), Nothing)
                            .PrivacyChannelThreeGranted = reader.GetValue(Of Boolean)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("PrivacyChannelThreeGranted"), False)
                            .PrivacyChannelTwoDate = reader.GetValue(Of Date?)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("PrivacyChannelTwoDate"), Nothing)
                            .PrivacyChannelTwoGranted = reader.GetValue(Of Boolean)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("PrivacyChannelTwoGranted"), False)
                            .Province = reader.GetValue(Of String)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("Province"), Nothing)
                            .VatCode = reader.GetValue(Of String)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("VatCode"), Nothing)
                            .Zip = reader.GetValue(Of String)(EntityBase(Of WincarCustomer).GetDatabaseFieldName("Zip"), Nothing)
                        End With
                        ' Leaves after the first row, which is what limits the result to one
                        ' customer.
                        Exit While
                    End While
                End Using
            End Using
        End Using

        Return result
    End Function

    ''' <summary>
    ''' Returns 0 when no row matches: ExecuteScalar yields Nothing, CStr turns that into an empty
    ''' string, and TryParse fails and sets result to 0. A key of 57 comes back as the text "57" and
    ''' parses to 57.
    ''' </summary>
    Public Function GetCustomerIdByEserviceId(eServiceId As Long) As Integer
        If eServiceId <= 0 Then
            Throw New ArgumentOutOfRangeException($"{NameOf(eServiceId)} cannot be <=0.")
        End If

        Dim result As Integer
        Using db As New OleDbConnection(ArchivesConnectionString)
            db.Open()
            Using cmd As New OleDbCommand("SELECT F_CODCLI FROM Client WHERE F___ESID > 0 AND F___ESID = @eServiceId", db)
                cmd.Parameters.AddWithValue("@eServiceId", eServiceId)
                Integer.TryParse(CStr(cmd.ExecuteScalar()), result)
            End Using
        End Using

        Return result
    End Function

    Public Sub CreateOrUpdateCustomer(cus As WincarCustomer)
        If cus Is Nothing Then
            Throw New ArgumentNullException($"{NameOf(cus)} cannot be null.")
        End If
        ' For a numeric EServiceId this comparison tests for zero; a negative id passes here but
        ' makes FindCustomer throw.
        If cus.EServiceId = Nothing Then
            Throw New ArgumentOutOfRangeException($"{NameOf(cus.EServiceId)} cannot be null.")
        End If

        ' Zero means no match on any of the three keys, which selects the insert branch below.
        Dim id As Integer = FindCustomer(cus.EServiceId, cus.VatCode, cus.FiscalCode)

        Using db As New OleDbConnection(ArchivesConnectionString)
            db.Open()
            Using tran As OleDbTransaction = db.BeginTransaction()
                Dim queryText As String
                If id = 0 Then ' INSERT
                    ' The new key is MAX(F_CODCLI) + 1: a largest key of 120 gives 121. On an
                    ' empty table MAX returns NULL, Convert.ToString gives an empty string,
                    ' TryParse leaves 0, and the first key becomes 1.
                    Using cmdGetLastId As New OleDbCommand("SELECT MAX(F_CODCLI) AS Ultimo FROM Client", db, tran)
                        Integer.TryParse(Convert.ToString(cmdGetLastId.ExecuteScalar()), id)
                        id += 1
                    End Using
                    ' Only the key and e-service id are inserted, both concatenated as numbers;
                    ' every other column is filled by the UPDATE below within the same
                    ' transaction.
                    queryText = " INSERT INTO CLIENT ( F_CODCLI, F___ESID ) VALUES ( "
                    queryText &= id
                    queryText &= " , " & cus.EServiceId
                    queryText &= " ) "
                    Using cmdInsFirst As New OleDbCommand(queryText, db, tran)
                        cmdInsFirst.ExecuteNonQuery()
                    End Using
                End If
                ' The command is created empty so each Add*Parameter call can append its parameter
                ' to it while returning a "?" for the text; the order of the concatenations must
                ' equal the order of the parameters, since OleDb binds them positionally.
                Using cmdUpdate As New OleDbCommand(String.Empty, db, tran)
                    queryText = " UPDATE CLIENT SET "
                    ' For individuals F_RAGSOC holds surname then first name, so "Smith" and
                    ' "Anna" give "Smith Anna", cut to 40 characters. For others only F_RAGSOC is
                    ' written, taken from LastName, and the name columns are left as they were.
                    If cus.IsIndividual Then
                        queryText &= " F___NOME = " & AddTextParameter(cmdUpdate, cus.FirstName, 40)
                        queryText &= " , F_COGNOM = " & AddTextParameter(cmdUpdate, cus.LastName, 40)
                        queryText &= " , F_RAGSOC = " & AddTextParameter(cmdUpdate, cus.LastName & " " & cus.FirstName, 40)
                    Else
                        queryText &= " F_RAGSOC = " & AddTextParameter(cmdUpdate, cus.LastName, 40)
                    End If
                    queryText &= " , F_VIACLI = " & AddTextParameter(cmdUpdate, cus.Address, 40)
                    queryText &= " , F_CITTAC = " & AddTextParameter(cmdUpdate, cus.City, 40)
                    queryText &= " , F_CAPCLI = " & AddTextParameter(cmdUpdate, cus.Zip, 5)
                    queryText &= " , F_PROCLI = " & AddTextParameter(cmdUpdate, cus.Province, 2)
                    queryText &= " , F_PARIVA = " & AddTextParameter(cmdUpdate, cus.VatCode, 16)
                    queryText &= " , F_TELEFO = " & AddTextParameter(cmdUpdate, cus.PhoneNumber, 50)
                    queryText &= " , F_NUMFAX = " & AddTextParameter(cmdUpdate, cus.FaxNumber, 50)
                    queryText &= " , F_CELLUL = " & AddTextParameter(cmdUpdate, cus.MobileNumber, 50)
                    queryText &= " , F__EMAIL = " & AddTextParameter(cmdUpdate, cus.eMail, 255)
                    queryText &= " , F_LUONAS = " & AddTextParameter(cmdUpdate, cus.BirthPlace, 50)
                    queryText &= " , F_DATNAS = " & AddDateParameter(cmdUpdate, cus.BirthDate)
                    queryText &= " , F_CODFIS = " & AddTextParameter(cmdUpdate, cus.FiscalCode, 16)
                    queryText &= " , F_PRIVATO = " & AddBooleanParameter(cmdUpdate, cus.IsIndividual)

                    queryText &= " , F____MKT = " & AddBooleanParameter(cmdUpdate, cus.PrivacyChannelOneGranted)
                    queryText &= " , F____PRF = " & AddBooleanParameter(cmdUpdate, cus.PrivacyChannelTwoGranted)
                    queryText &= " , F_FCAMKT = " & AddBooleanParameter(cmdUpdate, cus.PrivacyChannelThreeGranted)
                    queryText &= " , F_FCAPRF = " & AddBooleanParameter(cmdUpdate, cus.PrivacyChannelFourGranted)
                    queryText &= " , F___3MKT = " & AddBooleanParameter(cmdUpdate, cus.PrivacyChannelFiveGranted)
                    queryText &= " , F___3PRF = " & AddBooleanParameter(cmdUpdate, cus.PrivacyChannelSixGranted)

                    queryText &= " , F_DATMKT = " & AddDateParameter(cmdUpdate, cus.PrivacyChannelOneDate)
                    queryText &= " , F_DATPRF = " & AddDateParameter(cmdUpdate, cus.PrivacyChannelTwoDate)
                    queryText &= " , F_DATFCAMKT = " & AddDateParameter(cmdUpdate, cus.PrivacyChannelThreeDate)
                    queryText &= " , F_DATFCAPRF = " & AddDateParameter(cmdUpdate, cus.PrivacyChannelFourDate)
                    queryText &= " , F_DAT3MKT = " & AddDateParameter(cmdUpdate, cus.PrivacyChannelFiveDate)
                    queryText &= " , F_DAT3PRF = " & AddDateParameter(cmdUpdate, cus.PrivacyChannelSixDate)

                    ' The e-service id is rewritten here, so a row found through its VAT or fiscal
                    ' code takes on the incoming id.
                    queryText &= " , F___ESID = " & cus.EServiceId

                    ' F_PRIVACY becomes -1 when any of the six channels is granted and -2 when
                    ' none is; these are literals and add no parameter.
                    If cus.PrivacyChannelOneGranted OrElse cus.PrivacyChannelTwoGranted OrElse
                        cus.PrivacyChannelThreeGranted OrElse cus.PrivacyChannelFourGranted OrElse
                        cus.PrivacyChannelFiveGranted OrElse cus.PrivacyChannelSixGranted Then
                        queryText &= " , F_PRIVACY = -1 "
                    Else
                        queryText &= " , F_PRIVACY = -2 "
                    End If
                    ' Stamps the row with the local current time.
                    queryText &= " , F___ESUP = " & AddDateParameter(cmdUpdate, Now)
                    ' The key goes into the text through cp_ToStr rather than as a parameter, so
                    ' it adds no placeholder and does not shift the binding order.
                    queryText &= " WHERE F_CODCLI = " & cp_ToStr("N", id, 0)
                    cmdUpdate.CommandText = queryText
                    cmdUpdate.ExecuteNonQuery()
                End Using

                ' cus.Id is set only after the commit; if any command throws, disposing the
                ' uncommitted transaction rolls back both insert and update and leaves cus.Id
                ' unchanged.
                tran.Commit()
                cus.Id = id
            End Using
        End Using
    End Sub

    Private Shared Function AddTextParameter(cmd As OleDbCommand, value As String, maxLength As Integer) As String
        Dim p As OleDbParameter = cmd.Parameters.Add("@p" & cmd.Parameters.Count, OleDbType.VarWChar)
        If value Is Nothing Then
            p.Value = DBNull.Value
        ElseIf value.Length > maxLength Then
            p.Value = value.Substring(0, maxLength)
        Else
            p.Value = value
        End If
        Return "?"
    End Function

    ''' <summary>
    ''' A date without a value is stored as NULL.
    ''' </summary>
    Private Shared Function AddDateParameter(cmd As OleDbCommand, value As Date?) As String
        Dim p As OleDbParameter = cmd.Parameters.Add("@p" & cmd.Parameters.Count, OleDbType.Date)
        If value.HasValue Then
            p.Value = value.Value
        Else
            p.Value = DBNull.Value
        End If
        Return "?"
    End Function

    ''' <summary>
    ''' Always sets a value, so these columns are written as true or false and never NULL.
    ''' </summary>
    Private Shared Function AddBooleanParameter(cmd As OleDbCommand, value As Boolean) As String
        Dim p As OleDbParameter = cmd.Parameters.Add("@p" & cmd.Parameters.Count, OleDbType.Boolean)
        p.Value = value
        Return "?"
    End Function

    ''' <summary>
    ''' Tries the e-service id first, then F_PARIVA, then F_CODFIS, stopping at the first key found;
    ''' blank or whitespace codes are skipped. If a code matches several rows, ExecuteScalar returns
    ''' the key from the first one. Returns 0 when nothing matches.
    ''' </summary>
    Private Function FindCustomer(eServiceId As Long, vatCode As String, fiscalCode As String) As Integer
        If eServiceId <= 0 Then
            Throw New ArgumentOutOfRangeException($"{NameOf(eServiceId)} cannot be <=0.")
        End If

        Dim customerId As Integer = GetCustomerIdByEserviceId(eServiceId)

        ' The VAT code lookup ignores F___ESID, so it can pick up a row already tied to another
        ' e-service id.
        If customerId = 0 AndAlso Not String.IsNullOrWhiteSpace(vatCode) Then
            Using db As New OleDbConnection(ArchivesConnectionString)
                db.Open()
                Using cmd As New OleDbCommand("SELECT F_CODCLI FROM Client WHERE F_PARIVA = @vatCode", db)
                    cmd.Parameters.AddWithValue("@vatCode", vatCode)
                    Integer.TryParse(CStr(cmd.ExecuteScalar()), customerId)
                End Using
            End Using
        End If

        If customerId = 0 AndAlso Not String.IsNullOrWhiteSpace(fiscalCode) Then
            Using db As New OleDbConnection(ArchivesConnectionString)
                db.Open()
                Using cmd As New OleDbCommand("SELECT F_CODCLI FROM Client WHERE F_CODFIS = @fiscalCode", db)
                    cmd.Parameters.AddWithValue("@fiscalCode", fiscalCode)
                    Integer.TryParse(CStr(cmd.ExecuteScalar()), customerId)
                End Using
            End Using
        End If

        Return customerId
    End Function

End Class
