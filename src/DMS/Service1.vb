' Acts as a client proxy for a remote SOAP service that handles customers, dossiers, users and
' non-catalog parts. Each synchronous method sends its arguments through Invoke and casts the
' first result element. Each Async pair starts the same call with InvokeAsync and later raises a
' matching Completed event. Every operation sends the AuthHeaderValue object as a SOAP header, so
' callers set that property before calling. The constructor reads the endpoint from application
' settings. The Url and UseDefaultCredentials properties share one flag, which decides whether
' default credentials that were switched on for a local endpoint are switched off again when the
' address moves elsewhere.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DMS
    
    ''' <summary>
    ''' The binding name and namespace must match the service description for the SOAP actions below
    ''' to be accepted. The XmlInclude entries make the serializer aware of the two listed types
    ''' when they appear in place of a declared base type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://WincarWS/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WCDTOBaseOfInt64)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WCDTOBaseOfInt32))>  _
    Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for the header that every operation sends. It is read when each call is
        ''' made, so assigning a new header affects later calls.
        ''' </summary>
        Private authHeaderValueField As AuthHeader
        
        ''' <summary>
        ''' Each asynchronous operation has its own cached completion delegate. Its Async overload
        ''' creates it on first use and then reuses it, so repeated calls share one delegate
        ''' instance.
        ''' </summary>
        Private UpdateCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateDossierOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCustomersToDownloadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDossiersToDownloadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetCustomerDownloadedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetDossierDownloadedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendCustomersListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDMS_UserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendNonCatalogPartsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once UseDefaultCredentials counts as decided, either by any caller assignment or by
        ''' the constructor for a non-local endpoint. While it is False, the Url setter may switch
        ''' default credentials off when the address moves from a local endpoint to another.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowed Url setter. The base has no address yet,
            ' so the local check on the old URL returns False and the credential-reset branch
            ' cannot apply.
            Me.Url = My.MySettings.Default.wcDMSTorvavo_DMS_Service1
            ' An endpoint counts as local when its host is localhost and its port is 1024 or
            ' higher. For example, localhost:8080 takes this branch, while localhost:80 or any
            ' other host does not.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' The shadowed UseDefaultCredentials setter has just marked the choice as
                ' explicit, so the flag is cleared afterwards. Swapping these two lines would
                ' leave it True and stop the Url setter from later undoing this implicit default.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local endpoint treats the credential choice as already made. From then on,
                ' Url changes never alter UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' The SoapHeader attribute on each operation names this property. The header binding
        ''' therefore depends on the property keeping exactly this name.
        ''' </summary>
        Public Property AuthHeaderValue() As AuthHeader
            Get
                Return Me.authHeaderValueField
            End Get
            Set
                Me.authHeaderValueField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are reset only when all three conditions hold: the current
                ' address is local, the local default was set implicitly, and the new address is
                ' not local. Moving from localhost:8080 to a remote host turns them off. Moving
                ' between two local ports, or changing the address after a caller assigned
                ' UseDefaultCredentials, leaves them unchanged.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writing the base property directly bypasses the shadowed setter, so the
                    ' explicit flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The old address must be examined before this assignment, because afterwards
                ' MyBase.Url returns the new value.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any outside assignment, even of the current value, marks the choice as explicit.
                ' After that, the Url setter never resets it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event UpdateCustomerCompleted As UpdateCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateDossierCompleted As UpdateDossierCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCustomersToDownloadCompleted As GetCustomersToDownloadCompletedEventHandler
        
        '''<remarks/>
        Public Event GetDossiersToDownloadCompleted As GetDossiersToDownloadCompletedEventHandler
        
        '''<remarks/>
        Public Event SetCustomerDownloadedCompleted As SetCustomerDownloadedCompletedEventHandler
        
        '''<remarks/>
        Public Event SetDossierDownloadedCompleted As SetDossierDownloadedCompletedEventHandler
        
        '''<remarks/>
        Public Event SendCustomersListCompleted As SendCustomersListCompletedEventHandler
        
        '''<remarks/>
        Public Event GetDMS_UserCompleted As GetDMS_UserCompletedEventHandler
        
        '''<remarks/>
        Public Event SendNonCatalogPartsCompleted As SendNonCatalogPartsCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://WincarWS/UpdateCustomer", RequestNamespace:="http://WincarWS/", ResponseNamespace:="http://WincarWS/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCustomer(ByVal Cliente As CustomerWCDTO, ByVal wincarLicenseCode As Integer) As DMSUpdateResult
            ' Invoke looks up the SOAP settings of the method whose name it is given, so the
            ' string must match this method's name. The array must list arguments in the declared
            ' parameter order, here customer first and license code second. A fault returned by
            ' the server is raised from this call as an exception.
            Dim results() As Object = Me.Invoke("UpdateCustomer", New Object() {Cliente, wincarLicenseCode})
            ' Element 0 of the returned array holds the operation's return value, which is cast to
            ' the declared result type.
            Return CType(results(0),DMSUpdateResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateCustomerAsync(ByVal Cliente As CustomerWCDTO, ByVal wincarLicenseCode As Integer)
            ' This overload passes Nothing as user state, so a handler cannot tell this call apart
            ' from others started the same way.
            Me.UpdateCustomerAsync(Cliente, wincarLicenseCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateCustomerAsync(ByVal Cliente As CustomerWCDTO, ByVal wincarLicenseCode As Integer, ByVal userState As Object)
            ' The delegate is created only once and then reused on later calls.
            If (Me.UpdateCustomerOperationCompleted Is Nothing) Then
                Me.UpdateCustomerOperationCompleted = AddressOf Me.OnUpdateCustomerOperationCompleted
            End If
            ' InvokeAsync returns at once. The response later reaches the cached callback through
            ' the synchronization context captured when the call started, so a UI caller receives
            ' the event on its own thread.
            Me.InvokeAsync("UpdateCustomer", New Object() {Cliente, wincarLicenseCode}, Me.UpdateCustomerOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateCustomerOperationCompleted(ByVal arg As Object)
            ' UpdateCustomerCompletedEvent is the hidden field behind the event. When no handler
            ' is attached, the check fails, no arguments are built and the response is dropped.
            If (Not (Me.UpdateCustomerCompletedEvent) Is Nothing) Then
                ' The framework hands this callback an InvokeCompletedEventArgs. Its results,
                ' error, cancel flag and user state are passed on unchanged to the typed event
                ' arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateCustomerCompleted(Me, New UpdateCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://WincarWS/UpdateDossier", RequestNamespace:="http://WincarWS/", ResponseNamespace:="http://WincarWS/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateDossier(ByVal dossier As DossierWCDTO, ByVal wincarLicenseCode As Integer, ByVal toDelete As Boolean) As DMSUpdateResult
            ' The toDelete flag travels as the third wrapped element. The array order of dossier,
            ' license code, flag must match the signature, or values are bound to the wrong
            ' elements.
            Dim results() As Object = Me.Invoke("UpdateDossier", New Object() {dossier, wincarLicenseCode, toDelete})
            Return CType(results(0),DMSUpdateResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateDossierAsync(ByVal dossier As DossierWCDTO, ByVal wincarLicenseCode As Integer, ByVal toDelete As Boolean)
            ' This overload forwards to the four-argument form with no user state, keeping the
            ' same delete flag.
            Me.UpdateDossierAsync(dossier, wincarLicenseCode, toDelete, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateDossierAsync(ByVal dossier As DossierWCDTO, ByVal wincarLicenseCode As Integer, ByVal toDelete As Boolean, ByVal userState As Object)
            ' The callback is created lazily in the same way as for the other operations.
            If (Me.UpdateDossierOperationCompleted Is Nothing) Then
                Me.UpdateDossierOperationCompleted = AddressOf Me.OnUpdateDossierOperationCompleted
            End If
            ' The async request carries the same three arguments in the same order as the
            ' synchronous UpdateDossier.
            Me.InvokeAsync("UpdateDossier", New Object() {dossier, wincarLicenseCode, toDelete}, Me.UpdateDossierOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateDossierOperationCompleted(ByVal arg As Object)
            ' No handler means no typed event arguments are built, and the dossier update result
            ' is not delivered anywhere.
            If (Not (Me.UpdateDossierCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateDossierCompleted(Me, New UpdateDossierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://WincarWS/GetCustomersToDownload", RequestNamespace:="http://WincarWS/", ResponseNamespace:="http://WincarWS/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomersToDownload(ByVal wincarLicenseCode As Integer, ByVal eServiceId As Long) As DMSDownloadResult
            ' The service identifier is a Long while the license code is an Integer. Keeping the
            ' array order matches them to the parameters of the same declared types.
            Dim results() As Object = Me.Invoke("GetCustomersToDownload", New Object() {wincarLicenseCode, eServiceId})
            Return CType(results(0),DMSDownloadResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCustomersToDownloadAsync(ByVal wincarLicenseCode As Integer, ByVal eServiceId As Long)
            ' This overload starts the download query with no user state.
            Me.GetCustomersToDownloadAsync(wincarLicenseCode, eServiceId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCustomersToDownloadAsync(ByVal wincarLicenseCode As Integer, ByVal eServiceId As Long, ByVal userState As Object)
            If (Me.GetCustomersToDownloadOperationCompleted Is Nothing) Then
                Me.GetCustomersToDownloadOperationCompleted = AddressOf Me.OnGetCustomersToDownloadOperationCompleted
            End If
            ' Completion is reported through GetCustomersToDownloadCompleted. Its arguments carry
            ' either the download result or the error.
            Me.InvokeAsync("GetCustomersToDownload", New Object() {wincarLicenseCode, eServiceId}, Me.GetCustomersToDownloadOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCustomersToDownloadOperationCompleted(ByVal arg As Object)
            ' The event is raised only when at least one handler is attached.
            If (Not (Me.GetCustomersToDownloadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCustomersToDownloadCompleted(Me, New GetCustomersToDownloadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://WincarWS/GetDossiersToDownload", RequestNamespace:="http://WincarWS/", ResponseNamespace:="http://WincarWS/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDossiersToDownload(ByVal wincarLicenseCode As Integer, ByVal eServiceId As Long) As DMSDownloadResult
            ' Takes the same two arguments as the customer query but names a different operation,
            ' so the same values return dossiers instead of customers.
            Dim results() As Object = Me.Invoke("GetDossiersToDownload", New Object() {wincarLicenseCode, eServiceId})
            Return CType(results(0),DMSDownloadResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDossiersToDownloadAsync(ByVal wincarLicenseCode As Integer, ByVal eServiceId As Long)
            Me.GetDossiersToDownloadAsync(wincarLicenseCode, eServiceId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDossiersToDownloadAsync(ByVal wincarLicenseCode As Integer, ByVal eServiceId As Long, ByVal userState As Object)
            If (Me.GetDossiersToDownloadOperationCompleted Is Nothing) Then
                Me.GetDossiersToDownloadOperationCompleted = AddressOf Me.OnGetDossiersToDownloadOperationCompleted
            End If
            ' Completion is reported through GetDossiersToDownloadCompleted, with the request's
            ' user state passed through so concurrent queries can be told apart.
            Me.InvokeAsync("GetDossiersToDownload", New Object() {wincarLicenseCode, eServiceId}, Me.GetDossiersToDownloadOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDossiersToDownloadOperationCompleted(ByVal arg As Object)
            ' The typed arguments are built only for attached handlers.
            If (Not (Me.GetDossiersToDownloadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDossiersToDownloadCompleted(Me, New GetDossiersToDownloadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://WincarWS/SetCustomerDownloaded", RequestNamespace:="http://WincarWS/", ResponseNamespace:="http://WincarWS/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetCustomerDownloaded(ByVal customerId As Integer, ByVal wincarLicenseCode As Integer) As DMSResult
            ' The result type here is DMSResult rather than an update or download result.
            Dim results() As Object = Me.Invoke("SetCustomerDownloaded", New Object() {customerId, wincarLicenseCode})
            Return CType(results(0),DMSResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetCustomerDownloadedAsync(ByVal customerId As Integer, ByVal wincarLicenseCode As Integer)
            Me.SetCustomerDownloadedAsync(customerId, wincarLicenseCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetCustomerDownloadedAsync(ByVal customerId As Integer, ByVal wincarLicenseCode As Integer, ByVal userState As Object)
            If (Me.SetCustomerDownloadedOperationCompleted Is Nothing) Then
                Me.SetCustomerDownloadedOperationCompleted = AddressOf Me.OnSetCustomerDownloadedOperationCompleted
            End If
            ' The customer id goes first and the license code second, matching the synchronous
            ' form.
            Me.InvokeAsync("SetCustomerDownloaded", New Object() {customerId, wincarLicenseCode}, Me.SetCustomerDownloadedOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetCustomerDownloadedOperationCompleted(ByVal arg As Object)
            ' Without a handler, the acknowledgement result of this asynchronous call is
            ' discarded.
            If (Not (Me.SetCustomerDownloadedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetCustomerDownloadedCompleted(Me, New SetCustomerDownloadedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://WincarWS/SetDossierDownloaded", RequestNamespace:="http://WincarWS/", ResponseNamespace:="http://WincarWS/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetDossierDownloaded(ByVal dossierId As Integer, ByVal wincarLicenseCode As Integer) As DMSResult
            ' Mirrors the customer acknowledgement, but sends a dossier id.
            Dim results() As Object = Me.Invoke("SetDossierDownloaded", New Object() {dossierId, wincarLicenseCode})
            Return CType(results(0),DMSResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetDossierDownloadedAsync(ByVal dossierId As Integer, ByVal wincarLicenseCode As Integer)
            Me.SetDossierDownloadedAsync(dossierId, wincarLicenseCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetDossierDownloadedAsync(ByVal dossierId As Integer, ByVal wincarLicenseCode As Integer, ByVal userState As Object)
            If (Me.SetDossierDownloadedOperationCompleted Is Nothing) Then
                Me.SetDossierDownloadedOperationCompleted = AddressOf Me.OnSetDossierDownloadedOperationCompleted
            End If
            ' Completion is reported through SetDossierDownloadedCompleted.
            Me.InvokeAsync("SetDossierDownloaded", New Object() {dossierId, wincarLicenseCode}, Me.SetDossierDownloadedOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetDossierDownloadedOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetDossierDownloadedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetDossierDownloadedCompleted(Me, New SetDossierDownloadedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://WincarWS/SendCustomersList", RequestNamespace:="http://WincarWS/", ResponseNamespace:="http://WincarWS/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendCustomersList(ByVal wincarCustomerList As System.Data.DataTable, ByVal wincarLicenseCode As Integer) As DMSLoadNewCustomersResult
            ' The DataTable is serialized as XML inside the request. The standard serializer needs
            ' the table to have a name, so an unnamed table makes this call fail before anything
            ' is sent.
            Dim results() As Object = Me.Invoke("SendCustomersList", New Object() {wincarCustomerList, wincarLicenseCode})
            Return CType(results(0),DMSLoadNewCustomersResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SendCustomersListAsync(ByVal wincarCustomerList As System.Data.DataTable, ByVal wincarLicenseCode As Integer)
            Me.SendCustomersListAsync(wincarCustomerList, wincarLicenseCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendCustomersListAsync(ByVal wincarCustomerList As System.Data.DataTable, ByVal wincarLicenseCode As Integer, ByVal userState As Object)
            If (Me.SendCustomersListOperationCompleted Is Nothing) Then
                Me.SendCustomersListOperationCompleted = AddressOf Me.OnSendCustomersListOperationCompleted
            End If
            ' The same DataTable instance is serialized when the request is built, so changes made
            ' to it while the call is pending may or may not be included.
            Me.InvokeAsync("SendCustomersList", New Object() {wincarCustomerList, wincarLicenseCode}, Me.SendCustomersListOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendCustomersListOperationCompleted(ByVal arg As Object)
            ' The typed arguments wrap the list-loading result only when a handler listens.
            If (Not (Me.SendCustomersListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendCustomersListCompleted(Me, New SendCustomersListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://WincarWS/GetDMS_User", RequestNamespace:="http://WincarWS/", ResponseNamespace:="http://WincarWS/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDMS_User(ByVal wincarLicenseCode As Integer) As String
            ' Only the license code is sent. The response is a plain String with no wrapper type.
            Dim results() As Object = Me.Invoke("GetDMS_User", New Object() {wincarLicenseCode})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDMS_UserAsync(ByVal wincarLicenseCode As Integer)
            Me.GetDMS_UserAsync(wincarLicenseCode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDMS_UserAsync(ByVal wincarLicenseCode As Integer, ByVal userState As Object)
            If (Me.GetDMS_UserOperationCompleted Is Nothing) Then
                Me.GetDMS_UserOperationCompleted = AddressOf Me.OnGetDMS_UserOperationCompleted
            End If
            ' Completion is reported through GetDMS_UserCompleted, with the user state passed
            ' through unchanged.
            Me.InvokeAsync("GetDMS_User", New Object() {wincarLicenseCode}, Me.GetDMS_UserOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDMS_UserOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDMS_UserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDMS_UserCompleted(Me, New GetDMS_UserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://WincarWS/SendNonCatalogParts", RequestNamespace:="http://WincarWS/", ResponseNamespace:="http://WincarWS/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendNonCatalogParts(ByVal wincarLicenseCode As Integer, ByVal parts() As NonCatalogPartDTO) As String
            ' Here the license code comes first and the parts array second, the reverse of the
            ' order used by most other operations. The array is serialized as a repeated element
            ' sequence.
            Dim results() As Object = Me.Invoke("SendNonCatalogParts", New Object() {wincarLicenseCode, parts})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SendNonCatalogPartsAsync(ByVal wincarLicenseCode As Integer, ByVal parts() As NonCatalogPartDTO)
            Me.SendNonCatalogPartsAsync(wincarLicenseCode, parts, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendNonCatalogPartsAsync(ByVal wincarLicenseCode As Integer, ByVal parts() As NonCatalogPartDTO, ByVal userState As Object)
            If (Me.SendNonCatalogPartsOperationCompleted Is Nothing) Then
                Me.SendNonCatalogPartsOperationCompleted = AddressOf Me.OnSendNonCatalogPartsOperationCompleted
            End If
            ' The argument order must stay license code then parts, as in the synchronous form.
            Me.InvokeAsync("SendNonCatalogParts", New Object() {wincarLicenseCode, parts}, Me.SendNonCatalogPartsOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendNonCatalogPartsOperationCompleted(ByVal arg As Object)
            ' The typed arguments are created only when a handler is attached.
            If (Not (Me.SendNonCatalogPartsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendNonCatalogPartsCompleted(Me, New SendNonCatalogPartsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://WincarWS/SincronizzaDriverOmbra", RequestNamespace:="http://WincarWS/", ResponseNamespace:="http://WincarWS/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SincronizzaDriverOmbra(ByVal email As String, ByVal nome As String, ByVal ownerDmsId As Integer, ByVal wincarLicenseCode As Integer) As DriverSyncResult
            ' This operation has only a synchronous form here, so callers block until the response
            ' arrives. The four arguments are sent in the order email, name, owner id, license
            ' code.
            Dim results() As Object = Me.Invoke("SincronizzaDriverOmbra", New Object() {email, nome, ownerDmsId, wincarLicenseCode})
            Return CType(results(0),DriverSyncResult)
        End Function
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels a pending asynchronous call that was started with this same user state. The
            ' matching Completed event then reports it as cancelled.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing URL counts as not local, so the constructor and the Url setter can check
            ' an unset base address without parsing it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes the Uri constructor throw. When reached
            ' from the Url setter, that exception escapes before the base address is assigned.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' The host is compared without regard to case, so LOCALHOST matches. A loopback
            ' address written as an IP number does not match, and neither does a port below 1024,
            ' such as localhost:80.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
