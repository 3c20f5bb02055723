' Holds the two settings BadaFcaService reads, an optional endpoint URL and optional HTTP proxy
' data, both stored as given without checks.
Namespace Infrastructures.Services.BadaFcaServices
    Public Class BadaFcaServiceOptions
        Property ServiceProxyConfigarationData As WebProxyConfigarationData
        Property BadaFcaServiceEndPoint As String

        Sub New(badaFcaServiceEndPoint As String, ServiceProxyConfigarationData As WebProxyConfigarationData)
            Me.BadaFcaServiceEndPoint = badaFcaServiceEndPoint
            Me.ServiceProxyConfigarationData = ServiceProxyConfigarationData
        End Sub
    End Class
End Namespace
