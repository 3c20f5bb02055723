' Part of the SOAP stand-in (see Program.vb): reads and writes SOAP 1.1 document/literal wrapped
' envelopes for the operations of a generated client class, and answers each with the method of
' the same name on an implementation object.
Imports System.Net
Imports System.Reflection
Imports System.Text
Imports System.Web.Services.Protocols

Public Class SoapEndpoint
    Private Const SoapNamespace As String = "http://schemas.xmlsoap.org/soap/envelope/"

    Public ReadOnly Path As String
    Private ReadOnly clientType As Type
    Private ReadOnly implementation As Object
    Private ReadOnly serializers As New Dictionary(Of String, XmlSerializer)

    Public Sub New(path As String, clientType As Type, implementation As Object)
        Me.Path = path
        Me.clientType = clientType
        Me.implementation = implementation
    End Sub

    Public Sub Answer(context As HttpListenerContext)
        Dim action = If(context.Request.Headers("SOAPAction"), "").Trim(""""c)
        Dim method = clientType.GetMethods().FirstOrDefault(Function(m) m.GetCustomAttribute(Of SoapDocumentMethodAttribute)()?.Action = action)
        Dim body As New MemoryStream()
        Using writer = XmlWriter.Create(body, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
            writer.WriteStartElement("soap", "Envelope", SoapNamespace)
            writer.WriteStartElement("soap", "Body", SoapNamespace)
            Try
                ' Any request whose SOAPAction header names no operation of the client class gets
                ' a SOAP fault with status 500. That includes a plain GET, which sends no such
                ' header. An ASP.NET .asmx service differs: it answers a GET with its help page,
                ' or with its WSDL when the query is ?wsdl.
                If method Is Nothing Then Throw New InvalidOperationException("Operazione sconosciuta: " & action)
                Dim soap = method.GetCustomAttribute(Of SoapDocumentMethodAttribute)()
                Dim envelope As New XmlDocument()
                envelope.Load(context.Request.InputStream)
                Dim ns As New XmlNamespaceManager(envelope.NameTable)
                ns.AddNamespace("soap", SoapNamespace)

                Dim header = method.GetCustomAttribute(Of SoapHeaderAttribute)()
                If header IsNot Nothing Then
                    Dim target = implementation.GetType().GetProperty(header.MemberName)
                    Dim element = envelope.SelectSingleNode("/soap:Envelope/soap:Header/*", ns)
                    target.SetValue(implementation, If(element Is Nothing, Nothing, New XmlSerializer(target.PropertyType).Deserialize(New XmlNodeReader(element))))
                End If

                Dim parameters = method.GetParameters().Select(Function(p) Member(p.Name, p.ParameterType, p)).ToArray()
                Dim request = Serializer(method.Name, soap.RequestNamespace, parameters)
                Dim args = CType(request.Deserialize(New XmlNodeReader(envelope.SelectSingleNode("/soap:Envelope/soap:Body/*", ns))), Object())
                Console.WriteLine($"{Now:HH:mm:ss} {method.Name}({String.Join(", ", args.Select(Function(a) If(TypeOf a Is Array, $"[{CType(a, Array).Length}]", CStr(If(TypeOf a Is String OrElse a Is Nothing OrElse a.GetType().IsPrimitive, a, a.GetType().Name)))))})")
                Dim result = implementation.GetType().GetMethod(method.Name).Invoke(implementation, args)

                Dim response = Serializer(method.Name & "Response", soap.ResponseNamespace, {Member(method.Name & "Result", method.ReturnType, method.ReturnTypeCustomAttributes)})
                response.Serialize(writer, New Object() {result})
            Catch ex As Exception
                Dim cause = If(TypeOf ex Is TargetInvocationException, ex.InnerException, ex)
                Console.WriteLine($"{Now:HH:mm:ss} {action}: {cause.Message}")
                context.Response.StatusCode = 500
                writer.WriteStartElement("soap", "Fault", SoapNamespace)
                writer.WriteElementString("faultcode", "soap:Server")
                writer.WriteElementString("faultstring", cause.Message)
                writer.WriteEndElement()
            End Try
            writer.WriteEndElement()
            writer.WriteEndElement()
        End Using
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.ContentLength64 = body.Length
        context.Response.OutputStream.Write(body.ToArray(), 0, CInt(body.Length))
        context.Response.Close()
    End Sub

    Private Shared Function Member(name As String, type As Type, attributes As ICustomAttributeProvider) As XmlReflectionMember
        Return New XmlReflectionMember With {.MemberName = name, .MemberType = type, .XmlAttributes = New XmlAttributes(attributes)}
    End Function

    ''' <summary>The serializer of one wrapper element (request or response), made once.</summary>
    Private Function Serializer(element As String, ns As String, members As XmlReflectionMember()) As XmlSerializer
        If Not serializers.ContainsKey(element) Then
            Dim mapping = New XmlReflectionImporter().ImportMembersMapping(element, ns, members, True)
            serializers(element) = XmlSerializer.FromMappings({mapping})(0)
        End If
        Return serializers(element)
    End Function

End Class
