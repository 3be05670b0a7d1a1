Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Namespace SchemaSerialization

    ''' <summary>
    ''' Turns the schema descriptors into the XML the SharePoint services take, and their answers
    ''' back into schema objects.
    ''' </summary>
    Public NotInheritable Class ObjectSerializer(Of T)

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Serializes value without namespace declarations. With an element name, the child of the
        ''' root that has that name is returned (a descriptor's Fields, ViewFields, Users...);
        ''' with Nothing or "" the root itself.
        ''' </summary>
        Public Shared Function ToXmlElement(ByVal value As T, ByVal elementName As String) As XmlElement
            Dim names As New XmlSerializerNamespaces()
            names.Add(String.Empty, String.Empty)
            Dim text As New StringWriter()
            Using writer As XmlWriter = XmlWriter.Create(text, New XmlWriterSettings() With {.OmitXmlDeclaration = True})
                Dim serializer As New XmlSerializer(GetType(T))
                serializer.Serialize(writer, value, names)
            End Using
            Dim document As New XmlDocument()
            document.LoadXml(text.ToString())
            If String.IsNullOrEmpty(elementName) Then
                Return document.DocumentElement
            End If
            Return document.DocumentElement(elementName)
        End Function

        Public Shared Function FromXml(ByVal node As XmlNode) As T
            Dim serializer As New XmlSerializer(GetType(T))
            Return CType(serializer.Deserialize(New XmlNodeReader(node)), T)
        End Function
    End Class
End Namespace
