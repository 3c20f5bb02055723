Imports BRINENOR.DMS.WincarClient.Infrastructures.Services.BadaFcaServices
''' <summary>
''' Represents the dossier response handler.
''' </summary>
Public Class DossierResponseHandler
    ''' <summary>
    ''' Only paths are kept here. Repositories are built fresh on every Handle call.
    ''' </summary>
    Private _tables_jet_OLEDB_DataSource As String
    Private _archives_jet_OLEDB_DataSource As String
    Private _impostaDat_jet_OLEDB_DataSource As String
    Private _badaFcaServiceOptions As BadaFcaServiceOptions

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DossierResponseHandler"/> class.
    ''' </summary>
    ''' <param name="tables_jet_OLEDB_DataSource">The tables jet oledb data source.</param>
    ''' <param name="archives_jet_OLEDB_DataSource">The archives jet oledb data source.</param>
    ''' <param name="impostaDat_jet_OLEDB_DataSource">The impostaDat jet oledb data source.</param>
    ''' <param name="badaFcaServiceOptions">The BadaFca service options.</param>
    Public Sub New(tables_jet_OLEDB_DataSource As String, archives_jet_OLEDB_DataSource As String, impostaDat_jet_OLEDB_DataSource As String, badaFcaServiceOptions As BadaFcaServiceOptions)
        ' All three database paths are required. The service options are checked later, when
        ' BadaFcaService is built in Handle.
        If String.IsNullOrWhiteSpace(tables_jet_OLEDB_DataSource) Then
            Throw New ArgumentNullException($"{NameOf(tables_jet_OLEDB_DataSource)} cannot be null.")
        End If

        If String.IsNullOrWhiteSpace(archives_jet_OLEDB_DataSource) Then
            Throw New ArgumentNullException($"{NameOf(archives_jet_OLEDB_DataSource)} cannot be null.")
        End If

        If String.IsNullOrWhiteSpace(impostaDat_jet_OLEDB_DataSource) Then
            Throw New ArgumentNullException($"{NameOf(impostaDat_jet_OLEDB_DataSource)} cannot be null.")
        End If

        _tables_jet_OLEDB_DataSource = tables_jet_OLEDB_DataSource
        _archives_jet_OLEDB_DataSource = archives_jet_OLEDB_DataSource
        _impostaDat_jet_OLEDB_DataSource = impostaDat_jet_OLEDB_DataSource
        _badaFcaServiceOptions = badaFcaServiceOptions
    End Sub

    ''' <summary>
    ''' Handles the specified dossier.
    ''' </summary>
    ''' <param name="dos">The dos.</param>
    ''' <param name="vatCodes">The vatCodes.</param>
    ''' <returns></returns>
    Public Function Handle(dos As DMS.DossierWCDTO, vatCodes As VatCode.VatCodes) As Boolean
        'controllo sul dossier
        If dos Is Nothing Then
            Throw New ArgumentNullException($" {NameOf(dos)} cannot be <=0.")
        End If

        ' A dossier without a positive EServiceId is rejected before any database is opened.
        If dos.EServiceId <= 0 Then
            Throw New ArgumentOutOfRangeException($" {NameOf(dos.EServiceId)} cannot be <=0.")
        End If

        Dim authorityRepository = New WincarAuthorityRepository(_impostaDat_jet_OLEDB_DataSource)
        Dim badaFcaService = New BadaFcaService(_badaFcaServiceOptions)
        Dim vatCodeRepository = New VatCodeRepository(_tables_jet_OLEDB_DataSource)
        ' The dossier repository shares the authority, service and VAT repositories created just
        ' above.
        Dim wincarDossierRepository = New WincarDossierRepository(_archives_jet_OLEDB_DataSource, _tables_jet_OLEDB_DataSource, authorityRepository, badaFcaService, vatCodeRepository)

        'Controllo se il dossier è autorizzato
        If Not DossierIsAuthorized(wincarDossierRepository, wincarDossierRepository.GetDossierIdByEserviceId(dos.EServiceId)) Then
            'aggiornamento cliente
            Dim wincarCustomerRepository = New WincarCustomerRepository(_tables_jet_OLEDB_DataSource)
            ' This block only runs for dossiers that are not yet authorized, which are left
            ' untouched. The customer is written first so that reading it back by EServiceId
            ' returns the stored record the dossier update needs.
            wincarCustomerRepository.CreateOrUpdateCustomer(WincarCustomerMapper.Map(dos.Cliente))
            Dim customerDto = wincarCustomerRepository.GetCustomerByEserviceId(dos.Cliente.EServiceId)

            'aggiornamento aliquote
            Dim vat = vatCodeRepository.GetDefaulValues(vatCodes, customerDto.Id)

            'preparazione del dossier in ingresso
            PreparePayloadDossier(dos)

            'aggiornamento fascicolo
            wincarDossierRepository.CreateOrUpdateDossier(dos, customerDto, vat)
        End If

        ' True is returned both when the dossier is stored and when it is skipped as authorized.
        ' Failures surface as exceptions.
        Return True
    End Function

    ''' <summary>
    ''' Prepares the payload dossier.
    ''' </summary>
    ''' <param name="dossier">The dossier.</param>
    Private Sub PreparePayloadDossier(dossier As DMS.DossierWCDTO)
        ' Missing vehicle and estimate parts are replaced by empty objects, so the dossier update
        ' always receives both.
        If dossier.Vehicle Is Nothing Then
            dossier.Vehicle = New DMS.DossierVehicleWCDTO
        End If

        If dossier.Estimate Is Nothing Then
            dossier.Estimate = New DMS.DamageEstimateWCDTO
        End If
    End Sub

    ''' <summary>
    ''' Determines whether [is [authorized] [the specified dossier repository].
    ''' </summary>
    ''' <param name="dossierRepository">The dossier repository.</param>
    ''' <param name="dossierId">The dossier identifier.</param>
    Private Function DossierIsAuthorized(dossierRepository As WincarDossierRepository, dossierId As Integer) As Boolean
        ' An id of zero or less means the dossier was never stored, so it cannot be authorized.
        If dossierId <= 0 Then
            Return False
        End If

        Dim dossier = dossierRepository.GetDossier(dossierId)

        If dossier IsNot Nothing Then
            ' Either an authorization number or an authorization date is enough to count as
            ' authorized.
            Return (Not String.IsNullOrWhiteSpace(dossier.AuthorizationNumber) OrElse dossier.AuthorizationDate.HasValue)
        End If

        Return False
    End Function
End Class
