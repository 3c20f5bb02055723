Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DMS

End Namespace
