Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DMS

    ''' <summary>
    ''' Header of one damage estimate as exchanged with the service. XmlSerializer uses the public
    ''' property names, case included, as element names, and XmlType places the type in the
    ''' service's namespace. Renaming a property or changing the namespace therefore stops the
    ''' elements from matching the service's messages. Properties are written in declaration order.
    ''' Every setter stores its value as given. No amount, VAT figure or total is recomputed or
    ''' checked here, so any code that fills this object must keep TotalAmount, TotalVatAmount and
    ''' GlobalAmount consistent with their parts.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class DamageEstimateWCDTO
        Inherits WCDTOBaseOfInt32

        ''' <summary>
        ''' SerializableAttribute lets the binary formatters work through these private fields.
        ''' XmlSerializer ignores the fields and uses only the public properties, so renaming a
        ''' field leaves the XML unchanged.
        ''' </summary>
        Private invoiceIdField As Integer

        Private creationDateField As Date

        Private typeField As DamageEstimateTypes

        Private detailField() As DamageEstimateDetailWCDTO

        Private inconveniencesField() As InconvenienceWCDTO

        Private bodyShopLabourRATECODEField As String

        Private mechanicalLabourRATECODEField As String

        Private timeSRField As Double

        Private timeLAField As Double

        Private timeVEField As Double

        Private timeMEField As Double

        Private supplementPercField As Double

        Private supplementValueField As Double

        Private finishingPercField As Double

        Private finishingValueField As Double

        Private finishingMaxValueField As Double

        Private completionField As Double

        Private bicolorField As Double

        Private timeVEAggField As Double

        Private timeVETotalField As Double

        Private bodyShopLabourTimeField As Double

        Private bodyShopLabourHourCostField As Decimal

        Private bodyShopLabourAmountField As Decimal

        Private bodyShopLabourVatAmountField As Decimal

        Private mechanicalLabourTimeField As Double

        Private mechanicalHourCostField As Decimal

        Private mechanicalLabourAmountField As Decimal

        Private mechanicalLabourVatAmountField As Decimal

        Private agreementsIsSettedField As Boolean

        Private labourVatPercField As Double

        Private materialHourAmountUpTo15hField As Decimal

        Private materialHourAmountUpper15hField As Decimal

        Private materialHourAutoSwitchField As Boolean

        Private materialHourAmountRifField As Decimal

        Private materialAutomaticCalculateField As Boolean

        Private materialAmountField As Decimal

        Private materialVatPercField As Double

        Private materialVatAmountField As Decimal

        Private garbageDisposalRifAmountField As Decimal

        Private garbageDisposalPercField As Double

        Private garbageDisposalMaxField As Decimal

        Private garbageDisposalAmountField As Decimal

        Private garbageDisposalVatPercField As Double

        Private garbageDisposalVatAmountField As Decimal

        Private partsAmountField As Decimal

        Private partsVatAmountField As Decimal

        Private variousAmountField As Decimal

        Private labourAmountField As Decimal

        Private totalAmountField As Decimal

        Private totalVatAmountField As Decimal

        Private globalAmountField As Decimal

        Private notesField As String

        Private authorizationNumberField As String

        Private statusField As DossierStatus

        Private statusChangedField As System.Nullable(Of Date)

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

        ''' <summary>
        ''' Date is a value type. If the element is missing, the property keeps Date's default
        ''' value, and this class cannot tell that apart from a real date.
        ''' </summary>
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
        ''' Detail is Nothing when the element is absent and a zero-length array when the element is
        ''' present but empty. Test for Nothing before looping over it.
        ''' </summary>
        Public Property Detail() As DamageEstimateDetailWCDTO()
            Get
                Return Me.detailField
            End Get
            Set
                Me.detailField = value
            End Set
        End Property

        ''' <summary>
        ''' Same rule as Detail: Nothing when absent, so check before iterating.
        ''' </summary>
        Public Property Inconveniences() As InconvenienceWCDTO()
            Get
                Return Me.inconveniencesField
            End Get
            Set
                Me.inconveniencesField = value
            End Set
        End Property

        ''' <summary>
        ''' XML element names are case-sensitive. Keep the upper-case RATECODE part exactly as
        ''' written here and in MechanicalLabourRATECODE.
        ''' </summary>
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

        ''' <summary>
        ''' Times, percentages and the other quantities in this class are Double, while money
        ''' amounts are Decimal. Double carries binary rounding: 0.1 + 0.2 gives
        ''' 0.30000000000000004. Compare Double values with a tolerance. Decimal amounts keep their
        ''' decimal digits exactly.
        ''' </summary>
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

        ''' <summary>
        ''' This value is only stored. Nothing in this class caps FinishingValue at it.
        ''' </summary>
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

        ''' <summary>
        ''' The hourly cost is Decimal and BodyShopLabourTime is Double. In VB their product is a
        ''' Double. For example, 1.5 × 40D gives the Double 60. Under Option Strict On, that result
        ''' must be converted with CDec before it goes into a Decimal amount such as
        ''' BodyShopLabourAmount.
        ''' </summary>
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

        ''' <summary>
        ''' This name is the element name on the wire. Keep it exactly as written, as with
        ''' LaboutTimeSource in the detail rows.
        ''' </summary>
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

        ''' <summary>
        ''' Both hourly material rates are stored side by side. MaterialHourAutoSwitch is a plain
        ''' flag, and nothing here uses it to pick one rate or the other.
        ''' </summary>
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

        ''' <summary>
        ''' GarbageDisposalAmount is stored as given even when it is above this maximum. No limit is
        ''' applied in this class.
        ''' </summary>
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

        ''' <summary>
        ''' With IsNullable true, Nothing is written as an empty element marked xsi:nil instead of
        ''' being left out, and such an element reads back as Nothing. Check HasValue before using
        ''' the date.
        ''' </summary>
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
    ''' One row of a damage estimate. Id is the Long inherited from the base class, and
    ''' DamageEstimateDetailGuid is a separate value. Neither is generated or checked here. Names
    ''' such as OPERATIONTYPE, FLAGOPERATIONTYPE and eServiceLock are the element names, case
    ''' included, and must stay exactly as written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class DamageEstimateDetailWCDTO
        Inherits WCDTOBaseOfInt64

        Private damageEstimateDetailGuidField As System.Guid

        Private orderField As Integer

        Private recordStatusField As RecordStatus

        Private partNumberMakeField As Integer

        Private partNumberField As String

        Private partNumberOriginalField As String

        Private aggregateCodeField As Integer

        Private dictionaryCodeField As Integer

        Private recordTypeField As RecordType

        Private descriptionField As String

        Private sideField As Side

        Private laboutTimeSourceField As Integer

        Private damageSRField As DamageLevel

        Private timeSRField As Double

        Private damageLAField As DamageLevel

        Private timeLAField As Double

        Private damageVEField As DamageLevel

        Private timeVEField As Double

        Private timeMEField As Double

        Private priceUpdateField As System.Nullable(Of Date)

        Private priceField As Decimal

        Private quantityField As Decimal

        Private discount1Field As Double

        Private discount2Field As Double

        Private applicaDegradoDusoField As Boolean

        Private finalPriceField As Decimal

        Private vatPercField As Double

        Private authorizationRowStatusField As AuthorizationRowStatus

        Private authorizationNumberField As String

        Private notesField As String

        Private partNumberParentField As String

        Private inconvenienceTypeField As String

        Private idRigaEserviceField As Long

        Private idLamentatoField As Long

        Private tipoRigaeServiceField As TipoRigaeService

        Private chargeableField As String

        Private chargeableTMPField As String

        Private rateCodeField As String

        Private codePriceField As String

        Private wrkParm1Field As String

        Private wrkParm2Field As String

        Private wrkParm3Field As String

        Private oPERATIONTYPEField As String

        Private fLAGOPERATIONTYPEField As String

        Private eServiceLockField As Boolean

        Public Property DamageEstimateDetailGuid() As System.Guid
            Get
                Return Me.damageEstimateDetailGuidField
            End Get
            Set
                Me.damageEstimateDetailGuidField = value
            End Set
        End Property

        ''' <summary>
        ''' Order is a stored number only. Nothing here sorts the Detail array by it, so the array
        ''' order and this value can disagree.
        ''' </summary>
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

        ''' <summary>
        ''' Nothing is written as xsi:nil and read back as Nothing. Test HasValue before reading
        ''' Value.
        ''' </summary>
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

        ''' <summary>
        ''' Quantity is Decimal, while Discount1 and Discount2 are Double. Combining them in VB
        ''' produces a Double that must be converted back before it is stored in FinalPrice.
        ''' </summary>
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

        ''' <summary>
        ''' FinalPrice is stored as given. It is not derived from Price, Quantity, Discount1 or
        ''' Discount2 in this class.
        ''' </summary>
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
    ''' MustInherit base for DTOs identified by a Long Id. XmlInclude lists each derived type so
    ''' that XmlSerializer can write and read an xsi:type for instances declared as this base type.
    ''' A new derived class needs its own XmlInclude here. Without it, serializing the class through
    ''' the base type throws InvalidOperationException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(InconvenienceWCDTO)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DamageEstimateDetailWCDTO)),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public MustInherit Class WCDTOBaseOfInt64

        Private idField As Long

        ''' <summary>
        ''' XmlSerializer writes Id in every derived type, before that type's own properties.
        ''' </summary>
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
    ''' A customer complaint entry, identified by the inherited Long Id. InconvenienceIdSRV, a Long,
    ''' and IdWincar, an Integer, are separate stored numbers. This class does not tie them to Id or
    ''' to each other.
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

        Private recordStatusField As RecordStatus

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
    ''' Vehicle data of a dossier. This class has no base class and no Id. Tyres is Nothing when the
    ''' element is absent. TyresStatus and FuelLevelPerc are plain Integers stored without any range
    ''' check, so negative values or values above 100 pass through unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class DossierVehicleWCDTO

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

        Private fuelField As FuelType

        Private brandFiatField As String

        Private mVSField As String

        Private codiceInfocarField As String

        Private plateField As String

        Private kmField As Integer

        Private tyresField() As Tyre

        Private tyresStatusField As Integer

        Private registrationDateField As System.Nullable(Of Date)

        Private lastRevisionDateField As System.Nullable(Of Date)

        Private fuelLevelPercField As Integer

        Private paintColorField As String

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

        ''' <summary>
        ''' Test for Nothing before looping over the tyres.
        ''' </summary>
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

        ''' <summary>
        ''' Written as xsi:nil when Nothing. The same holds for LastRevisionDate below.
        ''' </summary>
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
    ''' A single tyre. Price is Double here, while row prices in the estimate are Decimal. Adding
    ''' this price to a Decimal amount in VB gives a Double.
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
    ''' An attached document. DocumentId is a String while DossierId is an Integer, so the two
    ''' cannot be compared directly. DocType is an object reference and is Nothing when its element
    ''' is absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class AttachWCDTO

        Private documentIdField As String

        Private dossierIdField As Integer

        Private docTypeField As cDocType

        Private descriptionField As String

        Private originalNameField As String

        Private creationDateField As Date

        Private sizeField As Integer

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

        ''' <summary>
        ''' Size is an Integer, so it cannot hold more than 2,147,483,647.
        ''' </summary>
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

    ''' <summary>
    ''' The lower-case class name is also the XML type name. Renaming the class breaks that match.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class cDocType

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

    ''' <summary>
    ''' Result of an update call. The lower-case property names are the element names, case
    ''' included, and must not be changed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class DMSUpdateResult
        Inherits DMSResult

        Private hasBeenDeletedField As Boolean

        Private eServiceIdField As Long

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

    ''' <summary>
    ''' Result of a customer sync. CusRefDms is a String and CusRefEservice is an Integer, so code
    ''' that matches the two references must convert between them. SyncStatus is a plain Integer,
    ''' not an enum, so this class accepts any value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://WincarWS/")>  _
    Public Class DriverSyncResult
        Inherits DMSResult

        Private syncStatusField As Integer

        Private cusRefDmsField As String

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

    ''' <summary>
    ''' Completion arguments for the asynchronous customer update. The typed return value is exposed
    ''' as a DMSUpdateResult through Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateCustomerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly can create these arguments. The
        ''' exception, the cancelled flag and the user state are handed to AsyncCompletedEventArgs,
        ''' which exposes them as Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array reference is stored, not copied. The caller's array and this object share
            ' the same elements.
            Me.results = results
        End Sub

        ''' <summary>
        ''' Reading Result throws when the call failed or was cancelled. RaiseExceptionIfNecessary
        ''' checks the base state first: an Error comes back wrapped in a TargetInvocationException,
        ''' and a cancellation comes back as an InvalidOperationException. Check Error and Cancelled
        ''' before reading Result.
        ''' </summary>
        Public ReadOnly Property Result() As DMSUpdateResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Only the first element of the results array is read, and it is cast with CType.
                ' A Nothing element gives a Nothing result. An element of any other type throws
                ' InvalidCastException.
                Return CType(Me.results(0),DMSUpdateResult)
            End Get
        End Property
    End Class

End Namespace
