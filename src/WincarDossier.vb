' Declares the dossier entity, whose properties mostly carry DatabaseFieldName attributes that tie
' each one to a column name. It also declares four classes with no members; WincarEstimate and
' WincarVehicle serve as property types of the dossier.
Imports BRINENOR.DMS.WincarClient.enums

Public Class WincarDossier : Inherits EntityBase(Of WincarDossier)
    <DatabaseFieldName("F_CHIUS2")>
    Public Property WorkOrderStatus As WinCarStatoPratica

    <DatabaseFieldName("F___ESID")>
    Public Property EServiceId As Integer
    ''' <summary>
    ''' Authority and Estimate carry no DatabaseFieldName attribute, unlike the other properties of
    ''' this class.
    ''' </summary>
    Public Property Authority As WincarAuthority
    <DatabaseFieldName("001")>
    Public Property BrandFiat As String
    <DatabaseFieldName("002")>
    Public Property Cliente As WincarCustomer
    <DatabaseFieldName("003")>
    Public Property Vehicle As WincarVehicle
    <DatabaseFieldName("004")>
    Public Property IdTipoPratica As Integer
    <DatabaseFieldName("005")>
    Public Property Sincom As String
    <DatabaseFieldName("F_AUTRIP")>
    Public Property AuthorizationNumber As String
    <DatabaseFieldName("F_DATAUT")>
    Public Property AuthorizationDate As DateTime?
    Public Property Estimate As WincarEstimate

End Class

Public Class WincarEstimate
End Class

Public Class WincarEstimateDetail
End Class

Public Class WincarEstimateDetailInconvenient
End Class

Public Class WincarVehicle
End Class
