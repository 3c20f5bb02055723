' Part of the SOAP stand-in (see Program.vb): the DMS operations the program calls, doing the DMS's
' work on files in the data folder:
'   repairers.txt                       licence code;partita IVA;DMS user code, a line each
'   customers\<eServiceId>.xml          customers the DMS knows (CustomerWCDTO)
'   dossiers\<eServiceId>.xml           dossiers received (DossierWCDTO); .deleted.xml once deleted
'   drivers\<e-mail>.xml                drivers linked to an owner (DriverSyncResult)
'   parts\<licence>.xml                 non-catalogue parts received
'   download\<licence>\customers|dossiers\<Id>.xml
'                                       waiting for download; <Id>.xml.downloaded once marked
Public Class WincarService
    Private Const FirstCustomerId As Integer = 2001
    Private Const FirstDossierId As Integer = 6001

    Private ReadOnly dataFolder As String

    ''' <summary>The header of the call being answered.</summary>
    Public Property AuthHeaderValue As AuthHeader

    Public Sub New(dataFolder As String)
        Me.dataFolder = dataFolder
    End Sub

    Public Function UpdateCustomer(Cliente As CustomerWCDTO, wincarLicenseCode As Integer) As DMSUpdateResult
        Authenticate(wincarLicenseCode)
        If String.IsNullOrWhiteSpace(Cliente.LastName) Then
            Return New DMSUpdateResult With {.ErrorCode = 1, .Message = "Cognome o ragione sociale mancante"}
        End If
        Cliente.EServiceId = StoreCustomer(Cliente, wincarLicenseCode)
        Return New DMSUpdateResult With {.eServiceId = Cliente.EServiceId}
    End Function

    Public Function UpdateDossier(dossier As DossierWCDTO, wincarLicenseCode As Integer, toDelete As Boolean) As DMSUpdateResult
        Authenticate(wincarLicenseCode)
        Dim dossiers = Folder("dossiers")
        Dim stored = Path.Combine(dossiers, dossier.EServiceId & ".xml")
        If toDelete Then
            If dossier.EServiceId <= 0 OrElse Not File.Exists(stored) Then Return Refused($"Pratica {dossier.EServiceId} non presente sul DMS")
            File.Move(stored, Path.Combine(dossiers, dossier.EServiceId & ".deleted.xml"))
            Return New DMSUpdateResult With {.eServiceId = dossier.EServiceId, .hasBeenDeleted = True}
        End If
        If dossier.Cliente Is Nothing OrElse dossier.Cliente.EServiceId <= 0 OrElse
                Not File.Exists(Path.Combine(Folder("customers"), dossier.Cliente.EServiceId & ".xml")) Then
            Return Refused("Il cliente proprietario non ha un eServiceId valido sul DMS")
        End If
        If File.Exists(stored) Then
            Dim known = Load(Of DossierWCDTO)(stored)
            dossier.Id = known.Id
            dossier.NumeroCommessaSRV = known.NumeroCommessaSRV
        ElseIf dossier.EServiceId <= 0 Then
            If String.IsNullOrWhiteSpace(dossier.SiteCode) OrElse String.IsNullOrWhiteSpace(dossier.AccCode) Then
                Return Refused("SiteCode e AccCode sono obbligatori per una nuova pratica")
            End If
            dossier.EServiceId = NextId(dossiers, FirstDossierId)
        End If
        If dossier.Id <= 0 Then dossier.Id = dossier.EServiceId + 4000
        If String.IsNullOrEmpty(dossier.NumeroCommessaSRV) Then dossier.NumeroCommessaSRV = CStr(Now.Year * 100000 + dossier.EServiceId)
        dossier.RepairerLicenseCode = wincarLicenseCode
        Save(Path.Combine(dossiers, dossier.EServiceId & ".xml"), dossier)
        Return New DMSUpdateResult With {.eServiceId = dossier.EServiceId, .idDMS = dossier.Id, .numeroCommessa = dossier.NumeroCommessaSRV}
    End Function

    Public Function GetCustomersToDownload(wincarLicenseCode As Integer, eServiceId As Long) As DMSDownloadResult
        Authenticate(wincarLicenseCode)
        Return New DMSDownloadResult With {
            .CustomerList = Waiting(Of CustomerWCDTO)(wincarLicenseCode, "customers").Where(Function(c) eServiceId = 0 OrElse c.EServiceId = eServiceId).ToArray()}
    End Function

    Public Function GetDossiersToDownload(wincarLicenseCode As Integer, eServiceId As Long) As DMSDownloadResult
        Authenticate(wincarLicenseCode)
        Return New DMSDownloadResult With {
            .DossierList = Waiting(Of DossierWCDTO)(wincarLicenseCode, "dossiers").Where(Function(d) eServiceId = 0 OrElse d.EServiceId = eServiceId).ToArray()}
    End Function

    Public Function SetCustomerDownloaded(customerId As Integer, wincarLicenseCode As Integer) As DMSResult
        Authenticate(wincarLicenseCode)
        Return MarkDownloaded(wincarLicenseCode, "customers", customerId)
    End Function

    Public Function SetDossierDownloaded(dossierId As Integer, wincarLicenseCode As Integer) As DMSResult
        Authenticate(wincarLicenseCode)
        Return MarkDownloaded(wincarLicenseCode, "dossiers", dossierId)
    End Function

    ''' <summary>Each row becomes a customer of the DMS; the answer pairs "F_CODCLI|DMS code".</summary>
    Public Function SendCustomersList(wincarCustomerList As DataTable, wincarLicenseCode As Integer) As DMSLoadNewCustomersResult
        Authenticate(wincarLicenseCode)
        Dim codes As New List(Of String)
        For Each row As DataRow In wincarCustomerList.Rows
            Dim individual = CInt(Val(Text(row, "F_PRIVATO"))) <> 0
            Dim c As New CustomerWCDTO With {
                .IsIndividual = individual,
                .LastName = If(individual AndAlso Text(row, "F_COGNOM") <> "", Text(row, "F_COGNOM"), Text(row, "F_RAGSOC")),
                .FirstName = If(individual, Text(row, "F___NOME"), ""),
                .Address = Text(row, "F_VIACLI"), .City = Text(row, "F_CITTAC"), .Zip = Text(row, "F_CAPCLI"),
                .Province = Text(row, "F_PROCLI"), .VatCode = Text(row, "F_PARIVA"), .FiscalCode = Text(row, "F_CODFIS"),
                .PhoneNumber = Text(row, "F_TELEFO"), .eMail = Text(row, "F__EMAIL")}
            codes.Add(Text(row, "F_CODCLI") & "|" & StoreCustomer(c, wincarLicenseCode))
        Next
        Return New DMSLoadNewCustomersResult With {.WebcarCustomerCodeList = codes.ToArray(), .Message = ""}
    End Function

    Public Function GetDMS_User(wincarLicenseCode As Integer) As String
        Return Authenticate(wincarLicenseCode)(2)
    End Function

    ''' <summary>Stores the parts by code; answers "" or the error code of the first part it cannot take.</summary>
    Public Function SendNonCatalogParts(wincarLicenseCode As Integer, parts As NonCatalogPartDTO()) As String
        Authenticate(wincarLicenseCode)
        Dim file = Path.Combine(Folder("parts"), wincarLicenseCode & ".xml")
        Dim stored = If(IO.File.Exists(file), Load(Of List(Of NonCatalogPartDTO))(file), New List(Of NonCatalogPartDTO))
        Dim errorCode = ""
        For Each part In If(parts, {})
            If String.IsNullOrWhiteSpace(part.PartCode) OrElse String.IsNullOrWhiteSpace(part.SigiCode) OrElse part.Price < 0 Then
                If errorCode = "" Then errorCode = "NC01|" & part.PartCode
                Continue For
            End If
            stored.RemoveAll(Function(p) p.PartCode = part.PartCode)
            stored.Add(part)
        Next
        Save(file, stored)
        Return errorCode
    End Function

    ''' <summary>Links the driver to a known owner: status 1 with the driver's references, 4 with a message otherwise.</summary>
    Public Function SincronizzaDriverOmbra(email As String, nome As String, ownerDmsId As Integer, wincarLicenseCode As Integer) As DriverSyncResult
        Authenticate(wincarLicenseCode)
        If ownerDmsId <= 0 OrElse Not IO.File.Exists(Path.Combine(Folder("customers"), ownerDmsId & ".xml")) Then
            Return New DriverSyncResult With {.SyncStatus = 4, .Message = $"Proprietario {ownerDmsId} non presente sul DMS"}
        End If
        Dim file = Path.Combine(Folder("drivers"), email.ToLowerInvariant() & ".xml")
        If Not IO.File.Exists(file) Then
            Dim id = StoreCustomer(New CustomerWCDTO With {.IsIndividual = True, .LastName = nome, .eMail = email}, wincarLicenseCode)
            Save(file, New DriverSyncResult With {.SyncStatus = 1, .CusRefDms = "DRV" & id, .CusRefEservice = id, .Message = ""})
        End If
        Return Load(Of DriverSyncResult)(file)
    End Function

    ''' <summary>Checks the header against the licence's repairer; gives the repairer's fields.</summary>
    Private Function Authenticate(licence As Integer) As String()
        Dim repairer = File.ReadAllLines(Path.Combine(dataFolder, "repairers.txt")).Select(Function(l) l.Split(";"c)).
            FirstOrDefault(Function(f) f.Length = 3 AndAlso f(0).Trim() = licence.ToString())
        If repairer Is Nothing OrElse AuthHeaderValue Is Nothing OrElse AuthHeaderValue.Username <> licence.ToString("D10") OrElse AuthHeaderValue.Password <> repairer(1).Trim() Then
            Throw New UnauthorizedAccessException($"Credenziali non valide per la licenza {licence}")
        End If
        Return repairer.Select(Function(f) f.Trim()).ToArray()
    End Function

    ''' <summary>Stores the customer under its eServiceId when the DMS knows it, else under a new one.</summary>
    Private Function StoreCustomer(c As CustomerWCDTO, licence As Integer) As Integer
        Dim customers = Folder("customers")
        If c.EServiceId <= 0 OrElse Not File.Exists(Path.Combine(customers, c.EServiceId & ".xml")) Then c.EServiceId = NextId(customers, FirstCustomerId)
        c.RepairerLicenseCode = licence
        Save(Path.Combine(customers, c.EServiceId & ".xml"), c)
        Return CInt(c.EServiceId)
    End Function

    Private Function Waiting(Of T)(licence As Integer, kind As String) As IEnumerable(Of T)
        Return Directory.GetFiles(Folder("download", licence.ToString(), kind), "*.xml").OrderBy(Function(f) f).Select(Function(f) Load(Of T)(f)).ToList()
    End Function

    Private Function MarkDownloaded(licence As Integer, kind As String, id As Integer) As DMSResult
        Dim file = Path.Combine(Folder("download", licence.ToString(), kind), id & ".xml")
        If Not IO.File.Exists(file) Then Return New DMSResult With {.ErrorCode = 1, .Message = $"{id} non in attesa di scarico"}
        IO.File.Move(file, file & ".downloaded")
        Return New DMSResult With {.Message = ""}
    End Function

    Private Shared Function Refused(message As String) As DMSUpdateResult
        Return New DMSUpdateResult With {.ErrorCode = 1, .Message = message}
    End Function

    Private Shared Function Text(row As DataRow, column As String) As String
        Return If(row.Table.Columns.Contains(column) AndAlso Not IsDBNull(row(column)), row(column).ToString().Trim(), "")
    End Function

    Private Function Folder(ParamArray parts As String()) As String
        Dim result = Path.Combine({dataFolder}.Concat(parts).ToArray())
        Directory.CreateDirectory(result)
        Return result
    End Function

    ''' <summary>One above the highest number naming a file in the folder, and at least first.</summary>
    Private Shared Function NextId(folder As String, first As Integer) As Integer
        Dim used = Directory.GetFiles(folder).Select(Function(f) Val(Path.GetFileName(f).Split("."c)(0))).DefaultIfEmpty(0).Max()
        Return CInt(Math.Max(used + 1, first))
    End Function

    Private Shared Function Load(Of T)(file As String) As T
        Using s = IO.File.OpenRead(file)
            Return CType(New XmlSerializer(GetType(T)).Deserialize(s), T)
        End Using
    End Function

    Private Shared Sub Save(Of T)(file As String, value As T)
        Using s = IO.File.Create(file)
            Call New XmlSerializer(GetType(T)).Serialize(s, value)
        End Using
    End Sub

End Class
