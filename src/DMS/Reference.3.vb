Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DMS
    
    ''' <summary>
    ''' Member names of the enums in this file are the XML values exchanged with the service, so
    ''' renaming or removing one makes matching messages fail to serialize or deserialize. A field
    ''' of one of these enums left unset holds its first member, value 0, and is sent under that
    ''' name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://WincarWS/")>  _
    Public Enum TipoRigaeService
        
        '''<remarks/>
        Unknow
        
        '''<remarks/>
        Ricambio
        
        '''<remarks/>
        OperazioneaTempo
        
        '''<remarks/>
        OperazioneaImporto
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub UpdateCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCustomerCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub UpdateDossierCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateDossierCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateDossierCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The proxy fills this with the web method's results. Result reads only element 0, the
        ''' return value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only this assembly builds these arguments. On success, exception is Nothing
        ''' and cancelled is False.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps exception, cancelled and userState, and exposes them as Error,
            ' Cancelled and UserState.
            MyBase.New(exception, cancelled, userState)
            ' Holds the same array reference the proxy passed in.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DMSUpdateResult
            Get
                ' Runs before results is read. A failed call throws TargetInvocationException
                ' wrapping Error, and a cancelled one throws InvalidOperationException, so the
                ' caller sees the real failure rather than an error from indexing results.
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off this cast is checked at run time. Nothing comes back as
                ' Nothing, and any other type throws InvalidCastException.
                Return CType(Me.results(0),DMSUpdateResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCustomersToDownloadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as the dossier update arguments: element 0 carries the DMSDownloadResult.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Constructed only by the proxy when the asynchronous customer download finishes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DMSDownloadResult
            Get
                ' Reading Result after a failed or cancelled download rethrows. Checking e.Error
                ' and e.Cancelled first handles those cases without an exception.
                Me.RaiseExceptionIfNecessary
                ' A Nothing in element 0 is returned as Nothing, so callers must test the result
                ' before using it.
                Return CType(Me.results(0),DMSDownloadResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://WincarWS/")>  _
    Public Enum DamageLevel
        
        '''<remarks/>
        [Nothing]
        
        '''<remarks/>
        DamageShading
        
        '''<remarks/>
        DamageLightMin
        
        '''<remarks/>
        DamageLightMed
        
        '''<remarks/>
        DamageLightMax
        
        '''<remarks/>
        DamageMediumMin
        
        '''<remarks/>
        DamageMediumMed
        
        '''<remarks/>
        DamageMediumMax
        
        '''<remarks/>
        DamageHighMin
        
        '''<remarks/>
        DamageHighMed
        
        '''<remarks/>
        DamageHighMax
        
        '''<remarks/>
        DamageReplace
        
        '''<remarks/>
        DamageNone
        
        '''<remarks/>
        DamageRepair
        
        '''<remarks/>
        DamageReserved
        
        '''<remarks/>
        DamageReserved2
        
        '''<remarks/>
        DamageHailStorm
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDossiersToDownloadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the dossier download result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Constructed only by the proxy once the asynchronous dossier download completes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DMSDownloadResult
            Get
                ' Must stay ahead of the cast so that a failure or cancellation is reported rather
                ' than masked.
                Me.RaiseExceptionIfNecessary
                ' This is the same result type as the customer download. Only the event argument
                ' class tells which call completed.
                Return CType(Me.results(0),DMSDownloadResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://WincarWS/")>  _
    Public Enum RecordType
        
        '''<remarks/>
        None
        
        '''<remarks/>
        SinglePart
        
        '''<remarks/>
        AggregatePart
        
        '''<remarks/>
        Operation
        
        '''<remarks/>
        Maintenance
        
        '''<remarks/>
        MaintenanceOperation
        
        '''<remarks/>
        MaintenancePart
        
        '''<remarks/>
        Various
        
        '''<remarks/>
        SinglePartAF
        
        '''<remarks/>
        Battery
        
        '''<remarks/>
        Tyre
        
        '''<remarks/>
        Oil
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://WincarWS/")>  _
    Public Enum DossierStatus
        
        '''<remarks/>
        None
        
        '''<remarks/>
        Open
        
        '''<remarks/>
        AuthorizationRequested
        
        '''<remarks/>
        Authorized
        
        '''<remarks/>
        AuthorizationRejected
        
        '''<remarks/>
        Closed
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://WincarWS/")>  _
    Public Enum TyrePosition
        
        '''<remarks/>
        None
        
        '''<remarks/>
        FrontLeft
        
        '''<remarks/>
        FrontRight
        
        '''<remarks/>
        RearLeft
        
        '''<remarks/>
        RearRight
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub GetCustomersToDownloadCompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomersToDownloadCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetCustomerDownloadedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the DMSResult confirming the customer was marked as downloaded.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Constructed only by the proxy when the asynchronous mark-as-downloaded call returns.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DMSResult
            Get
                ' A failed mark-as-downloaded call throws here, so the caller cannot mistake it
                ' for a confirmed one.
                Me.RaiseExceptionIfNecessary
                ' Nothing passes through unchanged, and any other type throws
                ' InvalidCastException.
                Return CType(Me.results(0),DMSResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://WincarWS/")>  _
    Public Enum DossierTypes
        
        '''<remarks/>
        None
        
        '''<remarks/>
        BodyShop
        
        '''<remarks/>
        Mechanical
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub SetCustomerDownloadedCompletedEventHandler(ByVal sender As Object, ByVal e As SetCustomerDownloadedCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SendCustomersListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the DMSLoadNewCustomersResult for the customer list that was sent.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Constructed only by the proxy after the asynchronous customer list upload.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DMSLoadNewCustomersResult
            Get
                ' Throws before results is touched if the upload failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                ' Callers must handle a Nothing result separately from a thrown error.
                Return CType(Me.results(0),DMSLoadNewCustomersResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub SendCustomersListCompletedEventHandler(ByVal sender As Object, ByVal e As SendCustomersListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://WincarWS/")>  _
    Public Enum AuthorizationRowStatus
        
        '''<remarks/>
        None
        
        '''<remarks/>
        Approved
        
        '''<remarks/>
        Rjected
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub GetDossiersToDownloadCompletedEventHandler(ByVal sender As Object, ByVal e As GetDossiersToDownloadCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDMS_UserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the string returned by the user lookup.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Constructed only by the proxy when the asynchronous user lookup finishes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A failed or cancelled lookup throws here instead of returning a value.
                Me.RaiseExceptionIfNecessary
                ' The string may be Nothing, so test it before calling members on it.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub GetDMS_UserCompletedEventHandler(ByVal sender As Object, ByVal e As GetDMS_UserCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SendNonCatalogPartsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the string the service returns for the non-catalogue parts upload.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Constructed only by the proxy after the asynchronous parts upload.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' An upload error surfaces here as TargetInvocationException, with the service
                ' error as its inner exception.
                Me.RaiseExceptionIfNecessary
                ' The string may be Nothing, so test it before calling members on it.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://WincarWS/")>  _
    Public Enum Side
        
        '''<remarks/>
        None
        
        '''<remarks/>
        Sx
        
        '''<remarks/>
        Dx
        
        '''<remarks/>
        Both
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://WincarWS/")>  _
    Public Enum FuelType
        
        '''<remarks/>
        UnKnow
        
        '''<remarks/>
        Gasoline
        
        '''<remarks/>
        Diesel
        
        '''<remarks/>
        Gas
        
        '''<remarks/>
        Electric
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub SetDossierDownloadedCompletedEventHandler(ByVal sender As Object, ByVal e As SetDossierDownloadedCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetDossierDownloadedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the DMSResult confirming the dossier was marked as downloaded.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Constructed only by the proxy once the asynchronous mark-as-downloaded call returns.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DMSResult
            Get
                ' A failed call throws here, so a dossier is never treated as confirmed unless the
                ' call succeeded.
                Me.RaiseExceptionIfNecessary
                ' Nothing passes through unchanged, and any other type throws
                ' InvalidCastException.
                Return CType(Me.results(0),DMSResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://WincarWS/")>  _
    Public Enum WorkOrderStatus
        
        '''<remarks/>
        Preventivo
        
        '''<remarks/>
        Prenotato
        
        '''<remarks/>
        Accettato
        
        '''<remarks/>
        Inlavorazione
        
        '''<remarks/>
        DaCollaudare
        
        '''<remarks/>
        InConsegna
        
        '''<remarks/>
        Consegnato
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub SendNonCatalogPartsCompletedEventHandler(ByVal sender As Object, ByVal e As SendNonCatalogPartsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://WincarWS/")>  _
    Public Enum PaintType
        
        '''<remarks/>
        UnKnow
        
        '''<remarks/>
        PastelSingleLayer
        
        '''<remarks/>
        PearledSingleLayer
        
        '''<remarks/>
        MetallizedSingleLayer
        
        '''<remarks/>
        MicalizedSingleLayer
        
        '''<remarks/>
        PastelDoubleLayer
        
        '''<remarks/>
        PearledDoubleLayer
        
        '''<remarks/>
        MetallizedDoubleLayer
        
        '''<remarks/>
        MicalizedDoubleLayer
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://WincarWS/")>  _
    Public Enum RecordStatus
        
        '''<remarks/>
        None
        
        '''<remarks/>
        [New]
        
        '''<remarks/>
        Modified
        
        '''<remarks/>
        Deleted
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://WincarWS/")>  _
    Public Enum DamageEstimateTypes
        
        '''<remarks/>
        None
        
        '''<remarks/>
        Carrozzeria
        
        '''<remarks/>
        Meccanica
    End Enum
    
End Namespace
