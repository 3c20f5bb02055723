''' <summary>
''' Maps a part record's properties to database columns through DatabaseFieldName attributes, so
''' code can ask the inherited shared GetDatabaseFieldName for a column name instead of hard-coding
''' it.
''' </summary>
Public Class NonCatalogPart
  Inherits EntityBase(Of NonCatalogPart)

  ''' <summary>
  ''' Lookup is by the exact, case-sensitive property name: "Code" resolves to "F_CODART", while
  ''' "code" throws KeyNotFoundException.
  ''' </summary>
  <DatabaseFieldName("F_CODART")>
  Public Property Code As String

  <DatabaseFieldName("F_VALUTA")>
  Public Property Currency As String

  <DatabaseFieldName("F_DESART")>
  Public Property Description As String

  <DatabaseFieldName("F_PREZZO")>
  Public Property Price As Double

  <DatabaseFieldName("F_TEMPO")>
  Public Property Time_sr As Double

  <DatabaseFieldName("F_TEMPLA")>
  Public Property Time_la As Double

  <DatabaseFieldName("F_TEMPVE")>
  Public Property Time_ve As Double

  <DatabaseFieldName("F_TEMPME")>
  Public Property Time_me As Double

  <DatabaseFieldName("F_CONTRO")>
  Public Property RevenueOffset As String

  <DatabaseFieldName("F_DANNO")>
  Public Property Damage As String

  <DatabaseFieldName("F_DATAGG")>
  Public Property LastUpdateDate As Date

  <DatabaseFieldName("F___GUID")>
  Public Property Guid As String

  <DatabaseFieldName("F_CODVEI")>
  Public Property VehicleType As Integer

  <DatabaseFieldName("F_EXPORT")>
  Public Property Export As Boolean

  <DatabaseFieldName("F_CODEXT")>
  Public Property SigiCode As String

End Class
