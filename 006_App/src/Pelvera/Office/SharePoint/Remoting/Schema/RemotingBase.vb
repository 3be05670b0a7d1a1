' XML-serialization shapes for adding, updating and deleting fields on a SharePoint list. On the
' result side, ListResultMethodDescriptor1 wraps ListResultSchema1. That class holds three lists
' of FieldMethodSchema1, one each for new, updated and deleted fields, plus a
' ListPropertiesSchema1 of list attributes. On the request side, FieldUpdateMethodDescriptor
' collects FieldUpdateMethodSchema entries, and each entry carries a FieldUpdateSchema that
' extends the attributes of FieldCreateSchema. Every class has a public parameterless constructor
' for XmlSerializer, and the Friend constructors let code in the same assembly fill in the ID and
' Field in one step.
Namespace Pelvera.Office.SharePoint.Remoting.Schema

    ''' <summary>
    ''' Describes one Method entry in a result: the ID is an attribute, while ErrorCode and Field
    ''' are child elements. ErrorCode is never set by a constructor, so it holds a value only after
    ''' deserialization or direct assignment.
    ''' </summary>
    Public Class FieldMethodSchema1
        <System.Xml.Serialization.XmlAttribute()> Public ID As String
        <System.Xml.Serialization.XmlElement()> Public ErrorCode As String
        <System.Xml.Serialization.XmlElement()> Public Field As FieldSchema1

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to create instances when
        ''' reading XML.
        ''' </summary>
        Public Sub New()
        End Sub

        Friend Sub New(ByVal IDValue As String, ByVal FieldValue As FieldSchema1)
            ID = IDValue
            Field = FieldValue
        End Sub

    End Class

    ''' <summary>
    ''' Each "Method" item sits under its own wrapper element: NewFields, UpdateFields or
    ''' DeleteFields. The lists and ListProperties are created with New, so callers can add to them
    ''' without first checking for Nothing.
    ''' </summary>
    <System.Serializable(), System.Xml.Serialization.XmlType("Results")> Public Class ListResultSchema1
        <System.Xml.Serialization.XmlArray("NewFields"), System.Xml.Serialization.XmlArrayItem("Method")> Public NewMethods As New Generic.List(Of FieldMethodSchema1)
        <System.Xml.Serialization.XmlArray("UpdateFields"), System.Xml.Serialization.XmlArrayItem("Method")> Public UpdateMethods As New Generic.List(Of FieldMethodSchema1)
        <System.Xml.Serialization.XmlArray("DeleteFields"), System.Xml.Serialization.XmlArrayItem("Method")> Public DeleteMethods As New Generic.List(Of FieldMethodSchema1)
        <System.Xml.Serialization.XmlElement("ListProperties")> Public ListProperties As New ListPropertiesSchema1

    End Class

    ''' <summary>
    ''' XmlType puts this descriptor in the SharePoint SOAP namespace URI. Its Results member is
    ''' written as a "Results" element holding a ListResultSchema1.
    ''' </summary>
    <System.Serializable(), System.Xml.Serialization.XmlType("ResultDescriptor", Namespace:="http://schemas.microsoft.com/sharepoint/soap/")> Public Class ListResultMethodDescriptor1
        <System.Xml.Serialization.XmlElement("Results")> Public Results As New ListResultSchema1
    End Class

    ''' <summary>
    ''' Every list property is kept as a String attribute, so values pass through as raw text with
    ''' no parsing into numbers or booleans.
    ''' </summary>
    Public Class ListPropertiesSchema1
        <System.Xml.Serialization.XmlAttribute()> Public EnableAttachments As String
        <System.Xml.Serialization.XmlAttribute()> Public EnableModeration As String
        <System.Xml.Serialization.XmlAttribute()> Public EnableVersioning As String
        <System.Xml.Serialization.XmlAttribute()> Public EnableMinorVersion As String
        <System.Xml.Serialization.XmlAttribute()> Public RequireCheckout As String
        <System.Xml.Serialization.XmlAttribute()> Public MajorVersionLimit As String
        <System.Xml.Serialization.XmlAttribute()> Public MajorWithMinorVersionsLimit As String
        <System.Xml.Serialization.XmlAttribute()> Public Hidden As String
        <System.Xml.Serialization.XmlAttribute()> Public AllowMultiResponses As String
        <System.Xml.Serialization.XmlAttribute()> Public MultipleDataList As String
        <System.Xml.Serialization.XmlAttribute()> Public EnableAssignedToEmail As String
        <System.Xml.Serialization.XmlAttribute()> Public EmailInsertsFolder As String
        <System.Xml.Serialization.XmlAttribute()> Public EmailAlias As String
        <System.Xml.Serialization.XmlAttribute()> Public SendToLocation As String
        <System.Xml.Serialization.XmlAttribute()> Public ID As String
        <System.Xml.Serialization.XmlAttribute()> Public BaseType As String
        <System.Xml.Serialization.XmlAttribute()> Public Version As String
        <System.Xml.Serialization.XmlAttribute()> Public ServerTemplate As String

        Public Sub New()
        End Sub
    End Class

    Public Class FieldCreateSchema
        <System.Xml.Serialization.XmlAttribute()> Public Type As String
        <System.Xml.Serialization.XmlAttribute()> Public Group As String
        <System.Xml.Serialization.XmlAttribute()> Public DisplayName As String
        <System.Xml.Serialization.XmlAttribute()> Public FromBaseType As Boolean
        <System.Xml.Serialization.XmlAttribute()> Public Description As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The BaseType parameter fills FromBaseType. It is unrelated to
        ''' ListPropertiesSchema1.BaseType.
        ''' </summary>
        Friend Sub New(ByVal TypeValue As String, ByVal GroupValue As String, ByVal DispNameValue As String, ByVal BaseType As Boolean, ByVal DescriptionValue As String)
            Type = TypeValue
            Group = GroupValue
            DisplayName = DispNameValue
            FromBaseType = BaseType
            Description = DescriptionValue
        End Sub

    End Class

    ''' <summary>
    ''' Pairs a method ID attribute with one FieldCreateSchema, which is written as a "Field" child
    ''' element.
    ''' </summary>
    Public Class FieldCreateMethodSchema
        <System.Xml.Serialization.XmlAttribute()> Public ID As String
        <System.Xml.Serialization.XmlElement()> Public Field As FieldCreateSchema

        Public Sub New()
        End Sub

        Friend Sub New(ByVal IDValue As String, ByVal FieldValue As FieldCreateSchema)
            ID = IDValue
            Field = FieldValue
        End Sub

    End Class


    ''' <summary>
    ''' Adds update-only data to the inherited create attributes. ID, Name and DefaultValue become
    ''' child elements, unlike the ID attribute on the method wrapper.
    ''' </summary>
    Public Class FieldUpdateSchema
        Inherits FieldCreateSchema
        <System.Xml.Serialization.XmlElement()> Public ID As String
        <System.Xml.Serialization.XmlElement()> Public Name As String
        <System.Xml.Serialization.XmlElement()> Public DefaultValue As String

        'Attributes
        <System.Xml.Serialization.XmlAttribute()> Public Required As Boolean = True
        ''' <summary>
        ''' Sealed is bracketed because it is a Visual Basic keyword; the attribute is still named
        ''' "Sealed".
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()> Public [Sealed] As Boolean = False
        ''' <summary>
        ''' Value-type attributes are always written, so an untouched field still sends
        ''' Required="true", MaxLength="255" and zeros for Min, Max and NumLines.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()> Public MaxLength As Integer = 255
        <System.Xml.Serialization.XmlAttribute()> Public Min As Integer = 0
        <System.Xml.Serialization.XmlAttribute()> Public Max As Integer = 0
        <System.Xml.Serialization.XmlAttribute()> Public NumLines As Integer = 0

        'Nested Elements
        <System.Xml.Serialization.XmlArrayItem("Choice"), System.Xml.Serialization.XmlArray("Choices")> Public Choices As New Generic.List(Of String)

    End Class

    Public Class FieldUpdateMethodSchema
        <System.Xml.Serialization.XmlAttribute()> Public ID As String
        <System.Xml.Serialization.XmlElement()> Public Field As FieldUpdateSchema

        Public Sub New()
        End Sub

        Friend Sub New(ByVal IDValue As String, ByVal FieldValue As FieldUpdateSchema)
            ID = IDValue
            Field = FieldValue
        End Sub
    End Class

    ''' <summary>
    ''' Builds a Fields element with one Method child per list entry. For example, two entries give
    ''' Fields containing two Method elements, each with its ID attribute and Field child.
    ''' </summary>
    <System.Serializable()> Public Class FieldUpdateMethodDescriptor
        'Nested Elements
        <System.Xml.Serialization.XmlArrayItem("Method"), System.Xml.Serialization.XmlArray("Fields")> Public Methods As New Generic.List(Of FieldUpdateMethodSchema)

    End Class

End Namespace
