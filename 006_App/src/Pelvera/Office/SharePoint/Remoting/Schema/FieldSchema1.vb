Imports System.Xml.Serialization

Namespace Pelvera.Office.SharePoint.Remoting.Schema


    ''' <summary>
    ''' Holds methods related to field
    ''' </summary>
    Public Class FieldSchema1

        ''' <summary>
        ''' Gets/sets ID
        ''' </summary>
        <XmlAttribute()> Public ID As String

        ''' <summary>
        ''' Gets/sets Name
        ''' </summary>
        <XmlAttribute()> Public Name As String

        ''' <summary>
        ''' Gets/sets Type
        ''' </summary>
        <XmlAttribute()> Public Type As String

    End Class
End Namespace
