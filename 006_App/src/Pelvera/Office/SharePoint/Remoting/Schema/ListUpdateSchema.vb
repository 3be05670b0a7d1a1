' Plain data classes that XmlSerializer reads and writes, with every field marked XmlAttribute so
' each value becomes an attribute of its element. ListCreateSchema and ListUpdateSchema carry
' typed input values. ListUpdateDescriptor wraps an update under a List element. The result side
' wraps ListResultSchema in ListResultMethodDescriptor. It pairs three Method lists with a
' ListPropertiesSchema whose values are all kept as text.
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace Pelvera.Office.SharePoint.Remoting.Schema

    Public Class ListCreateSchema

        <XmlAttribute()> _
        Public ListName As String

        <XmlAttribute()> _
        Public Description As String

        <XmlAttribute()> _
        Public TemplateID As Integer

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to build instances; fields
        ''' then stay Nothing or 0.
        ''' </summary>
        Sub New()
        End Sub

        ''' <summary>
        ''' VB is case-insensitive, so each parameter hides the field of the same name; without Me
        ''' the assignments would write the parameter to itself.
        ''' </summary>
        Friend Sub New(ByVal listname As String, ByVal description As String, ByVal templateID As Integer)
            Me.ListName = listname
            Me.Description = description
            Me.TemplateID = templateID
        End Sub

    End Class

    ''' <summary>
    ''' Parameter class for Updating List Properties
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ListUpdateSchema

        <XmlAttribute()> _
        Public ID As String

        <XmlAttribute()> _
        Public Title As String

        <XmlAttribute()> _
        Public Description As String

        ''' <summary>
        ''' XmlSerializer writes value-type attributes even when unset, so every Boolean and Integer
        ''' here is always sent, for example EnableVersioning="false" when never assigned.
        ''' </summary>
        <XmlAttribute()> _
        Public EnableAttachments As Boolean

        <XmlAttribute()> _
        Public EnableModeration As Boolean

        <XmlAttribute()> _
        Public EnableVersioning As Boolean

        <XmlAttribute()> _
        Public EnableMinorVersion As Boolean

        ''' <summary>
        ''' Both limits default to 0 and are emitted as "0" unless set.
        ''' </summary>
        <XmlAttribute()> _
        Public MajorVersionLimit As Integer

        <XmlAttribute()> _
        Public MajorWithMinorVersionsLimit As Integer

        ''' <summary>
        ''' An enum attribute is written as its member name.
        ''' </summary>
        <XmlAttribute()> _
        Public DraftVersionVisibility As DraftVisibilityType

        ''' <summary>
        ''' Only this field and OnQuickLaunch start True; every other Boolean here starts False.
        ''' </summary>
        <XmlAttribute()> _
        Public AllowContentTypes As Boolean = True

        <XmlAttribute()> _
        Public OnQuickLaunch As Boolean = True

        <XmlAttribute()> _
        Public RequireCheckout As Boolean

        <XmlAttribute()> _
        Public Hidden As Boolean

        <XmlAttribute()> _
        Public AllowMultiResponses As Boolean

        <XmlAttribute()> _
        Public ShowUser As Boolean

        <XmlAttribute()> _
        Public MultipleDataList As Boolean

        <XmlAttribute()> _
        Public EnableAssignedToEmail As Boolean

        ''' <summary>
        ''' A String attribute left Nothing is left out of the XML entirely, unlike the value-type
        ''' fields above.
        ''' </summary>
        <XmlAttribute()> _
        Public EmailInsertsFolder As String

        <XmlAttribute()> _
        Public EmailAlias As String

        <XmlAttribute()> _
        Public SendToLocation As String

    End Class

    ''' <summary>
    ''' Parameter class for Updating Issue List Properties
    ''' </summary>
    ''' <remarks></remarks>
    Public Class IssueListUpdateSchema
        Inherits ListUpdateSchema
    End Class

    ''' <summary>
    ''' Return data type class for List Properties
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ListPropertiesSchema

        ''' <summary>
        ''' All values arrive as raw strings, so callers must parse Booleans and numbers themselves;
        ''' an attribute missing from the input leaves its field Nothing.
        ''' </summary>
        <XmlAttribute()> _
        Public ID As String

        <XmlAttribute()> _
        Public BaseType As String

        <XmlAttribute()> _
        Public Version As String

        <XmlAttribute()> _
        Public ServerTemplate As String

        <XmlAttribute()> _
        Public EnableAttachments As String

        <XmlAttribute()> _
        Public EnableModeration As String

        <XmlAttribute()> _
        Public EnableVersioning As String

        <XmlAttribute()> _
        Public EnableMinorVersion As String

        <XmlAttribute()> _
        Public RequireCheckout As String

        <XmlAttribute()> _
        Public MajorVersionLimit As String

        <XmlAttribute()> _
        Public MajorWithMinorVersionsLimit As String

        <XmlAttribute()> _
        Public Hidden As String

        <XmlAttribute()> _
        Public AllowMultiResponses As String

        <XmlAttribute()> _
        Public MultipleDataList As String

        <XmlAttribute()> _
        Public EnableAssignedToEmail As String

        <XmlAttribute()> _
        Public EmailInsertsFolder As String

        <XmlAttribute()> _
        Public EmailAlias As String

        <XmlAttribute()> _
        Public SendToLocation As String

    End Class

    ''' <summary>
    ''' Serializable affects runtime serialization only; XmlSerializer does not need it.
    ''' </summary>
    <System.Serializable()> _
    Public Class ListUpdateDescriptor

        ''' <summary>
        ''' Created eagerly, so a new descriptor serializes a List element holding
        ''' ListUpdateSchema's defaults.
        ''' </summary>
        <XmlElement("List")> _
        Public ListProperties As New ListUpdateSchema

    End Class

    ''' <summary>
    ''' Return data type class for New, Update, Delete Column
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("Results")> _
    Public Class ListResultSchema

        ''' <summary>
        ''' Each list is written as a wrapper element containing one Method element per item; all
        ''' three start empty rather than Nothing.
        ''' </summary>
        <XmlArrayItem("Method")> _
        <XmlArray("NewFields")> _
        Public NewMethods As New List(Of FieldMethodSchema)

        <XmlArrayItem("Method")> _
        <XmlArray("UpdateFields")> _
        Public UpdateMethods As New List(Of FieldMethodSchema)

        <XmlArrayItem("Method")> _
        <XmlArray("DeleteFields")> _
        Public DeleteMethods As New List(Of FieldMethodSchema)

        ''' <summary>
        ''' Also created eagerly, so a ListProperties element is written even if nothing was filled
        ''' in.
        ''' </summary>
        <XmlElement("ListProperties")> _
        Public ListProperties As New ListPropertiesSchema

    End Class

    <System.Serializable()> _
    Public Class ListResultMethodDescriptor

        ''' <summary>
        ''' The element name here comes from XmlElement, which takes precedence over the XmlType
        ''' name on ListResultSchema for this field.
        ''' </summary>
        <XmlElement("Results")> _
        Public Results As New ListResultSchema

    End Class


End Namespace
