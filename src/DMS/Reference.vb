' Defines the XML-serializable message types, enums, callback delegates and completion-argument
' classes that a SOAP client in the DMS namespace exchanges with a remote web service. Each data
' class is a set of private fields behind get/set properties with no logic, so its XML shape is
' fixed entirely by property names, declared types and the System.Xml.Serialization attributes.
' Result classes derive from DMSResult, and entity classes derive from one of two MustInherit Id
' bases. XmlInclude lists on DMSResult, PersonWCDTO and the two Id bases let a member declared as
' a base type carry one of the listed subclasses. AuthHeader travels as a SOAP header, and each
' completion-argument class returns an asynchronous call's first result as a typed value. Option
' Strict Off lets the CType casts and any implicit narrowing between the Double, Decimal, Integer
' and Long members compile, so mismatches surface only at run time.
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
        
        ''' <summary>
        ''' Because AuthHeader derives from SoapHeader, an instance is written as a single element
        ''' inside the SOAP Header. XmlRoot names that element after the class and places it in the
        ''' service's XML namespace, and IsNullable false means the header has no xsi:nil form. This
        ''' field becomes the Username child element.
        ''' </summary>
        Private usernameField As String
        
        ''' <summary>
        ''' The password is stored and serialized exactly as assigned, as the Password child
        ''' element. This class applies no encoding, hashing or length check to it.
        ''' </summary>
        Private passwordField As String
        
        ''' <summary>
        ''' This field receives every attribute on the header element that is not mapped by a member
        ''' of this class or of its SoapHeader base. Unknown attributes therefore survive a read and
        ''' are written back on the next serialization. Nothing means there are no extra attributes.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        '''<remarks/>
        Public Property Username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                ' No trimming or validation happens here. Assigning Nothing, unlike assigning an
                ' empty string, makes the serializer leave the Username element out, because this
                ' member has no IsNullable flag.
                Me.usernameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                ' Nothing in this class copies or clears the value. An AuthHeader instance that is
                ' reused therefore carries this password on every call until someone assigns a new
                ' one.
                Me.passwordField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                ' The stored array itself is returned, not a copy. A caller that edits its
                ' elements changes what the next serialization writes.
                Return Me.anyAttrField
            End Get
            Set
                ' Assigning replaces the whole set of extra attributes. To add one while keeping
                ' the others, read the array, build a longer one and assign that.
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
        ''' This is a standalone complex type in the service namespace, with no base class and no
        ''' XmlInclude, so it carries only its own six properties. A string field that is Nothing is
        ''' left out of the XML entirely, while an empty string is written as an empty element.
        ''' </summary>
        Private sigiCodeField As String
        
        Private preCodeField As String
        
        Private partCodeField As String
        
        Private partDescriptionField As String
        
        Private languageField As String
        
        ''' <summary>
        ''' This price is a Double, unlike the Decimal prices on estimate detail rows. Copying
        ''' between the two converts implicitly under Option Strict Off, and a NaN or infinite
        ''' Double throws OverflowException when converted to Decimal.
        ''' </summary>
        Private priceField As Double
        
        '''<remarks/>
        Public Property SigiCode() As String
            Get
                Return Me.sigiCodeField
            End Get
            Set
                ' None of the three code strings checks the others. Each setter stores its value
                ' alone, so the codes can be empty, duplicated or mutually inconsistent without
                ' any error here.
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
                ' The language is kept as free text. Nothing here restricts it to a fixed set of
                ' codes or normalises its case.
                Me.languageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Price() As Double
            Get
                Return Me.priceField
            End Get
            Set
                ' Binary floating point cannot hold most decimal fractions exactly. For example,
                ' 0.1 plus 0.2 stored here reads back as 0.30000000000000004, and that full value
                ' is what the serializer writes.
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
        ''' DMSResult is the base result type. Its XmlInclude list names DMSLoadNewCustomersResult,
        ''' DMSDownloadResult and DMSUpdateResult, so a response member declared as DMSResult can
        ''' arrive as one of these, marked with xsi:type, and deserialize as that subclass. Through
        ''' a DMSResult-typed member, the serializer recognizes only the subclasses named in that
        ''' list.
        ''' </summary>
        Private errorCodeField As Integer
        
        ''' <summary>
        ''' The message travels alongside the error code, but the two are set independently. Nothing
        ''' here guarantees that a message accompanies a non-zero code, or that a message implies
        ''' one.
        ''' </summary>
        Private messageField As String
        
        '''<remarks/>
        Public Property ErrorCode() As Integer
            Get
                Return Me.errorCodeField
            End Get
            Set
                ' ErrorCode is a plain Integer, so an absent element leaves it at 0 after
                ' deserialization, the same value an explicit 0 produces. This property cannot
                ' tell the two cases apart.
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
        ''' This class inherits ErrorCode and Message through the fully qualified DMSResult and adds
        ''' one array of customer codes. The array is serialized as a wrapper element holding one
        ''' string child element per code.
        ''' </summary>
        Private webcarCustomerCodeListField() As String
        
        '''<remarks/>
        Public Property WebcarCustomerCodeList() As String()
            Get
                ' The field starts as Nothing, so code reading this property has to cope with
                ' Nothing as well as with a zero-length array.
                Return Me.webcarCustomerCodeListField
            End Get
            Set
                ' Duplicates and empty entries are stored exactly as given. The setter does no
                ' de-duplication or filtering.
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
        ''' A single download response can carry dossiers and customers together. The two arrays are
        ''' independent and either may be Nothing. Each dossier also holds its own CustomerWCDTO
        ''' references, which are separate objects from those in CustomerList.
        ''' </summary>
        Private dossierListField() As DossierWCDTO
        
        ''' <summary>
        ''' This array is declared as CustomerWCDTO, the most derived person type shown. Each
        ''' element therefore deserializes with the six privacy channel pairs as well as the
        ''' inherited person fields.
        ''' </summary>
        Private customerListField() As CustomerWCDTO
        
        '''<remarks/>
        Public Property DossierList() As DossierWCDTO()
            Get
                Return Me.dossierListField
            End Get
            Set
                ' The serializer creates a fresh DossierWCDTO for each element. Two identical
                ' dossiers in the XML become two objects that compare unequal by reference.
                Me.dossierListField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustomerList() As CustomerWCDTO()
            Get
                Return Me.customerListField
            End Get
            Set
                ' Assigning replaces the array reference. The previous array is neither merged in
                ' nor copied.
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
        ''' DossierWCDTO is the largest entity. It inherits an Integer Id from WCDTOBaseOfInt32 and
        ''' adds identifiers, four customer references, many amounts, a run of nullable dates, a
        ''' vehicle, an estimate, attachments and invoice figures. Value-type members (Integer,
        ''' Long, Double, Decimal, Boolean, enums) are always written, and they read back as 0,
        ''' False or the first enum member when their element is absent. The Guid in this field is
        ''' written in its standard hyphenated 36-character text form.
        ''' </summary>
        Private dossierGuidField As System.Guid
        
        Private numeroCommessaSRVField As String
        
        ''' <summary>
        ''' This is a nullable Integer marked IsNullable, so the XML can distinguish "no value"
        ''' (xsi:nil) from 0. DriverSyncResult declares a member of the same name as a plain
        ''' Integer. Copying from here into that member therefore needs HasValue or
        ''' GetValueOrDefault, which yields 0 for Nothing. An implicit conversion of Nothing throws
        ''' InvalidOperationException.
        ''' </summary>
        Private cusRefEserviceField As System.Nullable(Of Integer)
        
        Private cusRefDmsField As String
        
        Private numeroSinistroField As String
        
        ''' <summary>
        ''' For example, when this field is left as Nothing, the serializer writes an empty
        ''' DataSinistro element with xsi:nil set to true. Reading that element back gives Nothing
        ''' again, not the Date default.
        ''' </summary>
        Private dataSinistroField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' These two ids are plain Integers, so 0 is both their default and what an absent element
        ''' produces. A real 0 from the service cannot be distinguished from a missing one.
        ''' </summary>
        Private idTipoPraticaField As Integer
        
        Private idTipoSinistroField As Integer
        
        ''' <summary>
        ''' Each code string from here on is paired with a description string, but every pair is
        ''' stored independently. Changing a code does not update or clear its description, and no
        ''' lookup fills one from the other.
        ''' </summary>
        Private codiceCompagniaField As String
        
        Private descrizioneCompagniaField As String
        
        Private codiceCompagniaControparteField As String
        
        Private descrizioneCompagniaControparteField As String
        
        Private codiceAgenziaField As String
        
        Private descrizioneAgenziaField As String
        
        Private codiceIspettoratoField As String
        
        Private descrizioneIspettoratoField As String
        
        ''' <summary>
        ''' The customer members hold object references, not copies. The same CustomerWCDTO can be
        ''' assigned to several of them, and the serializer then writes its data once under each
        ''' element name, because XmlSerializer does not track shared references.
        ''' </summary>
        Private assicuratoField As CustomerWCDTO
        
        Private numeroPolizzaAssicuratoField As String
        
        Private intestatarioField As CustomerWCDTO
        
        ''' <summary>
        ''' A customer member left as Nothing is simply omitted from the XML, since these members
        ''' have no IsNullable flag, and reading back leaves it Nothing. After a read, each customer
        ''' member is a distinct object even if the XML repeated identical data.
        ''' </summary>
        Private conducenteField As CustomerWCDTO
        
        ''' <summary>
        ''' Several Integer ids sit side by side with no cross-checks. The setters accept negative
        ''' numbers as readily as positive ones, and none of these ids is checked against the
        ''' inherited Id.
        ''' </summary>
        Private idPeritoField As Integer
        
        Private idAuthorityField As Integer
        
        Private idCompagniaField As Integer
        
        Private pneumaticiField As Integer
        
        Private statousoField As String
        
        ''' <summary>
        ''' The Double amounts from here to the end of this group are stored exactly as assigned.
        ''' None is computed from another in this class, so any arithmetic relation between them
        ''' holds only if the caller maintains it.
        ''' </summary>
        Private valoreCommercialeField As Double
        
        Private valoreNuovoField As Double
        
        ''' <summary>
        ''' This Boolean is written as true or false on every serialization. False is both its
        ''' default and what an absent element produces.
        ''' </summary>
        Private forzaDegradoUsoField As Boolean
        
        Private valoreRelittoField As Double
        
        Private valoreStimaPerDiffField As Double
        
        Private degradoField As Double
        
        Private valoreAssicuratoField As Double
        
        Private insufficienzaAssicurativaField As Double
        
        ''' <summary>
        ''' No range check applies to this or the neighbouring Double amounts. Negative values and
        ''' values above 100 are stored unchanged.
        ''' </summary>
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
        
        ''' <summary>
        ''' The nullable dates from here to the closing one are independent of one another. The
        ''' class does not check their order or require any of them, so a date named later may hold
        ''' an earlier value than one before it, or be set while earlier ones are Nothing.
        ''' </summary>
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
        ''' The default is DossierStatus.None, value 0. The enum is serialized by member name, so
        ''' Authorized (value 3) goes out as the text Authorized, not as 3, and Closed is value 5.
        ''' </summary>
        Private statoField As DossierStatus
        
        ''' <summary>
        ''' The default is DossierTypes.None (0), with BodyShop 1 and Mechanical 2. The estimate's
        ''' own Type member uses a different enum, DamageEstimateTypes, and nothing here keeps the
        ''' two consistent.
        ''' </summary>
        Private dossierTypeField As DossierTypes
        
        ''' <summary>
        ''' This id is a Long, while the inherited Id is an Integer. Assigning this value to Id
        ''' compiles under Option Strict Off but throws OverflowException once the value exceeds
        ''' 2,147,483,647.
        ''' </summary>
        Private eServiceIdField As Long
        
        Private repairerUserField As String
        
        ''' <summary>
        ''' This is a fourth customer reference alongside the three earlier ones. The references are
        ''' unrelated, so they may point to one shared object or to different ones.
        ''' </summary>
        Private clienteField As CustomerWCDTO
        
        ''' <summary>
        ''' PersonWCDTO has a member of the same name, stored separately on each person. Setting the
        ''' value here does not propagate to Cliente or to the other customer members.
        ''' </summary>
        Private repairerLicenseCodeField As Integer
        
        Private sincomField As String
        
        Private brandFiatField As String
        
        Private locationField As String
        
        Private siteCodeField As String
        
        Private accCodeField As String
        
        Private eServiceUserField As Long
        
        ''' <summary>
        ''' A Nothing vehicle means no vehicle element is written. DossierVehicleWCDTO has no base
        ''' class and no XmlInclude, so only its own members travel.
        ''' </summary>
        Private vehicleField As DossierVehicleWCDTO
        
        ''' <summary>
        ''' DamageEstimateWCDTO derives from WCDTOBaseOfInt32, whose XmlInclude list names it. The
        ''' same estimate object can therefore also be serialized through a member typed as that
        ''' base.
        ''' </summary>
        Private estimateField As DamageEstimateWCDTO
        
        ''' <summary>
        ''' Each AttachWCDTO has its own DossierId. Nothing here sets that id to this dossier's Id
        ''' when an attachment is added to the array, so the values are only as consistent as the
        ''' caller makes them.
        ''' </summary>
        Private attachListField() As AttachWCDTO
        
        ''' <summary>
        ''' PersonWCDTO has a timestamp of the same name. The dossier's value and each person's
        ''' value are stored separately and are never synchronized here.
        ''' </summary>
        Private lastWincarUpdateField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' The property below shares its name with the WorkOrderStatus enum. Its default is the
        ''' enum's first member, Preventivo (value 0), so a dossier read from XML without this
        ''' element reports that status. The last member, Consegnato, is value 6.
        ''' </summary>
        Private workOrderStatusField As WorkOrderStatus
        
        Private codiceMandatoField As String
        
        ''' <summary>
        ''' This invoice number is an Integer, while the letter part beside it is a separate string.
        ''' Nothing here formats the two together.
        ''' </summary>
        Private numeroFatturaWincarField As Integer
        
        Private alfaFatturaWincarField As String
        
        Private dataFatturaWincarField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' The three Decimal invoice amounts are independent, and nothing here derives the third
        ''' from the first two. Assigning 100.00 and 22.00 to the first two leaves the third at
        ''' whatever was set, 0 by default.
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
                ' Any Guid is accepted, including one already used by another dossier. No
                ' uniqueness check exists in this class.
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
                ' This returns a Nullable. Test HasValue before reading Value, because Value on
                ' Nothing throws InvalidOperationException.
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
                ' An undefined numeric value, such as CType(99, DossierStatus), is stored here
                ' without complaint. It then makes the serializer throw InvalidOperationException,
                ' because there is no member name to write for it.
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
                ' The array reference is stored as given. Later edits to the caller's array
                ' elements therefore show up in this dossier too.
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
                ' A Date carries a Kind. A Local value is written with its UTC offset, a Utc value
                ' with a trailing Z, and an Unspecified value with neither, so the same clock time
                ' can reach the service with different meanings.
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
                ' Decimal keeps the exact scaled value, so 122.10 is written as 122.10, without
                ' the binary rounding the Double members show.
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
        ''' CustomerWCDTO extends PersonWCDTO with six privacy channels, each a Boolean flag plus a
        ''' nullable date. The flag is always serialized, while the date is written as xsi:nil when
        ''' it is Nothing. The pairs are independent: setting a flag does not stamp its date, and
        ''' clearing a flag does not clear its date.
        ''' </summary>
        Private privacyChannelOneGrantedField As Boolean
        
        ''' <summary>
        ''' For example, granting channel one without setting this date writes the flag as true and
        ''' this element as nil. A later read returns True and Nothing.
        ''' </summary>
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
                ' No event fires and no timestamp is set by this setter. Code that records when a
                ' flag changes has to assign the matching date itself.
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
                ' The channels are six distinct properties, not an array. Code that handles all of
                ' them must name each pair explicitly.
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
        ''' PersonWCDTO is the base of CustomerWCDTO, and its XmlInclude names that subclass, so a
        ''' member typed PersonWCDTO may carry a customer. It inherits the Integer Id from
        ''' WCDTOBaseOfInt32 and adds a repairer code, two flags, a Long id, contact and address
        ''' strings, birth data, FiscalCode and VatCode strings, and an update timestamp.
        ''' </summary>
        Private repairerLicenseCodeField As Integer
        
        ''' <summary>
        ''' This is only a flag. Setting it does not remove the object from any array that holds it,
        ''' and a person marked deleted still serializes all of its fields.
        ''' </summary>
        Private isDeletedField As Boolean
        
        ''' <summary>
        ''' Nothing ties this flag to which name or code fields are filled. Individuals and
        ''' non-individuals carry the same set of members.
        ''' </summary>
        Private isIndividualField As Boolean
        
        ''' <summary>
        ''' This Long is separate from the dossier's member of the same name. Assigning it to the
        ''' inherited Integer Id overflows past 2,147,483,647.
        ''' </summary>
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
        
        Private birthDateField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' The fiscal and VAT code fields are stored as free text, with no format, length or
        ''' checksum test.
        ''' </summary>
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
                ' The property name starts with a lower-case letter, and the XML element name is
                ' taken from it, so the element is eMail, not EMail. XML names are case-sensitive,
                ' so renaming this property changes what goes over the wire.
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
                ' Any Date is accepted, including a future one. Nothing writes a nil element
                ' instead of a date.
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
        ''' Because the class is MustInherit, it is never instantiated on its own. Its XmlInclude
        ''' list names DamageEstimateWCDTO, DossierWCDTO, PersonWCDTO and CustomerWCDTO, the four
        ''' types that can appear where this base is declared. Id here is an Integer (-2,147,483,648
        ''' to 2,147,483,647), unlike the Long Id of WCDTOBaseOfInt64.
        ''' </summary>
        Private idField As Integer
        
        '''<remarks/>
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                ' Id defaults to 0 and has no uniqueness check. Two objects can share an Id, so
                ' code that uses it as a dictionary key must handle duplicates.
                Me.idField = value
            End Set
        End Property
    End Class
    

    ''' <summary>
    ''' DamageEstimateWCDTO holds one estimate: header values, an array of detail rows, an array of
    ''' inconvenience rows, and many time, rate, percentage and money members. Members whose names
    ''' end in Perc, and the time members, are Double, while those whose names contain Amount or
    ''' Cost are Decimal. No total is derived here; each property stores what is assigned, so sums
    ''' stay consistent with the rows only if the caller computes them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class DamageEstimateWCDTO
        Inherits WCDTOBaseOfInt32

        Private invoiceIdField As Integer

        ''' <summary>
        ''' This is a plain Date, not a nullable one. An estimate whose date was never set is
        ''' therefore written as 0001-01-01T00:00:00, the Date default, rather than omitted.
        ''' </summary>
        Private creationDateField As Date

        ''' <summary>
        ''' DamageEstimateTypes defaults to None (0), with Carrozzeria 1 and Meccanica 2. Values go
        ''' over the wire as member names.
        ''' </summary>
        Private typeField As DamageEstimateTypes

        ''' <summary>
        ''' Detail rows derive from WCDTOBaseOfInt64, so their Ids are Long while this estimate's Id
        ''' is Integer. Nothing links a row back to its estimate except being contained in this
        ''' array.
        ''' </summary>
        Private detailField() As DamageEstimateDetailWCDTO

        ''' <summary>
        ''' Inconveniences are kept apart from Detail. A detail row's InconvenienceType string and
        ''' an inconvenience's are plain values, with no object reference between the two.
        ''' </summary>
        Private inconveniencesField() As InconvenienceWCDTO

        Private bodyShopLabourRATECODEField As String

        Private mechanicalLabourRATECODEField As String

        ''' <summary>
        ''' These four Double times share their suffixes with the TimeSR, TimeLA, TimeVE and TimeME
        ''' members of each detail row. Nothing here sums the rows into them, so after Detail is
        ''' edited they keep their last assigned values.
        ''' </summary>
        Private timeSRField As Double

        Private timeLAField As Double

        Private timeVEField As Double

        Private timeMEField As Double

        ''' <summary>
        ''' Each Perc and Value pair is stored independently, and nothing applies the percentage.
        ''' FinishingMaxValue does not cap FinishingValue here, so a value of 12 with a maximum of
        ''' 10 is kept as 12.
        ''' </summary>
        Private supplementPercField As Double

        Private supplementValueField As Double

        Private finishingPercField As Double

        Private finishingValueField As Double

        Private finishingMaxValueField As Double

        Private completionField As Double

        Private bicolorField As Double

        ''' <summary>
        ''' TimeVETotal is not computed from TimeVE and TimeVEAgg. If 3.5 and 1.0 are assigned to
        ''' those two, this field stays at its own value, 0 unless it is set.
        ''' </summary>
        Private timeVEAggField As Double

        Private timeVETotalField As Double

        ''' <summary>
        ''' The class does not enforce the relation between time, rate and amount. A time of 2.5 at
        ''' a cost of 40.00 gives an amount of 100.00 only if the caller multiplies and assigns it.
        ''' Double times Decimal yields a Double in Visual Basic, which converts back to Decimal
        ''' implicitly under Option Strict Off.
        ''' </summary>
        Private bodyShopLabourTimeField As Double

        Private bodyShopLabourHourCostField As Decimal

        Private bodyShopLabourAmountField As Decimal

        Private bodyShopLabourVatAmountField As Decimal

        Private mechanicalLabourTimeField As Double

        Private mechanicalHourCostField As Decimal

        Private mechanicalLabourAmountField As Decimal

        Private mechanicalLabourVatAmountField As Decimal

        ''' <summary>
        ''' This flag is stored as assigned. No other member of this class reads it.
        ''' </summary>
        Private agreementsIsSettedField As Boolean

        Private labourVatPercField As Double

        ''' <summary>
        ''' The two hourly material amounts and the switch flag are plain storage. Nothing here
        ''' chooses between the amounts based on a number of hours, so MaterialHourAmountRif holds
        ''' whatever was assigned rather than a selected value.
        ''' </summary>
        Private materialHourAmountUpTo15hField As Decimal

        Private materialHourAmountUpper15hField As Decimal

        Private materialHourAutoSwitchField As Boolean

        Private materialHourAmountRifField As Decimal

        ''' <summary>
        ''' Setting MaterialAutomaticCalculate to True does not recalculate MaterialAmount or its
        ''' VAT members. They keep their last assigned values.
        ''' </summary>
        Private materialAutomaticCalculateField As Boolean

        Private materialAmountField As Decimal

        Private materialVatPercField As Double

        Private materialVatAmountField As Decimal

        ''' <summary>
        ''' The disposal percentage is not applied to the reference amount, and the maximum does not
        ''' cap the amount. With a reference of 500.00 and a percentage of 2, the amount reads 0
        ''' until someone assigns 10.00.
        ''' </summary>
        Private garbageDisposalRifAmountField As Decimal

        Private garbageDisposalPercField As Double

        Private garbageDisposalMaxField As Decimal

        Private garbageDisposalAmountField As Decimal

        Private garbageDisposalVatPercField As Double

        Private garbageDisposalVatAmountField As Decimal

        ''' <summary>
        ''' The totals are independent Decimals. Assigning PartsAmount 200.00 and LabourAmount
        ''' 150.00 leaves TotalAmount at its own value, not 350.00, and GlobalAmount is not derived
        ''' from TotalAmount plus TotalVatAmount.
        ''' </summary>
        Private partsAmountField As Decimal

        Private partsVatAmountField As Decimal

        Private variousAmountField As Decimal

        Private labourAmountField As Decimal

        Private totalAmountField As Decimal

        Private totalVatAmountField As Decimal

        Private globalAmountField As Decimal

        Private notesField As String

        ''' <summary>
        ''' Each detail row also has an AuthorizationNumber. The estimate's value is not copied into
        ''' its rows, and no row value is copied up here.
        ''' </summary>
        Private authorizationNumberField As String

        ''' <summary>
        ''' This status uses the same enum as the dossier's status but is a separate field. An
        ''' estimate can report Authorized (3) while its dossier reports Open (1).
        ''' </summary>
        Private statusField As DossierStatus

        ''' <summary>
        ''' Setting Status does not update this date. It changes only when it is assigned directly.
        ''' </summary>
        Private statusChangedField As System.Nullable(Of Date)

        ''' <summary>
        ''' These three values, a Double time, a Decimal cost and an Integer, are independent, with
        ''' no computed relation between them.
        ''' </summary>
        Private tempoDimeField As Double

        Private costoDimeField As Decimal

        Private ancoraggioDimeField As Integer

        Public Property InvoiceId() As Integer
            Get
                Return Me.invoiceIdField
            End Get
            Set
                Me.invoiceIdField = value
            End Set
        End Property

        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = value
            End Set
        End Property

        Public Property Type() As DamageEstimateTypes
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the array itself, so replacing one of its elements changes this
        ''' estimate in place. Arrays have a fixed length, so adding or removing rows means
        ''' assigning a new array through the setter.
        ''' </summary>
        Public Property Detail() As DamageEstimateDetailWCDTO()
            Get
                Return Me.detailField
            End Get
            Set
                Me.detailField = value
            End Set
        End Property

        Public Property Inconveniences() As InconvenienceWCDTO()
            Get
                Return Me.inconveniencesField
            End Get
            Set
                Me.inconveniencesField = value
            End Set
        End Property

        Public Property BodyShopLabourRATECODE() As String
            Get
                Return Me.bodyShopLabourRATECODEField
            End Get
            Set
                Me.bodyShopLabourRATECODEField = value
            End Set
        End Property

        Public Property MechanicalLabourRATECODE() As String
            Get
                Return Me.mechanicalLabourRATECODEField
            End Get
            Set
                Me.mechanicalLabourRATECODEField = value
            End Set
        End Property

        Public Property TimeSR() As Double
            Get
                Return Me.timeSRField
            End Get
            Set
                Me.timeSRField = value
            End Set
        End Property

        Public Property TimeLA() As Double
            Get
                Return Me.timeLAField
            End Get
            Set
                Me.timeLAField = value
            End Set
        End Property

        Public Property TimeVE() As Double
            Get
                Return Me.timeVEField
            End Get
            Set
                Me.timeVEField = value
            End Set
        End Property

        Public Property TimeME() As Double
            Get
                Return Me.timeMEField
            End Get
            Set
                Me.timeMEField = value
            End Set
        End Property

        Public Property SupplementPerc() As Double
            Get
                Return Me.supplementPercField
            End Get
            Set
                Me.supplementPercField = value
            End Set
        End Property

        Public Property SupplementValue() As Double
            Get
                Return Me.supplementValueField
            End Get
            Set
                Me.supplementValueField = value
            End Set
        End Property

        Public Property FinishingPerc() As Double
            Get
                Return Me.finishingPercField
            End Get
            Set
                Me.finishingPercField = value
            End Set
        End Property

        Public Property FinishingValue() As Double
            Get
                Return Me.finishingValueField
            End Get
            Set
                Me.finishingValueField = value
            End Set
        End Property

        Public Property FinishingMaxValue() As Double
            Get
                Return Me.finishingMaxValueField
            End Get
            Set
                Me.finishingMaxValueField = value
            End Set
        End Property

        Public Property Completion() As Double
            Get
                Return Me.completionField
            End Get
            Set
                Me.completionField = value
            End Set
        End Property

        Public Property Bicolor() As Double
            Get
                Return Me.bicolorField
            End Get
            Set
                Me.bicolorField = value
            End Set
        End Property

        Public Property TimeVEAgg() As Double
            Get
                Return Me.timeVEAggField
            End Get
            Set
                Me.timeVEAggField = value
            End Set
        End Property

        Public Property TimeVETotal() As Double
            Get
                Return Me.timeVETotalField
            End Get
            Set
                Me.timeVETotalField = value
            End Set
        End Property

        Public Property BodyShopLabourTime() As Double
            Get
                Return Me.bodyShopLabourTimeField
            End Get
            Set
                Me.bodyShopLabourTimeField = value
            End Set
        End Property

        Public Property BodyShopLabourHourCost() As Decimal
            Get
                Return Me.bodyShopLabourHourCostField
            End Get
            Set
                Me.bodyShopLabourHourCostField = value
            End Set
        End Property

        Public Property BodyShopLabourAmount() As Decimal
            Get
                Return Me.bodyShopLabourAmountField
            End Get
            Set
                Me.bodyShopLabourAmountField = value
            End Set
        End Property

        Public Property BodyShopLabourVatAmount() As Decimal
            Get
                Return Me.bodyShopLabourVatAmountField
            End Get
            Set
                Me.bodyShopLabourVatAmountField = value
            End Set
        End Property

        Public Property MechanicalLabourTime() As Double
            Get
                Return Me.mechanicalLabourTimeField
            End Get
            Set
                Me.mechanicalLabourTimeField = value
            End Set
        End Property

        Public Property MechanicalHourCost() As Decimal
            Get
                Return Me.mechanicalHourCostField
            End Get
            Set
                Me.mechanicalHourCostField = value
            End Set
        End Property

        Public Property MechanicalLabourAmount() As Decimal
            Get
                Return Me.mechanicalLabourAmountField
            End Get
            Set
                Me.mechanicalLabourAmountField = value
            End Set
        End Property

        Public Property MechanicalLabourVatAmount() As Decimal
            Get
                Return Me.mechanicalLabourVatAmountField
            End Get
            Set
                Me.mechanicalLabourVatAmountField = value
            End Set
        End Property

        Public Property AgreementsIsSetted() As Boolean
            Get
                Return Me.agreementsIsSettedField
            End Get
            Set
                Me.agreementsIsSettedField = value
            End Set
        End Property

        Public Property LabourVatPerc() As Double
            Get
                Return Me.labourVatPercField
            End Get
            Set
                Me.labourVatPercField = value
            End Set
        End Property

        Public Property MaterialHourAmountUpTo15h() As Decimal
            Get
                Return Me.materialHourAmountUpTo15hField
            End Get
            Set
                Me.materialHourAmountUpTo15hField = value
            End Set
        End Property

        Public Property MaterialHourAmountUpper15h() As Decimal
            Get
                Return Me.materialHourAmountUpper15hField
            End Get
            Set
                Me.materialHourAmountUpper15hField = value
            End Set
        End Property

        Public Property MaterialHourAutoSwitch() As Boolean
            Get
                Return Me.materialHourAutoSwitchField
            End Get
            Set
                Me.materialHourAutoSwitchField = value
            End Set
        End Property

        Public Property MaterialHourAmountRif() As Decimal
            Get
                Return Me.materialHourAmountRifField
            End Get
            Set
                Me.materialHourAmountRifField = value
            End Set
        End Property

        Public Property MaterialAutomaticCalculate() As Boolean
            Get
                Return Me.materialAutomaticCalculateField
            End Get
            Set
                Me.materialAutomaticCalculateField = value
            End Set
        End Property

        Public Property MaterialAmount() As Decimal
            Get
                Return Me.materialAmountField
            End Get
            Set
                Me.materialAmountField = value
            End Set
        End Property

        Public Property MaterialVatPerc() As Double
            Get
                Return Me.materialVatPercField
            End Get
            Set
                Me.materialVatPercField = value
            End Set
        End Property

        Public Property MaterialVatAmount() As Decimal
            Get
                Return Me.materialVatAmountField
            End Get
            Set
                Me.materialVatAmountField = value
            End Set
        End Property

        Public Property GarbageDisposalRifAmount() As Decimal
            Get
                Return Me.garbageDisposalRifAmountField
            End Get
            Set
                Me.garbageDisposalRifAmountField = value
            End Set
        End Property

        Public Property GarbageDisposalPerc() As Double
            Get
                Return Me.garbageDisposalPercField
            End Get
            Set
                Me.garbageDisposalPercField = value
            End Set
        End Property

        Public Property GarbageDisposalMax() As Decimal
            Get
                Return Me.garbageDisposalMaxField
            End Get
            Set
                Me.garbageDisposalMaxField = value
            End Set
        End Property

        Public Property GarbageDisposalAmount() As Decimal
            Get
                Return Me.garbageDisposalAmountField
            End Get
            Set
                Me.garbageDisposalAmountField = value
            End Set
        End Property

        Public Property GarbageDisposalVatPerc() As Double
            Get
                Return Me.garbageDisposalVatPercField
            End Get
            Set
                Me.garbageDisposalVatPercField = value
            End Set
        End Property

        Public Property GarbageDisposalVatAmount() As Decimal
            Get
                Return Me.garbageDisposalVatAmountField
            End Get
            Set
                Me.garbageDisposalVatAmountField = value
            End Set
        End Property

        Public Property PartsAmount() As Decimal
            Get
                Return Me.partsAmountField
            End Get
            Set
                Me.partsAmountField = value
            End Set
        End Property

        Public Property PartsVatAmount() As Decimal
            Get
                Return Me.partsVatAmountField
            End Get
            Set
                Me.partsVatAmountField = value
            End Set
        End Property

        Public Property VariousAmount() As Decimal
            Get
                Return Me.variousAmountField
            End Get
            Set
                Me.variousAmountField = value
            End Set
        End Property

        Public Property LabourAmount() As Decimal
            Get
                Return Me.labourAmountField
            End Get
            Set
                Me.labourAmountField = value
            End Set
        End Property

        Public Property TotalAmount() As Decimal
            Get
                Return Me.totalAmountField
            End Get
            Set
                Me.totalAmountField = value
            End Set
        End Property

        Public Property TotalVatAmount() As Decimal
            Get
                Return Me.totalVatAmountField
            End Get
            Set
                Me.totalVatAmountField = value
            End Set
        End Property

        Public Property GlobalAmount() As Decimal
            Get
                Return Me.globalAmountField
            End Get
            Set
                Me.globalAmountField = value
            End Set
        End Property

        Public Property Notes() As String
            Get
                Return Me.notesField
            End Get
            Set
                Me.notesField = value
            End Set
        End Property

        Public Property AuthorizationNumber() As String
            Get
                Return Me.authorizationNumberField
            End Get
            Set
                Me.authorizationNumberField = value
            End Set
        End Property

        Public Property Status() As DossierStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property StatusChanged() As System.Nullable(Of Date)
            Get
                Return Me.statusChangedField
            End Get
            Set
                Me.statusChangedField = value
            End Set
        End Property

        Public Property TempoDime() As Double
            Get
                Return Me.tempoDimeField
            End Get
            Set
                Me.tempoDimeField = value
            End Set
        End Property

        Public Property CostoDime() As Decimal
            Get
                Return Me.costoDimeField
            End Get
            Set
                Me.costoDimeField = value
            End Set
        End Property

        Public Property AncoraggioDime() As Integer
            Get
                Return Me.ancoraggioDimeField
            End Get
            Set
                Me.ancoraggioDimeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' DamageEstimateDetailWCDTO is one estimate row, derived from WCDTOBaseOfInt64, so its Id is a
    ''' Long. It combines a Guid and an Order, part numbers, three damage level and time pairs plus
    ''' a fourth time, price data, authorization state and several string codes. Each member is
    ''' independent storage; for instance, FinalPrice is not computed from Price, Quantity or the
    ''' discounts.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class DamageEstimateDetailWCDTO
        Inherits WCDTOBaseOfInt64

        ''' <summary>
        ''' Each row has two identities, the inherited Long Id and this Guid. Nothing here keeps
        ''' them in step or checks either for uniqueness.
        ''' </summary>
        Private damageEstimateDetailGuidField As System.Guid

        ''' <summary>
        ''' Order is a plain Integer. Nothing sorts the Detail array by it or prevents two rows from
        ''' sharing a value.
        ''' </summary>
        Private orderField As Integer

        ''' <summary>
        ''' The default is RecordStatus.None (0), with New 1, Modified 2 and Deleted 3. The value is
        ''' serialized as its member name, and [New] is written as New because the brackets only
        ''' escape the keyword in source.
        ''' </summary>
        Private recordStatusField As RecordStatus

        Private partNumberMakeField As Integer

        Private partNumberField As String

        Private partNumberOriginalField As String

        Private aggregateCodeField As Integer

        Private dictionaryCodeField As Integer

        ''' <summary>
        ''' RecordType defaults to None (0) and runs to Oil (11). Its member Tyre (10) shares a name
        ''' with the Tyre class, but the two are unrelated in code.
        ''' </summary>
        Private recordTypeField As RecordType

        Private descriptionField As String

        ''' <summary>
        ''' Side defaults to None (0), with Sx 1, Dx 2 and Both 3.
        ''' </summary>
        Private sideField As Side

        ''' <summary>
        ''' This is a plain Integer with no enum behind it, so any value is stored and serialized as
        ''' a number.
        ''' </summary>
        Private laboutTimeSourceField As Integer

        ''' <summary>
        ''' The three DamageLevel and time pairs, plus the lone TimeME, are stored separately. A
        ''' level does not set its time, so DamageReplace (11) with a time of 0 is kept exactly as
        ''' is. DamageLevel defaults to its first member, [Nothing], which is written as the text
        ''' Nothing.
        ''' </summary>
        Private damageSRField As DamageLevel

        Private timeSRField As Double

        Private damageLAField As DamageLevel

        Private timeLAField As Double

        Private damageVEField As DamageLevel

        Private timeVEField As Double

        Private timeMEField As Double

        Private priceUpdateField As System.Nullable(Of Date)

        ''' <summary>
        ''' Price, Quantity, the two Double discounts and FinalPrice are all stored independently.
        ''' Assigning Price 100.00 and Quantity 2 leaves FinalPrice at 0 until it is set. Quantity
        ''' is a Decimal, so a value such as 1.5 is held exactly.
        ''' </summary>
        Private priceField As Decimal

        Private quantityField As Decimal

        Private discount1Field As Double

        Private discount2Field As Double

        Private applicaDegradoDusoField As Boolean

        Private finalPriceField As Decimal

        Private vatPercField As Double

        ''' <summary>
        ''' The default is None (0) and Approved is 1. The third member, Rjected, is 2 and travels
        ''' as that exact text.
        ''' </summary>
        Private authorizationRowStatusField As AuthorizationRowStatus

        Private authorizationNumberField As String

        Private notesField As String

        Private partNumberParentField As String

        Private inconvenienceTypeField As String

        ''' <summary>
        ''' Two Long ids sit beside the inherited Long Id. Assigning any of them to an Integer
        ''' member overflows once the value exceeds 2,147,483,647.
        ''' </summary>
        Private idRigaEserviceField As Long

        Private idLamentatoField As Long

        ''' <summary>
        ''' This enum is declared near the end of the file. Its first member, value 0, is what a new
        ''' row holds until this is set.
        ''' </summary>
        Private tipoRigaeServiceField As TipoRigaeService

        ''' <summary>
        ''' Chargeable and ChargeableTMP are two separate strings. Setting one does not copy into
        ''' the other.
        ''' </summary>
        Private chargeableField As String

        Private chargeableTMPField As String

        Private rateCodeField As String

        Private codePriceField As String

        ''' <summary>
        ''' These three strings are free-form slots serialized under their own names. Nothing here
        ''' interprets them.
        ''' </summary>
        Private wrkParm1Field As String

        Private wrkParm2Field As String

        Private wrkParm3Field As String

        ''' <summary>
        ''' The upper-case property names produce upper-case element names, OPERATIONTYPE and
        ''' FLAGOPERATIONTYPE. The backing fields' casing has no effect on the XML, because private
        ''' fields are not serialized.
        ''' </summary>
        Private oPERATIONTYPEField As String

        Private fLAGOPERATIONTYPEField As String

        ''' <summary>
        ''' The lower-case first letter of this property's name carries into its XML element name.
        ''' Like the other Booleans, it is always written.
        ''' </summary>
        Private eServiceLockField As Boolean

        Public Property DamageEstimateDetailGuid() As System.Guid
            Get
                Return Me.damageEstimateDetailGuidField
            End Get
            Set
                Me.damageEstimateDetailGuidField = value
            End Set
        End Property

        Public Property Order() As Integer
            Get
                Return Me.orderField
            End Get
            Set
                Me.orderField = value
            End Set
        End Property

        Public Property RecordStatus() As RecordStatus
            Get
                Return Me.recordStatusField
            End Get
            Set
                Me.recordStatusField = value
            End Set
        End Property

        Public Property PartNumberMake() As Integer
            Get
                Return Me.partNumberMakeField
            End Get
            Set
                Me.partNumberMakeField = value
            End Set
        End Property

        Public Property PartNumber() As String
            Get
                Return Me.partNumberField
            End Get
            Set
                Me.partNumberField = value
            End Set
        End Property

        Public Property PartNumberOriginal() As String
            Get
                Return Me.partNumberOriginalField
            End Get
            Set
                Me.partNumberOriginalField = value
            End Set
        End Property

        Public Property AggregateCode() As Integer
            Get
                Return Me.aggregateCodeField
            End Get
            Set
                Me.aggregateCodeField = value
            End Set
        End Property

        Public Property DictionaryCode() As Integer
            Get
                Return Me.dictionaryCodeField
            End Get
            Set
                Me.dictionaryCodeField = value
            End Set
        End Property

        Public Property RecordType() As RecordType
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property

        Public Property Side() As Side
            Get
                Return Me.sideField
            End Get
            Set
                Me.sideField = value
            End Set
        End Property

        Public Property LaboutTimeSource() As Integer
            Get
                Return Me.laboutTimeSourceField
            End Get
            Set
                Me.laboutTimeSourceField = value
            End Set
        End Property

        Public Property DamageSR() As DamageLevel
            Get
                Return Me.damageSRField
            End Get
            Set
                Me.damageSRField = value
            End Set
        End Property

        Public Property TimeSR() As Double
            Get
                Return Me.timeSRField
            End Get
            Set
                Me.timeSRField = value
            End Set
        End Property

        Public Property DamageLA() As DamageLevel
            Get
                Return Me.damageLAField
            End Get
            Set
                Me.damageLAField = value
            End Set
        End Property

        Public Property TimeLA() As Double
            Get
                Return Me.timeLAField
            End Get
            Set
                Me.timeLAField = value
            End Set
        End Property

        Public Property DamageVE() As DamageLevel
            Get
                Return Me.damageVEField
            End Get
            Set
                Me.damageVEField = value
            End Set
        End Property

        Public Property TimeVE() As Double
            Get
                Return Me.timeVEField
            End Get
            Set
                Me.timeVEField = value
            End Set
        End Property

        Public Property TimeME() As Double
            Get
                Return Me.timeMEField
            End Get
            Set
                Me.timeMEField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property PriceUpdate() As System.Nullable(Of Date)
            Get
                Return Me.priceUpdateField
            End Get
            Set
                Me.priceUpdateField = value
            End Set
        End Property

        Public Property Price() As Decimal
            Get
                Return Me.priceField
            End Get
            Set
                Me.priceField = value
            End Set
        End Property

        Public Property Quantity() As Decimal
            Get
                Return Me.quantityField
            End Get
            Set
                Me.quantityField = value
            End Set
        End Property

        Public Property Discount1() As Double
            Get
                Return Me.discount1Field
            End Get
            Set
                Me.discount1Field = value
            End Set
        End Property

        Public Property Discount2() As Double
            Get
                Return Me.discount2Field
            End Get
            Set
                Me.discount2Field = value
            End Set
        End Property

        Public Property ApplicaDegradoDuso() As Boolean
            Get
                Return Me.applicaDegradoDusoField
            End Get
            Set
                Me.applicaDegradoDusoField = value
            End Set
        End Property

        Public Property FinalPrice() As Decimal
            Get
                Return Me.finalPriceField
            End Get
            Set
                Me.finalPriceField = value
            End Set
        End Property

        Public Property VatPerc() As Double
            Get
                Return Me.vatPercField
            End Get
            Set
                Me.vatPercField = value
            End Set
        End Property

        Public Property AuthorizationRowStatus() As AuthorizationRowStatus
            Get
                Return Me.authorizationRowStatusField
            End Get
            Set
                Me.authorizationRowStatusField = value
            End Set
        End Property

        Public Property AuthorizationNumber() As String
            Get
                Return Me.authorizationNumberField
            End Get
            Set
                Me.authorizationNumberField = value
            End Set
        End Property

        Public Property Notes() As String
            Get
                Return Me.notesField
            End Get
            Set
                Me.notesField = value
            End Set
        End Property

        Public Property PartNumberParent() As String
            Get
                Return Me.partNumberParentField
            End Get
            Set
                Me.partNumberParentField = value
            End Set
        End Property

        Public Property InconvenienceType() As String
            Get
                Return Me.inconvenienceTypeField
            End Get
            Set
                Me.inconvenienceTypeField = value
            End Set
        End Property

        Public Property IdRigaEservice() As Long
            Get
                Return Me.idRigaEserviceField
            End Get
            Set
                Me.idRigaEserviceField = value
            End Set
        End Property

        Public Property IdLamentato() As Long
            Get
                Return Me.idLamentatoField
            End Get
            Set
                Me.idLamentatoField = value
            End Set
        End Property

        Public Property TipoRigaeService() As TipoRigaeService
            Get
                Return Me.tipoRigaeServiceField
            End Get
            Set
                Me.tipoRigaeServiceField = value
            End Set
        End Property

        Public Property Chargeable() As String
            Get
                Return Me.chargeableField
            End Get
            Set
                Me.chargeableField = value
            End Set
        End Property

        Public Property ChargeableTMP() As String
            Get
                Return Me.chargeableTMPField
            End Get
            Set
                Me.chargeableTMPField = value
            End Set
        End Property

        Public Property RateCode() As String
            Get
                Return Me.rateCodeField
            End Get
            Set
                Me.rateCodeField = value
            End Set
        End Property

        Public Property CodePrice() As String
            Get
                Return Me.codePriceField
            End Get
            Set
                Me.codePriceField = value
            End Set
        End Property

        Public Property WrkParm1() As String
            Get
                Return Me.wrkParm1Field
            End Get
            Set
                Me.wrkParm1Field = value
            End Set
        End Property

        Public Property WrkParm2() As String
            Get
                Return Me.wrkParm2Field
            End Get
            Set
                Me.wrkParm2Field = value
            End Set
        End Property

        Public Property WrkParm3() As String
            Get
                Return Me.wrkParm3Field
            End Get
            Set
                Me.wrkParm3Field = value
            End Set
        End Property

        Public Property OPERATIONTYPE() As String
            Get
                Return Me.oPERATIONTYPEField
            End Get
            Set
                Me.oPERATIONTYPEField = value
            End Set
        End Property

        Public Property FLAGOPERATIONTYPE() As String
            Get
                Return Me.fLAGOPERATIONTYPEField
            End Get
            Set
                Me.fLAGOPERATIONTYPEField = value
            End Set
        End Property

        Public Property eServiceLock() As Boolean
            Get
                Return Me.eServiceLockField
            End Get
            Set
                Me.eServiceLockField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' WCDTOBaseOfInt64 is a MustInherit base with a Long Id, and its XmlInclude list names
    ''' InconvenienceWCDTO and DamageEstimateDetailWCDTO. It forms a separate hierarchy from
    ''' WCDTOBaseOfInt32, so a row object cannot be stored in a member typed as the Integer base.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(InconvenienceWCDTO)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DamageEstimateDetailWCDTO)),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public MustInherit Class WCDTOBaseOfInt64

        ''' <summary>
        ''' The Long range reaches 9,223,372,036,854,775,807, far beyond the Integer Ids elsewhere.
        ''' Copying between the two kinds of Id can therefore overflow in one direction only.
        ''' </summary>
        Private idField As Long

        Public Property Id() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' InconvenienceWCDTO is a row in the estimate's Inconveniences array, with a Long Id from
    ''' WCDTOBaseOfInt64. Several of its member names repeat those of DamageEstimateDetailWCDTO, but
    ''' the classes are separate, so assigning a value on one never affects the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class InconvenienceWCDTO
        Inherits WCDTOBaseOfInt64

        Private descriptionField As String

        Private chargeableField As String

        ''' <summary>
        ''' This member follows the same RecordStatus rules as detail rows, defaulting to None (0).
        ''' An inconvenience marked Deleted still serializes all of its fields.
        ''' </summary>
        Private recordStatusField As RecordStatus

        ''' <summary>
        ''' This Long sits beside an Integer id a few fields below and the inherited Long Id. Moving
        ''' a Long into the Integer member overflows past 2,147,483,647.
        ''' </summary>
        Private inconvenienceIdSRVField As Long

        Private eServiceLockField As Boolean

        Private idWincarField As Integer

        Private inconvenienceTypeField As String

        Private rateCodeField As String

        Private codePriceField As String

        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property

        Public Property Chargeable() As String
            Get
                Return Me.chargeableField
            End Get
            Set
                Me.chargeableField = value
            End Set
        End Property

        Public Property RecordStatus() As RecordStatus
            Get
                Return Me.recordStatusField
            End Get
            Set
                Me.recordStatusField = value
            End Set
        End Property

        Public Property InconvenienceIdSRV() As Long
            Get
                Return Me.inconvenienceIdSRVField
            End Get
            Set
                Me.inconvenienceIdSRVField = value
            End Set
        End Property

        Public Property eServiceLock() As Boolean
            Get
                Return Me.eServiceLockField
            End Get
            Set
                Me.eServiceLockField = value
            End Set
        End Property

        Public Property IdWincar() As Integer
            Get
                Return Me.idWincarField
            End Get
            Set
                Me.idWincarField = value
            End Set
        End Property

        Public Property InconvenienceType() As String
            Get
                Return Me.inconvenienceTypeField
            End Get
            Set
                Me.inconvenienceTypeField = value
            End Set
        End Property

        Public Property RateCode() As String
            Get
                Return Me.rateCodeField
            End Get
            Set
                Me.rateCodeField = value
            End Set
        End Property

        Public Property CodePrice() As String
            Get
                Return Me.codePriceField
            End Get
            Set
                Me.codePriceField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' DossierVehicleWCDTO holds vehicle data for a dossier and has no base class, so it has no Id.
    ''' It carries code and description pairs for type, make, model and version, identifying
    ''' strings, fuel and paint enums, an Integer distance figure, a tyre array and two nullable
    ''' dates.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class DossierVehicleWCDTO

        ''' <summary>
        ''' Each Integer code is paired with a description string. Setting one never looks up or
        ''' clears the other.
        ''' </summary>
        Private typeCodeField As Integer

        Private typeDesField As String

        Private makeCodeField As Integer

        Private makeDesField As String

        Private modelCodeField As Integer

        Private modelDesField As String

        Private versionCodeField As Integer

        Private versionDesField As String

        Private vinNumberField As String

        Private engineCodeField As String

        ''' <summary>
        ''' FuelType defaults to UnKnow (0), with Gasoline 1, Diesel 2, Gas 3 and Electric 4.
        ''' </summary>
        Private fuelField As FuelType

        Private brandFiatField As String

        Private mVSField As String

        Private codiceInfocarField As String

        Private plateField As String

        ''' <summary>
        ''' This is an Integer, so it accepts negative values and tops out at 2,147,483,647.
        ''' </summary>
        Private kmField As Integer

        ''' <summary>
        ''' Each Tyre carries its own TyrePosition. Nothing prevents two tyres from sharing a
        ''' position, or the array from holding more entries than the four non-None positions.
        ''' </summary>
        Private tyresField() As Tyre

        ''' <summary>
        ''' This Integer status is independent of the Tyres array. Changing the array does not
        ''' update it.
        ''' </summary>
        Private tyresStatusField As Integer

        Private registrationDateField As System.Nullable(Of Date)

        Private lastRevisionDateField As System.Nullable(Of Date)

        ''' <summary>
        ''' The stored value is not clamped to the range 0 through 100.
        ''' </summary>
        Private fuelLevelPercField As Integer

        Private paintColorField As String

        ''' <summary>
        ''' PaintType defaults to UnKnow (0). The four single-layer members are 1 to 4 and their
        ''' double-layer counterparts are 5 to 8, ending with MicalizedDoubleLayer at 8.
        ''' </summary>
        Private paintTypeField As PaintType

        Private paintDescriptionField As String

        Private chassisField As String

        Public Property TypeCode() As Integer
            Get
                Return Me.typeCodeField
            End Get
            Set
                Me.typeCodeField = value
            End Set
        End Property

        Public Property TypeDes() As String
            Get
                Return Me.typeDesField
            End Get
            Set
                Me.typeDesField = value
            End Set
        End Property

        Public Property MakeCode() As Integer
            Get
                Return Me.makeCodeField
            End Get
            Set
                Me.makeCodeField = value
            End Set
        End Property

        Public Property MakeDes() As String
            Get
                Return Me.makeDesField
            End Get
            Set
                Me.makeDesField = value
            End Set
        End Property

        Public Property ModelCode() As Integer
            Get
                Return Me.modelCodeField
            End Get
            Set
                Me.modelCodeField = value
            End Set
        End Property

        Public Property ModelDes() As String
            Get
                Return Me.modelDesField
            End Get
            Set
                Me.modelDesField = value
            End Set
        End Property

        Public Property VersionCode() As Integer
            Get
                Return Me.versionCodeField
            End Get
            Set
                Me.versionCodeField = value
            End Set
        End Property

        Public Property VersionDes() As String
            Get
                Return Me.versionDesField
            End Get
            Set
                Me.versionDesField = value
            End Set
        End Property

        Public Property VinNumber() As String
            Get
                Return Me.vinNumberField
            End Get
            Set
                Me.vinNumberField = value
            End Set
        End Property

        Public Property EngineCode() As String
            Get
                Return Me.engineCodeField
            End Get
            Set
                Me.engineCodeField = value
            End Set
        End Property

        Public Property Fuel() As FuelType
            Get
                Return Me.fuelField
            End Get
            Set
                Me.fuelField = value
            End Set
        End Property

        Public Property BrandFiat() As String
            Get
                Return Me.brandFiatField
            End Get
            Set
                Me.brandFiatField = value
            End Set
        End Property

        Public Property MVS() As String
            Get
                Return Me.mVSField
            End Get
            Set
                Me.mVSField = value
            End Set
        End Property

        Public Property CodiceInfocar() As String
            Get
                Return Me.codiceInfocarField
            End Get
            Set
                Me.codiceInfocarField = value
            End Set
        End Property

        Public Property Plate() As String
            Get
                Return Me.plateField
            End Get
            Set
                Me.plateField = value
            End Set
        End Property

        Public Property Km() As Integer
            Get
                Return Me.kmField
            End Get
            Set
                Me.kmField = value
            End Set
        End Property

        Public Property Tyres() As Tyre()
            Get
                Return Me.tyresField
            End Get
            Set
                Me.tyresField = value
            End Set
        End Property

        Public Property TyresStatus() As Integer
            Get
                Return Me.tyresStatusField
            End Get
            Set
                Me.tyresStatusField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property RegistrationDate() As System.Nullable(Of Date)
            Get
                Return Me.registrationDateField
            End Get
            Set
                Me.registrationDateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property LastRevisionDate() As System.Nullable(Of Date)
            Get
                Return Me.lastRevisionDateField
            End Get
            Set
                Me.lastRevisionDateField = value
            End Set
        End Property

        Public Property FuelLevelPerc() As Integer
            Get
                Return Me.fuelLevelPercField
            End Get
            Set
                Me.fuelLevelPercField = value
            End Set
        End Property

        Public Property PaintColor() As String
            Get
                Return Me.paintColorField
            End Get
            Set
                Me.paintColorField = value
            End Set
        End Property

        Public Property PaintType() As PaintType
            Get
                Return Me.paintTypeField
            End Get
            Set
                Me.paintTypeField = value
            End Set
        End Property

        Public Property PaintDescription() As String
            Get
                Return Me.paintDescriptionField
            End Get
            Set
                Me.paintDescriptionField = value
            End Set
        End Property

        Public Property Chassis() As String
            Get
                Return Me.chassisField
            End Get
            Set
                Me.chassisField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Tyre holds one tyre entry: a make code and text, two Double dimensions, a description, a
    ''' Double price and a position. It has no Id, so tyres in a vehicle's array can be told apart
    ''' only by their contents and their order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class Tyre

        Private makeCodeField As Integer

        Private makeDesField As String

        Private rayField As Double

        Private measureField As Double

        Private descriptionField As String

        Private priceField As Double

        ''' <summary>
        ''' The position defaults to TyrePosition.None (0), with FrontLeft 1, FrontRight 2, RearLeft
        ''' 3 and RearRight 4.
        ''' </summary>
        Private positionField As TyrePosition

        Public Property MakeCode() As Integer
            Get
                Return Me.makeCodeField
            End Get
            Set
                Me.makeCodeField = value
            End Set
        End Property

        Public Property MakeDes() As String
            Get
                Return Me.makeDesField
            End Get
            Set
                Me.makeDesField = value
            End Set
        End Property

        Public Property Ray() As Double
            Get
                Return Me.rayField
            End Get
            Set
                Me.rayField = value
            End Set
        End Property

        Public Property Measure() As Double
            Get
                Return Me.measureField
            End Get
            Set
                Me.measureField = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property

        Public Property Price() As Double
            Get
                Return Me.priceField
            End Get
            Set
                Me.priceField = value
            End Set
        End Property

        Public Property Position() As TyrePosition
            Get
                Return Me.positionField
            End Get
            Set
                Me.positionField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' AttachWCDTO describes one attached document: a string document id, an Integer dossier id, a
    ''' cDocType object, names, a creation date, a size, an extension and a note. It holds no file
    ''' content itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class AttachWCDTO

        Private documentIdField As String

        Private dossierIdField As Integer

        ''' <summary>
        ''' This is a reference to a cDocType object, not an enum. Nothing omits the element. Two
        ''' attachments may share one cDocType instance in memory but receive separate copies when
        ''' read back.
        ''' </summary>
        Private docTypeField As cDocType

        Private descriptionField As String

        Private originalNameField As String

        ''' <summary>
        ''' This is a plain Date, so an unset value is written as 0001-01-01T00:00:00 rather than
        ''' left out.
        ''' </summary>
        Private creationDateField As Date

        ''' <summary>
        ''' The size is an Integer, so it cannot store values above 2,147,483,647, and negative
        ''' values are accepted.
        ''' </summary>
        Private sizeField As Integer

        ''' <summary>
        ''' The extension is stored as given, with or without a leading dot. Nothing here normalises
        ''' it.
        ''' </summary>
        Private extensionField As String

        Private noteField As String

        Public Property DocumentId() As String
            Get
                Return Me.documentIdField
            End Get
            Set
                Me.documentIdField = value
            End Set
        End Property

        Public Property DossierId() As Integer
            Get
                Return Me.dossierIdField
            End Get
            Set
                Me.dossierIdField = value
            End Set
        End Property

        Public Property DocType() As cDocType
            Get
                Return Me.docTypeField
            End Get
            Set
                Me.docTypeField = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property

        Public Property OriginalName() As String
            Get
                Return Me.originalNameField
            End Get
            Set
                Me.originalNameField = value
            End Set
        End Property

        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = value
            End Set
        End Property

        Public Property Size() As Integer
            Get
                Return Me.sizeField
            End Get
            Set
                Me.sizeField = value
            End Set
        End Property

        Public Property Extension() As String
            Get
                Return Me.extensionField
            End Get
            Set
                Me.extensionField = value
            End Set
        End Property

        Public Property Note() As String
            Get
                Return Me.noteField
            End Get
            Set
                Me.noteField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class cDocType

        ''' <summary>
        ''' cDocType pairs a RecordId with a Description. The lower-case c in the class name carries
        ''' into its XML type name, because XmlType sets only the namespace.
        ''' </summary>
        Private recordIdField As Integer

        Private descriptionField As String

        Public Property RecordId() As Integer
            Get
                Return Me.recordIdField
            End Get
            Set
                Me.recordIdField = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class DMSUpdateResult
        Inherits DMSResult

        ''' <summary>
        ''' This class adds four members to DMSResult, and their property names start with a
        ''' lower-case letter. Element names follow those names exactly, so hasBeenDeleted is the
        ''' element read and written, and renaming to PascalCase would stop matching the XML.
        ''' </summary>
        Private hasBeenDeletedField As Boolean

        Private eServiceIdField As Long

        ''' <summary>
        ''' Both the UpdateCustomer and UpdateDossier completion arguments return this type. The
        ''' same three id members are therefore filled by either call, with the Long and Integer ids
        ''' kept as separate values.
        ''' </summary>
        Private numeroCommessaField As String

        Private idDMSField As Integer

        Public Property hasBeenDeleted() As Boolean
            Get
                Return Me.hasBeenDeletedField
            End Get
            Set
                Me.hasBeenDeletedField = value
            End Set
        End Property

        Public Property eServiceId() As Long
            Get
                Return Me.eServiceIdField
            End Get
            Set
                Me.eServiceIdField = value
            End Set
        End Property

        Public Property numeroCommessa() As String
            Get
                Return Me.numeroCommessaField
            End Get
            Set
                Me.numeroCommessaField = value
            End Set
        End Property

        Public Property idDMS() As Integer
            Get
                Return Me.idDMSField
            End Get
            Set
                Me.idDMSField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class DriverSyncResult
        Inherits DMSResult

        ''' <summary>
        ''' DriverSyncResult derives from DMSResult and adds an Integer sync status and two customer
        ''' references. The status is a plain Integer with no enum behind it, so any number is
        ''' stored.
        ''' </summary>
        Private syncStatusField As Integer

        Private cusRefDmsField As String

        ''' <summary>
        ''' This member is a plain Integer here but a nullable one on DossierWCDTO. A missing value
        ''' therefore reads as 0 in this class instead of Nothing.
        ''' </summary>
        Private cusRefEserviceField As Integer

        Public Property SyncStatus() As Integer
            Get
                Return Me.syncStatusField
            End Get
            Set
                Me.syncStatusField = value
            End Set
        End Property

        Public Property CusRefDms() As String
            Get
                Return Me.cusRefDmsField
            End Get
            Set
                Me.cusRefDmsField = value
            End Set
        End Property

        Public Property CusRefEservice() As Integer
            Get
                Return Me.cusRefEserviceField
            End Get
            Set
                Me.cusRefEserviceField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateCustomerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' This field holds the object array produced by the asynchronous call. Result reads only
        ''' element 0.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly creates these arguments. The
        ''' base constructor stores the error, the cancelled flag and the caller's state, which
        ''' RaiseExceptionIfNecessary checks later.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array reference is kept as given, not copied.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As DMSUpdateResult
            Get
                ' This call throws before any cast happens. It raises a TargetInvocationException
                ' wrapping Error when the call failed, or InvalidOperationException when it was
                ' cancelled. To avoid a throw, check Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' CType to a class type returns the object when it is a DMSUpdateResult, returns
                ' Nothing for Nothing, and throws InvalidCastException for any other type.
                Return CType(Me.results(0),DMSUpdateResult)
            End Get
        End Property
    End Class

    
    ''' <summary>
    ''' This enum is serialized by member name. Its first member, value 0, is what a detail row
    ''' holds until set, and the others are 1, 2 and 3 in declaration order. Reordering or renaming
    ''' members changes both the numbers code sees and the text written to XML, and an unknown name
    ''' in incoming XML makes deserialization throw.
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
        
        Private results() As Object
        
        ''' <summary>
        ''' This class has the same shape as the UpdateCustomer arguments and returns the same
        ''' DMSUpdateResult type, so one method can process the results of both calls.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DMSUpdateResult
            Get
                ' A failed or cancelled call throws here, just as in the other completion classes.
                ' Check Error and Cancelled first for a non-throwing path.
                Me.RaiseExceptionIfNecessary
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
        
        Private results() As Object
        
        ''' <summary>
        ''' The stored array is read only at index 0, which holds the call's return value.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DMSDownloadResult
            Get
                Me.RaiseExceptionIfNecessary
                ' The returned DMSDownloadResult carries both a dossier array and a customer
                ' array, and either may be Nothing.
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
        
        Private results() As Object
        
        ''' <summary>
        ''' This class mirrors the customer-download arguments and returns the same
        ''' DMSDownloadResult type, so code that walks one download result works for both calls.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DMSDownloadResult
            Get
                Me.RaiseExceptionIfNecessary
                ' A returned Nothing passes through the cast unchanged. Test for Nothing before
                ' reading the arrays.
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
        
        Private results() As Object
        
        ''' <summary>
        ''' The arguments are built by code in this assembly only, because the constructor is
        ''' Friend.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DMSResult
            Get
                Me.RaiseExceptionIfNecessary
                ' The result is typed as the base DMSResult. Because of that class's XmlInclude
                ' list, the object may actually be one of its three listed subclasses, and a
                ' TypeOf check tells which.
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
        
        Private results() As Object
        
        ''' <summary>
        ''' The object array is stored as given, and index 0 carries the return value.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DMSLoadNewCustomersResult
            Get
                Me.RaiseExceptionIfNecessary
                ' The result is a DMSLoadNewCustomersResult, whose code array may be Nothing or
                ' empty. Handle both before iterating.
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
        
        Private results() As Object
        
        ''' <summary>
        ''' The constructor stores the results array and passes the error, cancelled flag and state
        ''' to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' In Visual Basic, CType from Object to String performs a runtime string
                ' conversion. A non-string value such as a boxed Integer 5 comes back as the text
                ' 5 instead of failing, and Nothing stays Nothing.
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
        
        Private results() As Object
        
        ''' <summary>
        ''' This class follows the same Friend-constructor pattern as the other completion classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The same string conversion applies here: any returned value is turned into text
                ' rather than cast strictly, and errors or cancellation throw first.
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
        
        Private results() As Object
        
        ''' <summary>
        ''' The results array is kept as given, and only element 0 is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DMSResult
            Get
                Me.RaiseExceptionIfNecessary
                ' As with the customer counterpart, the result is typed as the base DMSResult and
                ' may be one of the subclasses that class includes.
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
