Imports App.SharePoint.Sync

Namespace App.VersionHistory

    ''' <summary>
    ''' Asks for the fields of one list (RequestType.CollectListFields) and keeps each field
    ''' element, for the handlers of the browser's item selection.
    ''' </summary>
    Public Class SelectionRequest
        Implements IFieldCollector

        ''' <summary>
        ''' Keeps the web address and list id that the field request reads through Url and ListGuid,
        ''' and appends each collected element to one list that Fields hands out, so Fields is
        ''' complete only after collection has finished.
        ''' </summary>
        Private ReadOnly _url As String
        Private ReadOnly _listGuid As Guid
        Private ReadOnly _fields As New List(Of System.Xml.XmlElement)

        Public Sub New(ByVal url As String, ByVal listGuid As Guid)
            _url = url
            _listGuid = listGuid
        End Sub

        Public Sub OnCollect(ByVal result As CollectResult) Implements IFieldCollector.OnCollect
            ' Elements are kept in arrival order, and duplicates are kept too; a result that is
            ' not a CollectedItem2 throws InvalidCastException.
            _fields.Add(CType(result, CollectedItem2).Node)
        End Sub

        Public ReadOnly Property Url() As String Implements IFieldCollector.Url
            Get
                Return _url
            End Get
        End Property

        Public ReadOnly Property ListGuid() As Guid Implements IFieldCollector.ListGuid
            Get
                Return _listGuid
            End Get
        End Property

        Public ReadOnly Property Fields() As List(Of System.Xml.XmlElement)
            Get
                ' Returns the live list rather than a copy, so callers see later additions and
                ' their changes affect this request.
                Return _fields
            End Get
        End Property
    End Class
End Namespace
