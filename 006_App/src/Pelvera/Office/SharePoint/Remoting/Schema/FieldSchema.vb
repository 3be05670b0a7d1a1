Imports System.Xml.Serialization

Namespace Pelvera.Office.SharePoint.Remoting.Schema



''' <summary>
''' Holds field details
''' </summary>
Public Class FieldSchema

    ''' <summary>
    ''' Gets/Sets ID
    ''' </summary>
    <XmlAttribute()> Public ID As String

    ''' <summary>
    ''' Gets/Sets Name
    ''' </summary>
    <XmlAttribute()> Public Name As String

    ''' <summary>
    ''' Gets/Sets Type
    ''' </summary>
    <XmlAttribute()> Public Type As String

End Class
End Namespace
