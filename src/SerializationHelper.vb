Public Class SerializationHelper

    ''' <summary>
    ''' Serializes the specified data to be serialized.
    ''' </summary>
    ''' <typeparam name="T">Generic Type</typeparam>
    ''' <param name="dataToSerialize">The data to be serialized.</param>
    Public Shared Function Serialize(Of T)(ByVal dataToSerialize As T) As String
        ' The Catch only rethrows, so callers receive the original exception unchanged.
        Try
            Dim stringwriter As System.IO.StringWriter = New System.IO.StringWriter()
            ' Uses the declared type T; a derived instance fails unless XmlSerializer knows that
            ' type.
            Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(T))
            serializer.Serialize(stringwriter, dataToSerialize)
            Return stringwriter.ToString()
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deserializes the specified XML text.
    ''' </summary>
    ''' <typeparam name="T">Generic Type</typeparam>
    ''' <param name="xmlText">The XML text.</param>
    Public Shared Function Deserialize(Of T)(ByVal xmlText As String) As T
        Try
            Dim stringReader As System.IO.StringReader = New System.IO.StringReader(xmlText)
            Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(T))
            Return serializer.Deserialize(stringReader)
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Serialize the object to file.
    ''' </summary>
    ''' <param name="serializableObject">The serializable object.</param>
    ''' <param name="fileName">Name of the file.</param>
    Public Shared Sub SerializeObjectToFile(Of T)(ByVal serializableObject As T, ByVal fileName As String)
        ' Nothing is skipped silently: no file is written and no error is raised.
        If serializableObject Is Nothing Then Return

        Try
            Dim xmlDocument As New Xml.XmlDocument()
            ' Uses the runtime type, so a derived instance is written with all of its own
            ' properties.
            Dim serializer As New Xml.Serialization.XmlSerializer(serializableObject.GetType())

            Using stream As New IO.MemoryStream()
                serializer.Serialize(stream, serializableObject)
                ' Rewind so Load reads the XML just written instead of starting at the end of the
                ' stream.
                stream.Position = 0
                xmlDocument.Load(stream)
                xmlDocument.Save(fileName)
            End Using
        Catch ex As Exception
            ' Errors are shown in a message box and not rethrown, so callers cannot tell whether
            ' the file was written.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub


End Class
