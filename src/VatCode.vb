' Maps a VAT code record to database columns and nests a plain holder for four separate VAT codes;
' the Imports lets that nested type be used unqualified.
Imports BRINENOR.DMS.WincarClient.VatCode

Public Class VatCode
  Inherits EntityBase(Of VatCode)

#Region "Child Classes"
  ''' <summary>
  ''' Has no column attributes, and the inherited lookup reflects only on VatCode's own properties,
  ''' so these values have no mapped names.
  ''' </summary>
  Public Class VatCodes
    Public Property PartsVatCode As Integer
    Public Property LabourVatCode As Integer
    Public Property MaterialVatCode As Integer
    Public Property VariousVatCode As Integer
  End Class
#End Region

#Region "Properties"
  <DatabaseFieldName("F_IVA_CODICE")>
  Public Property Id As Integer

  <DatabaseFieldName("F_IVA_CODIVA")>
  Public Property VatCode As Double

  <DatabaseFieldName("F_IVA_PERCEN")>
  Public Property VatPerc As Double

  <DatabaseFieldName("F_IVA_DESCRI")>
  Public Property Description As String
#End Region

End Class
