' Wraps a BadaFcaServiceProxy web-service client behind IBadaFcaService, so callers only ask
' whether a code is an operation code. The constructor sets up the client from
' BadaFcaServiceOptions: it changes the URL only when an endpoint is given, and adds an HTTP proxy
' only when a proxy address is set. The client is kept in _srv and reused by every IsOperationCode
' call, so settings cannot change after construction.
Namespace Infrastructures.Services.BadaFcaServices
    Public Class BadaFcaService
        Implements IBadaFcaService

        Private _srv As BadaFcaServiceProxy

        Sub New(badaFcaServiceOptions As BadaFcaServiceOptions)
            If badaFcaServiceOptions Is Nothing Then
                Throw New ArgumentNullException($"{NameOf(badaFcaServiceOptions)} cannot be null.")
            End If

            _srv = New BadaFcaServiceProxy()

            ' A blank endpoint leaves the proxy class's own default URL in place.
            If Not String.IsNullOrWhiteSpace(badaFcaServiceOptions.BadaFcaServiceEndPoint) Then
                _srv.Url = badaFcaServiceOptions.BadaFcaServiceEndPoint
            End If

            If badaFcaServiceOptions.ServiceProxyConfigarationData IsNot Nothing AndAlso
                    Not String.IsNullOrWhiteSpace(badaFcaServiceOptions.ServiceProxyConfigarationData.Address) Then

                Dim webProxy As New System.Net.WebProxy(badaFcaServiceOptions.ServiceProxyConfigarationData.Address)
                ' When a domain is given, it becomes the third part of the NetworkCredential;
                ' otherwise only the user name and password are used.
                If Not String.IsNullOrEmpty(badaFcaServiceOptions.ServiceProxyConfigarationData.Domain) Then
                    webProxy.Credentials = New System.Net.NetworkCredential(badaFcaServiceOptions.ServiceProxyConfigarationData.UserName,
                                                                        badaFcaServiceOptions.ServiceProxyConfigarationData.Password,
                                                                        badaFcaServiceOptions.ServiceProxyConfigarationData.Domain)
                Else
                    webProxy.Credentials = New System.Net.NetworkCredential(badaFcaServiceOptions.ServiceProxyConfigarationData.UserName,
                                                                        badaFcaServiceOptions.ServiceProxyConfigarationData.Password)
                End If

                _srv.Proxy = webProxy
            End If
        End Sub

        ''' <summary>
        ''' Determines whether [is operation code] [the specified code].
        ''' </summary>
        ''' <param name="code">The code.</param>
        ''' <returns></returns>
        Public Function IsOperationCode(code As String) As Boolean Implements IBadaFcaService.IsOperationCode
            ' Passes the code straight to the remote call and returns its answer; exceptions from
            ' the call are not caught here.
            Return _srv.RigoCodiceFiatWY(code)
        End Function
    End Class
End Namespace
