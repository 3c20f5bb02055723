Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DMS
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://WincarWS/", IsNullable:=false)>  _
    Public Class AuthHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        Private usernameField As String
        
        Private passwordField As String
        
        ''' <summary>
        ''' When a message is read, this collects attributes on the header element that match no
        ''' property. It writes them back when this object is sent again. Nothing writes no extra
        ''' attributes.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        '''<remarks/>
        Public Property Username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class NonCatalogPartDTO
        
        ''' <summary>
        ''' This class has no XmlRoot, so it only travels as an element inside an enclosing message.
        ''' The string codes are omitted when Nothing.
        ''' </summary>
        Private sigiCodeField As String
        
        Private preCodeField As String
        
        Private partCodeField As String
        
        Private partDescriptionField As String
        
        Private languageField As String
        
        ''' <summary>
        ''' Price is always written. NaN and the infinities are written as NaN, INF and -INF rather
        ''' than as numbers.
        ''' </summary>
        Private priceField As Double
        
        '''<remarks/>
        Public Property SigiCode() As String
            Get
                Return Me.sigiCodeField
            End Get
            Set
                Me.sigiCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PreCode() As String
            Get
                Return Me.preCodeField
            End Get
            Set
                Me.preCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PartCode() As String
            Get
                Return Me.partCodeField
            End Get
            Set
                Me.partCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PartDescription() As String
            Get
                Return Me.partDescriptionField
            End Get
            Set
                Me.partDescriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Language() As String
            Get
                Return Me.languageField
            End Get
            Set
                Me.languageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Price() As Double
            Get
                Return Me.priceField
            End Get
            Set
                Me.priceField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DMSLoadNewCustomersResult)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DMSDownloadResult)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DMSUpdateResult))>  _
    Public Class DMSResult
        
        ''' <summary>
        ''' Replies declared as DMSResult can arrive as any of the three subclasses named in the
        ''' XmlInclude attributes, each marked by xsi:type. Dropping one of those attributes makes a
        ''' reply of that type fail to deserialize with an InvalidOperationException. ErrorCode is
        ''' an Integer with no Specified companion, so it is always written, and a reply that omits
        ''' it reads back as 0.
        ''' </summary>
        Private errorCodeField As Integer
        
        Private messageField As String
        
        '''<remarks/>
        Public Property ErrorCode() As Integer
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class DMSLoadNewCustomersResult
        Inherits BRINENOR.DMS.WincarClient.DMS.DMSResult
        
        ''' <summary>
        ''' The list has no XmlArray attributes. It is written as a WebcarCustomerCodeList wrapper
        ''' holding one string element per code. Nothing omits the wrapper and reads back as
        ''' Nothing, while an empty array writes an empty wrapper. Callers must check for Nothing
        ''' before iterating.
        ''' </summary>
        Private webcarCustomerCodeListField() As String
        
        '''<remarks/>
        Public Property WebcarCustomerCodeList() As String()
            Get
                Return Me.webcarCustomerCodeListField
            End Get
            Set
                Me.webcarCustomerCodeListField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class DMSDownloadResult
        Inherits BRINENOR.DMS.WincarClient.DMS.DMSResult
        
        ''' <summary>
        ''' DossierList and CustomerList are Nothing when the reply omits them, not empty arrays.
        ''' Items are written under element names taken from their types, DossierWCDTO and
        ''' CustomerWCDTO.
        ''' </summary>
        Private dossierListField() As DossierWCDTO
        
        Private customerListField() As CustomerWCDTO
        
        '''<remarks/>
        Public Property DossierList() As DossierWCDTO()
            Get
                Return Me.dossierListField
            End Get
            Set
                Me.dossierListField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustomerList() As CustomerWCDTO()
            Get
                Return Me.customerListField
            End Get
            Set
                Me.customerListField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class DossierWCDTO
        Inherits BRINENOR.DMS.WincarClient.DMS.WCDTOBaseOfInt32
        
        ''' <summary>
        ''' Value-type members have no Specified companion, so they are always written. This covers
        ''' this Guid, the Integer ids, the Double amounts, the Boolean flags, the enums and the
        ''' Decimal invoice totals. The service cannot tell an unassigned member from one set to its
        ''' default.
        ''' </summary>
        Private dossierGuidField As System.Guid
        
        ''' <summary>
        ''' Elements are written in the declaration order of these properties. Moving a property
        ''' moves its element, and a schema sequence on the service may then reject the message.
        ''' </summary>
        Private numeroCommessaSRVField As String
        
        ''' <summary>
        ''' This member is marked IsNullable, so Nothing is written as an element with
        ''' xsi:nil="true" rather than left out. The same applies to every Nullable(Of Date) in this
        ''' file. A reply value outside the Int32 range, such as 3000000000, makes deserialization
        ''' fail instead of wrapping.
        ''' </summary>
        Private cusRefEserviceField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Plain strings have no IsNullable setting. Nothing drops the element, while an empty
        ''' string sends an empty one, so the service can tell the two apart.
        ''' </summary>
        Private cusRefDmsField As String
        
        Private numeroSinistroField As String
        
        Private dataSinistroField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' An id left unset is sent as 0, which the service receives the same way as an explicit 0.
        ''' The same holds for IdTipoSinistro, IdPerito, IdAuthority, IdCompagnia and
        ''' IdSopralluogoPresso.
        ''' </summary>
        Private idTipoPraticaField As Integer
        
        Private idTipoSinistroField As Integer
        
        Private codiceCompagniaField As String
        
        Private descrizioneCompagniaField As String
        
        Private codiceCompagniaControparteField As String
        
        Private descrizioneCompagniaControparteField As String
        
        Private codiceAgenziaField As String
        
        Private descrizioneAgenziaField As String
        
        Private codiceIspettoratoField As String
        
        Private descrizioneIspettoratoField As String
        
        ''' <summary>
        ''' Assicurato, Intestatario, Conducente and Cliente are serialized independently, with no
        ''' reference tracking. One CustomerWCDTO assigned to several of them is written once per
        ''' property and read back as separate instances, so an edit to one copy does not reach the
        ''' others.
        ''' </summary>
        Private assicuratoField As CustomerWCDTO
        
        Private numeroPolizzaAssicuratoField As String
        
        Private intestatarioField As CustomerWCDTO
        
        Private conducenteField As CustomerWCDTO
        
        Private idPeritoField As Integer
        
        Private idAuthorityField As Integer
        
        Private idCompagniaField As Integer
        
        Private pneumaticiField As Integer
        
        Private statousoField As String
        
        Private valoreCommercialeField As Double
        
        Private valoreNuovoField As Double
        
        ''' <summary>
        ''' The flag is always written, so a dossier built without setting it sends False.
        ''' </summary>
        Private forzaDegradoUsoField As Boolean
        
        Private valoreRelittoField As Double
        
        Private valoreStimaPerDiffField As Double
        
        Private degradoField As Double
        
        Private valoreAssicuratoField As Double
        
        Private insufficienzaAssicurativaField As Double
        
        Private scopertoPercentualeField As Double
        
        Private scopertoMinimoField As Double
        
        Private franchigiaField As Double
        
        Private dataSopralluogoField As System.Nullable(Of Date)
        
        Private localitaSopralluogoField As String
        
        Private idSopralluogoPressoField As Integer
        
        Private coerenzaDannoField As String
        
        Private ubicazioneDanniField As String
        
        Private statoRiparazioniField As String
        
        Private importoRichiestoField As Double
        
        Private importoConcordatoField As Double
        
        Private giorniFermoTecnicoField As Integer
        
        Private dataIncaricoField As System.Nullable(Of Date)
        
        Private dataPrevistaAccettazioneField As System.Nullable(Of Date)
        
        Private dataAccettazioneField As System.Nullable(Of Date)
        
        Private dataPrevConsField As System.Nullable(Of Date)
        
        Private dataEntrataVeicoloField As System.Nullable(Of Date)
        
        Private dataInizioLavoriField As System.Nullable(Of Date)
        
        Private dataRichAutField As System.Nullable(Of Date)
        
        Private dataAutField As System.Nullable(Of Date)
        
        Private dataAutNegataField As System.Nullable(Of Date)
        
        Private dataTermineLavField As System.Nullable(Of Date)
        
        Private dataRiconsegnaField As System.Nullable(Of Date)
        
        Private dataChiusuraField As System.Nullable(Of Date)
        
        Private noteField As String
        
        ''' <summary>
        ''' Enum values travel by member name. Assigning a number that matches no member of
        ''' DossierStatus makes serialization throw. A name the client enum lacks makes
        ''' deserialization throw. The same holds for DossierType and WorkOrderStatus.
        ''' </summary>
        Private statoField As DossierStatus
        
        Private dossierTypeField As DossierTypes
        
        ''' <summary>
        ''' This is a Long, unlike the Integer id fields. Copying it into an Integer throws an
        ''' OverflowException above 2,147,483,647. EServiceUser has the same width.
        ''' </summary>
        Private eServiceIdField As Long
        
        Private repairerUserField As String
        
        Private clienteField As CustomerWCDTO
        
        Private repairerLicenseCodeField As Integer
        
        Private sincomField As String
        
        Private brandFiatField As String
        
        Private locationField As String
        
        Private siteCodeField As String
        
        Private accCodeField As String
        
        Private eServiceUserField As Long
        
        Private vehicleField As DossierVehicleWCDTO
        
        Private estimateField As DamageEstimateWCDTO
        
        ''' <summary>
        ''' Like the other arrays, this is Nothing when the reply carries no AttachList wrapper.
        ''' Code that walks the attachments has to handle Nothing as well as zero items.
        ''' </summary>
        Private attachListField() As AttachWCDTO
        
        ''' <summary>
        ''' The value is written as xs:dateTime, and the offset written depends on the Date's Kind.
        ''' A Local value carries the machine's offset, a Utc value ends in Z and an Unspecified
        ''' value carries none. PersonWCDTO has its own LastWincarUpdate, and nothing here keeps the
        ''' two in step.
        ''' </summary>
        Private lastWincarUpdateField As System.Nullable(Of Date)
        
        Private workOrderStatusField As WorkOrderStatus
        
        Private codiceMandatoField As String
        
        Private numeroFatturaWincarField As Integer
        
        Private alfaFatturaWincarField As String
        
        Private dataFatturaWincarField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' The invoice amounts are Decimal while the estimate and price amounts are Double. Mixing
        ''' them converts between decimal and binary representation; for example, 0.1 held as a
        ''' Double is not exactly 0.1.
        ''' </summary>
        Private imponibileFatturaWincarField As Decimal
        
        Private ivaFatturaWincarField As Decimal
        
        Private totaleFatturaWincarField As Decimal
        
        '''<remarks/>
        Public Property DossierGuid() As System.Guid
            Get
                Return Me.dossierGuidField
            End Get
            Set
                Me.dossierGuidField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroCommessaSRV() As String
            Get
                Return Me.numeroCommessaSRVField
            End Get
            Set
                Me.numeroCommessaSRVField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property CusRefEservice() As System.Nullable(Of Integer)
            Get
                Return Me.cusRefEserviceField
            End Get
            Set
                Me.cusRefEserviceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CusRefDms() As String
            Get
                Return Me.cusRefDmsField
            End Get
            Set
                Me.cusRefDmsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroSinistro() As String
            Get
                Return Me.numeroSinistroField
            End Get
            Set
                Me.numeroSinistroField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataSinistro() As System.Nullable(Of Date)
            Get
                Return Me.dataSinistroField
            End Get
            Set
                Me.dataSinistroField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdTipoPratica() As Integer
            Get
                Return Me.idTipoPraticaField
            End Get
            Set
                Me.idTipoPraticaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdTipoSinistro() As Integer
            Get
                Return Me.idTipoSinistroField
            End Get
            Set
                Me.idTipoSinistroField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CodiceCompagnia() As String
            Get
                Return Me.codiceCompagniaField
            End Get
            Set
                Me.codiceCompagniaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DescrizioneCompagnia() As String
            Get
                Return Me.descrizioneCompagniaField
            End Get
            Set
                Me.descrizioneCompagniaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CodiceCompagniaControparte() As String
            Get
                Return Me.codiceCompagniaControparteField
            End Get
            Set
                Me.codiceCompagniaControparteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DescrizioneCompagniaControparte() As String
            Get
                Return Me.descrizioneCompagniaControparteField
            End Get
            Set
                Me.descrizioneCompagniaControparteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CodiceAgenzia() As String
            Get
                Return Me.codiceAgenziaField
            End Get
            Set
                Me.codiceAgenziaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DescrizioneAgenzia() As String
            Get
                Return Me.descrizioneAgenziaField
            End Get
            Set
                Me.descrizioneAgenziaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CodiceIspettorato() As String
            Get
                Return Me.codiceIspettoratoField
            End Get
            Set
                Me.codiceIspettoratoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DescrizioneIspettorato() As String
            Get
                Return Me.descrizioneIspettoratoField
            End Get
            Set
                Me.descrizioneIspettoratoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Assicurato() As CustomerWCDTO
            Get
                Return Me.assicuratoField
            End Get
            Set
                Me.assicuratoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroPolizzaAssicurato() As String
            Get
                Return Me.numeroPolizzaAssicuratoField
            End Get
            Set
                Me.numeroPolizzaAssicuratoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Intestatario() As CustomerWCDTO
            Get
                Return Me.intestatarioField
            End Get
            Set
                Me.intestatarioField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Conducente() As CustomerWCDTO
            Get
                Return Me.conducenteField
            End Get
            Set
                Me.conducenteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdPerito() As Integer
            Get
                Return Me.idPeritoField
            End Get
            Set
                Me.idPeritoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdAuthority() As Integer
            Get
                Return Me.idAuthorityField
            End Get
            Set
                Me.idAuthorityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdCompagnia() As Integer
            Get
                Return Me.idCompagniaField
            End Get
            Set
                Me.idCompagniaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Pneumatici() As Integer
            Get
                Return Me.pneumaticiField
            End Get
            Set
                Me.pneumaticiField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Statouso() As String
            Get
                Return Me.statousoField
            End Get
            Set
                Me.statousoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValoreCommerciale() As Double
            Get
                Return Me.valoreCommercialeField
            End Get
            Set
                Me.valoreCommercialeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValoreNuovo() As Double
            Get
                Return Me.valoreNuovoField
            End Get
            Set
                Me.valoreNuovoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ForzaDegradoUso() As Boolean
            Get
                Return Me.forzaDegradoUsoField
            End Get
            Set
                Me.forzaDegradoUsoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValoreRelitto() As Double
            Get
                Return Me.valoreRelittoField
            End Get
            Set
                Me.valoreRelittoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValoreStimaPerDiff() As Double
            Get
                Return Me.valoreStimaPerDiffField
            End Get
            Set
                Me.valoreStimaPerDiffField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Degrado() As Double
            Get
                Return Me.degradoField
            End Get
            Set
                Me.degradoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValoreAssicurato() As Double
            Get
                Return Me.valoreAssicuratoField
            End Get
            Set
                Me.valoreAssicuratoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InsufficienzaAssicurativa() As Double
            Get
                Return Me.insufficienzaAssicurativaField
            End Get
            Set
                Me.insufficienzaAssicurativaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ScopertoPercentuale() As Double
            Get
                Return Me.scopertoPercentualeField
            End Get
            Set
                Me.scopertoPercentualeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ScopertoMinimo() As Double
            Get
                Return Me.scopertoMinimoField
            End Get
            Set
                Me.scopertoMinimoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Franchigia() As Double
            Get
                Return Me.franchigiaField
            End Get
            Set
                Me.franchigiaField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataSopralluogo() As System.Nullable(Of Date)
            Get
                Return Me.dataSopralluogoField
            End Get
            Set
                Me.dataSopralluogoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LocalitaSopralluogo() As String
            Get
                Return Me.localitaSopralluogoField
            End Get
            Set
                Me.localitaSopralluogoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdSopralluogoPresso() As Integer
            Get
                Return Me.idSopralluogoPressoField
            End Get
            Set
                Me.idSopralluogoPressoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CoerenzaDanno() As String
            Get
                Return Me.coerenzaDannoField
            End Get
            Set
                Me.coerenzaDannoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UbicazioneDanni() As String
            Get
                Return Me.ubicazioneDanniField
            End Get
            Set
                Me.ubicazioneDanniField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StatoRiparazioni() As String
            Get
                Return Me.statoRiparazioniField
            End Get
            Set
                Me.statoRiparazioniField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ImportoRichiesto() As Double
            Get
                Return Me.importoRichiestoField
            End Get
            Set
                Me.importoRichiestoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ImportoConcordato() As Double
            Get
                Return Me.importoConcordatoField
            End Get
            Set
                Me.importoConcordatoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GiorniFermoTecnico() As Integer
            Get
                Return Me.giorniFermoTecnicoField
            End Get
            Set
                Me.giorniFermoTecnicoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataIncarico() As System.Nullable(Of Date)
            Get
                Return Me.dataIncaricoField
            End Get
            Set
                Me.dataIncaricoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataPrevistaAccettazione() As System.Nullable(Of Date)
            Get
                Return Me.dataPrevistaAccettazioneField
            End Get
            Set
                Me.dataPrevistaAccettazioneField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataAccettazione() As System.Nullable(Of Date)
            Get
                Return Me.dataAccettazioneField
            End Get
            Set
                Me.dataAccettazioneField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataPrevCons() As System.Nullable(Of Date)
            Get
                Return Me.dataPrevConsField
            End Get
            Set
                Me.dataPrevConsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataEntrataVeicolo() As System.Nullable(Of Date)
            Get
                Return Me.dataEntrataVeicoloField
            End Get
            Set
                Me.dataEntrataVeicoloField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataInizioLavori() As System.Nullable(Of Date)
            Get
                Return Me.dataInizioLavoriField
            End Get
            Set
                Me.dataInizioLavoriField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataRichAut() As System.Nullable(Of Date)
            Get
                Return Me.dataRichAutField
            End Get
            Set
                Me.dataRichAutField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataAut() As System.Nullable(Of Date)
            Get
                Return Me.dataAutField
            End Get
            Set
                Me.dataAutField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataAutNegata() As System.Nullable(Of Date)
            Get
                Return Me.dataAutNegataField
            End Get
            Set
                Me.dataAutNegataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataTermineLav() As System.Nullable(Of Date)
            Get
                Return Me.dataTermineLavField
            End Get
            Set
                Me.dataTermineLavField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataRiconsegna() As System.Nullable(Of Date)
            Get
                Return Me.dataRiconsegnaField
            End Get
            Set
                Me.dataRiconsegnaField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataChiusura() As System.Nullable(Of Date)
            Get
                Return Me.dataChiusuraField
            End Get
            Set
                Me.dataChiusuraField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Note() As String
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Stato() As DossierStatus
            Get
                Return Me.statoField
            End Get
            Set
                Me.statoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DossierType() As DossierTypes
            Get
                Return Me.dossierTypeField
            End Get
            Set
                Me.dossierTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EServiceId() As Long
            Get
                Return Me.eServiceIdField
            End Get
            Set
                Me.eServiceIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RepairerUser() As String
            Get
                Return Me.repairerUserField
            End Get
            Set
                Me.repairerUserField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Cliente() As CustomerWCDTO
            Get
                Return Me.clienteField
            End Get
            Set
                Me.clienteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RepairerLicenseCode() As Integer
            Get
                Return Me.repairerLicenseCodeField
            End Get
            Set
                Me.repairerLicenseCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Sincom() As String
            Get
                Return Me.sincomField
            End Get
            Set
                Me.sincomField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BrandFiat() As String
            Get
                Return Me.brandFiatField
            End Get
            Set
                Me.brandFiatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Location() As String
            Get
                Return Me.locationField
            End Get
            Set
                Me.locationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SiteCode() As String
            Get
                Return Me.siteCodeField
            End Get
            Set
                Me.siteCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AccCode() As String
            Get
                Return Me.accCodeField
            End Get
            Set
                Me.accCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EServiceUser() As Long
            Get
                Return Me.eServiceUserField
            End Get
            Set
                Me.eServiceUserField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Vehicle() As DossierVehicleWCDTO
            Get
                Return Me.vehicleField
            End Get
            Set
                Me.vehicleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Estimate() As DamageEstimateWCDTO
            Get
                Return Me.estimateField
            End Get
            Set
                Me.estimateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AttachList() As AttachWCDTO()
            Get
                Return Me.attachListField
            End Get
            Set
                Me.attachListField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property LastWincarUpdate() As System.Nullable(Of Date)
            Get
                Return Me.lastWincarUpdateField
            End Get
            Set
                Me.lastWincarUpdateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WorkOrderStatus() As WorkOrderStatus
            Get
                Return Me.workOrderStatusField
            End Get
            Set
                Me.workOrderStatusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CodiceMandato() As String
            Get
                Return Me.codiceMandatoField
            End Get
            Set
                Me.codiceMandatoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroFatturaWincar() As Integer
            Get
                Return Me.numeroFatturaWincarField
            End Get
            Set
                Me.numeroFatturaWincarField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AlfaFatturaWincar() As String
            Get
                Return Me.alfaFatturaWincarField
            End Get
            Set
                Me.alfaFatturaWincarField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property DataFatturaWincar() As System.Nullable(Of Date)
            Get
                Return Me.dataFatturaWincarField
            End Get
            Set
                Me.dataFatturaWincarField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ImponibileFatturaWincar() As Decimal
            Get
                Return Me.imponibileFatturaWincarField
            End Get
            Set
                Me.imponibileFatturaWincarField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IvaFatturaWincar() As Decimal
            Get
                Return Me.ivaFatturaWincarField
            End Get
            Set
                Me.ivaFatturaWincarField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TotaleFatturaWincar() As Decimal
            Get
                Return Me.totaleFatturaWincarField
            End Get
            Set
                Me.totaleFatturaWincarField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class CustomerWCDTO
        Inherits BRINENOR.DMS.WincarClient.DMS.PersonWCDTO
        
        ''' <summary>
        ''' Each of the six channels pairs an always-written Boolean with a nullable date, and the
        ''' date is sent as xsi:nil when Nothing. Nothing in this class forces a granted flag to
        ''' have a date, or a date to have a granted flag.
        ''' </summary>
        Private privacyChannelOneGrantedField As Boolean
        
        Private privacyChannelOneDateField As System.Nullable(Of Date)
        
        Private privacyChannelTwoGrantedField As Boolean
        
        Private privacyChannelTwoDateField As System.Nullable(Of Date)
        
        Private privacyChannelThreeGrantedField As Boolean
        
        Private privacyChannelThreeDateField As System.Nullable(Of Date)
        
        Private privacyChannelFourGrantedField As Boolean
        
        Private privacyChannelFourDateField As System.Nullable(Of Date)
        
        Private privacyChannelFiveGrantedField As Boolean
        
        Private privacyChannelFiveDateField As System.Nullable(Of Date)
        
        Private privacyChannelSixGrantedField As Boolean
        
        Private privacyChannelSixDateField As System.Nullable(Of Date)
        
        '''<remarks/>
        Public Property PrivacyChannelOneGranted() As Boolean
            Get
                Return Me.privacyChannelOneGrantedField
            End Get
            Set
                Me.privacyChannelOneGrantedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property PrivacyChannelOneDate() As System.Nullable(Of Date)
            Get
                Return Me.privacyChannelOneDateField
            End Get
            Set
                Me.privacyChannelOneDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrivacyChannelTwoGranted() As Boolean
            Get
                Return Me.privacyChannelTwoGrantedField
            End Get
            Set
                Me.privacyChannelTwoGrantedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property PrivacyChannelTwoDate() As System.Nullable(Of Date)
            Get
                Return Me.privacyChannelTwoDateField
            End Get
            Set
                Me.privacyChannelTwoDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrivacyChannelThreeGranted() As Boolean
            Get
                Return Me.privacyChannelThreeGrantedField
            End Get
            Set
                Me.privacyChannelThreeGrantedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property PrivacyChannelThreeDate() As System.Nullable(Of Date)
            Get
                Return Me.privacyChannelThreeDateField
            End Get
            Set
                Me.privacyChannelThreeDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrivacyChannelFourGranted() As Boolean
            Get
                Return Me.privacyChannelFourGrantedField
            End Get
            Set
                Me.privacyChannelFourGrantedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property PrivacyChannelFourDate() As System.Nullable(Of Date)
            Get
                Return Me.privacyChannelFourDateField
            End Get
            Set
                Me.privacyChannelFourDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrivacyChannelFiveGranted() As Boolean
            Get
                Return Me.privacyChannelFiveGrantedField
            End Get
            Set
                Me.privacyChannelFiveGrantedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property PrivacyChannelFiveDate() As System.Nullable(Of Date)
            Get
                Return Me.privacyChannelFiveDateField
            End Get
            Set
                Me.privacyChannelFiveDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrivacyChannelSixGranted() As Boolean
            Get
                Return Me.privacyChannelSixGrantedField
            End Get
            Set
                Me.privacyChannelSixGrantedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property PrivacyChannelSixDate() As System.Nullable(Of Date)
            Get
                Return Me.privacyChannelSixDateField
            End Get
            Set
                Me.privacyChannelSixDateField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomerWCDTO))>  _
    Public Class PersonWCDTO
        Inherits BRINENOR.DMS.WincarClient.DMS.WCDTOBaseOfInt32
        
        ''' <summary>
        ''' A member typed PersonWCDTO may carry a CustomerWCDTO, marked by xsi:type through the
        ''' XmlInclude above. RepairerLicenseCode, EServiceId and LastWincarUpdate share names with
        ''' DossierWCDTO members but are separate values on the wire.
        ''' </summary>
        Private repairerLicenseCodeField As Integer
        
        ''' <summary>
        ''' Deletion is carried as a flag on the record itself. Because the Boolean is always
        ''' written, a record whose flag was never set arrives as not deleted.
        ''' </summary>
        Private isDeletedField As Boolean
        
        Private isIndividualField As Boolean
        
        Private eServiceIdField As Long
        
        Private lastNameField As String
        
        Private firstNameField As String
        
        Private addressField As String
        
        Private cityField As String
        
        Private provinceField As String
        
        Private zipField As String
        
        Private phoneNumberField As String
        
        Private mobileNumberField As String
        
        Private faxNumberField As String
        
        Private eMailField As String
        
        Private birthPlaceField As String
        
        ''' <summary>
        ''' Nothing is sent as xsi:nil, so a missing birth date reaches the service as an explicit
        ''' empty value rather than an absent element.
        ''' </summary>
        Private birthDateField As System.Nullable(Of Date)
        
        Private fiscalCodeField As String
        
        Private vatCodeField As String
        
        Private lastWincarUpdateField As System.Nullable(Of Date)
        
        '''<remarks/>
        Public Property RepairerLicenseCode() As Integer
            Get
                Return Me.repairerLicenseCodeField
            End Get
            Set
                Me.repairerLicenseCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsDeleted() As Boolean
            Get
                Return Me.isDeletedField
            End Get
            Set
                Me.isDeletedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsIndividual() As Boolean
            Get
                Return Me.isIndividualField
            End Get
            Set
                Me.isIndividualField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EServiceId() As Long
            Get
                Return Me.eServiceIdField
            End Get
            Set
                Me.eServiceIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastName() As String
            Get
                Return Me.lastNameField
            End Get
            Set
                Me.lastNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FirstName() As String
            Get
                Return Me.firstNameField
            End Get
            Set
                Me.firstNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Address() As String
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Province() As String
            Get
                Return Me.provinceField
            End Get
            Set
                Me.provinceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Zip() As String
            Get
                Return Me.zipField
            End Get
            Set
                Me.zipField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PhoneNumber() As String
            Get
                Return Me.phoneNumberField
            End Get
            Set
                Me.phoneNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MobileNumber() As String
            Get
                Return Me.mobileNumberField
            End Get
            Set
                Me.mobileNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FaxNumber() As String
            Get
                Return Me.faxNumberField
            End Get
            Set
                Me.faxNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property eMail() As String
            Get
                ' The property name is the XML element name, including the lower-case first letter
                ' here. Renaming this or any other property changes what the service receives.
                Return Me.eMailField
            End Get
            Set
                Me.eMailField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BirthPlace() As String
            Get
                Return Me.birthPlaceField
            End Get
            Set
                Me.birthPlaceField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property BirthDate() As System.Nullable(Of Date)
            Get
                Return Me.birthDateField
            End Get
            Set
                Me.birthDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FiscalCode() As String
            Get
                Return Me.fiscalCodeField
            End Get
            Set
                Me.fiscalCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VatCode() As String
            Get
                Return Me.vatCodeField
            End Get
            Set
                Me.vatCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property LastWincarUpdate() As System.Nullable(Of Date)
            Get
                Return Me.lastWincarUpdateField
            End Get
            Set
                Me.lastWincarUpdateField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DamageEstimateWCDTO)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DossierWCDTO)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PersonWCDTO)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomerWCDTO))>  _
    Public MustInherit Class WCDTOBaseOfInt32
        
        ''' <summary>
        ''' The class is MustInherit, so the serializer can only build one of the included
        ''' subclasses. An element declared as this type must carry an xsi:type naming one of them.
        ''' A new subclass needs its own XmlInclude here before it can travel as the base type.
        ''' </summary>
        Private idField As Integer
        
        '''<remarks/>
        Public Property Id() As Integer
            Get
                ' Base members are written before subclass members, so Id comes first in every
                ' dossier, person and customer element. It is always written and reads back as 0
                ' when the element is absent.
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class
    
End Namespace
