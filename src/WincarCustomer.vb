''' <summary>
''' Maps a customer record's identity, contact, birth, tax and privacy-consent properties to
''' database columns, using DatabaseFieldName attributes that the inherited shared
''' GetDatabaseFieldName resolves by property name. Nullable Date properties let missing dates stay
''' Nothing, while Boolean and Integer properties always hold a value.
''' </summary>
Public Class WincarCustomer
  Inherits EntityBase(Of WincarCustomer)

  <DatabaseFieldName("F_CODCLI")>
  Public Property Id As Integer

  <DatabaseFieldName("F_PRIVATO")>
  Public Property IsIndividual As Boolean

  <DatabaseFieldName("F___ESID")>
  Public Property EServiceId As Integer

  <DatabaseFieldName("F_RAGSOC")>
  Public Property CompanyName As String

  <DatabaseFieldName("F_COGNOM")>
  Public Property LastName As String

  <DatabaseFieldName("F___NOME")>
  Public Property FirstName As String

  <DatabaseFieldName("F_VIACLI")>
  Public Property Address As String

  <DatabaseFieldName("F_CITTAC")>
  Public Property City As String

  <DatabaseFieldName("F_PROCLI")>
  Public Property Province As String

  <DatabaseFieldName("F_CAPCLI")>
  Public Property Zip As String

  <DatabaseFieldName("F_TELEFO")>
  Public Property PhoneNumber As String

  <DatabaseFieldName("F_CELLUL")>
  Public Property MobileNumber As String

  <DatabaseFieldName("F_NUMFAX")>
  Public Property FaxNumber As String

  ''' <summary>
  ''' The lookup key must match this casing exactly: GetDatabaseFieldName("eMail") returns
  ''' "F__EMAIL", but "Email" throws KeyNotFoundException.
  ''' </summary>
  <DatabaseFieldName("F__EMAIL")>
  Public Property eMail As String

  ''' <summary>
  ''' Nullable so a customer with no recorded birth date keeps Nothing rather than a default date.
  ''' </summary>
  <DatabaseFieldName("F_DATNAS")>
  Public Property BirthDate As Date?

  <DatabaseFieldName("F_LUONAS")>
  Public Property BirthPlace As String

  <DatabaseFieldName("F_CODFIS")>
  Public Property FiscalCode As String

  <DatabaseFieldName("F_PARIVA")>
  Public Property VatCode As String

  ''' <summary>
  ''' Consent comes in six pairs, each a Boolean grant flag followed by a nullable date, which can
  ''' stay Nothing when no date was recorded.
  ''' </summary>
  <DatabaseFieldName("F____MKT")>
  Public Property PrivacyChannelOneGranted As Boolean

  <DatabaseFieldName("F_DATMKT")>
  Public Property PrivacyChannelOneDate As Date?

  <DatabaseFieldName("F____PRF")>
  Public Property PrivacyChannelTwoGranted As Boolean

  <DatabaseFieldName("F_DATPRF")>
  Public Property PrivacyChannelTwoDate As Date?

  <DatabaseFieldName("F_FCAMKT")>
  Public Property PrivacyChannelThreeGranted As Boolean

  <DatabaseFieldName("F_DATFCAMKT")>
  Public Property PrivacyChannelThreeDate As Date?

  <DatabaseFieldName("F_FCAPRF")>
  Public Property PrivacyChannelFourGranted As Boolean

  <DatabaseFieldName("F_DATFCAPRF")>
  Public Property PrivacyChannelFourDate As Date?

  <DatabaseFieldName("F___3MKT")>
  Public Property PrivacyChannelFiveGranted As Boolean

  <DatabaseFieldName("F_DAT3MKT")>
  Public Property PrivacyChannelFiveDate As Date?

  <DatabaseFieldName("F___3PRF")>
  Public Property PrivacyChannelSixGranted As Boolean

  <DatabaseFieldName("F_DAT3PRF")>
  Public Property PrivacyChannelSixDate As Date?

End Class
