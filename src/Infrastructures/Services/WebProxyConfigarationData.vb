' Plain holder of web proxy settings and credentials, all as strings; nothing is validated, so
' even the port stays text.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace Infrastructures.Services
Public Class WebProxyConfigarationData
    Property Address() As String
    Property UserName() As String
    Property Password() As String
    Property Domain() As String
    Property Port() As String
End Class
End Namespace
