Imports System.Xml.Serialization

Namespace Pelvera.Office.SharePoint.Remoting.Schema
''' <summary>
''' Holds methods related to field
''' </summary>
Public Class FieldMethodSchema

    ''' <summary>
    ''' Gets/sets ID
    ''' </summary>
    <XmlAttribute()> Public ID As String

    ''' <summary>
    ''' Gets/sets errorcode
    ''' </summary>
    <XmlElement()> Public ErrorCode As String

    ''' <summary>
    ''' Gets/sets Field details
    ''' </summary>
    <XmlElement()> Public Field As FieldSchema

    ''' <summary>
    ''' XmlSerializer needs this parameterless constructor to create instances while deserializing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Friend, so only this assembly sets values this way. ErrorCode stays Nothing.
    ''' </summary>
    Friend Sub New(ByVal fID As String, ByVal fField As FieldSchema)
        ID = fID
        Field = fField
    End Sub

End Class
End Namespace
