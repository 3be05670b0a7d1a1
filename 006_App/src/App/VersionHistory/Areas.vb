Imports System.Web.Services.Protocols
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports App.SharePoint.Sync

Namespace App.VersionHistory

''' <summary>
''' Represents an area.
''' </summary>
Public Class Area2

    ''' <summary>
    ''' Holds the root ROM object.
    ''' </summary>
    Private _client As SharePointRequestClient = Nothing

    ''' <summary>
    ''' Holds the web.
    ''' </summary>
    Private _web As SharePointWeb = Nothing

    ''' <summary>
    ''' Holds the areas.
    ''' </summary>
    Private _subAreas As AreaCollection = Nothing

    ''' <summary>
    ''' Holds the area id.
    ''' </summary>
    Private _areaGuid As System.Guid

    ''' <summary>
    ''' Holds the area name.
    ''' </summary>
    Private _name As String

    ''' <summary>
    ''' Holds the area URL.
    ''' </summary>
    Private _url As String

    ''' <summary>
    ''' Initializes a new instance of the area class.
    ''' </summary>
    Friend Sub New(ByVal content As SharePointRequestClient, ByVal web As SharePointWeb, ByVal area_guid As System.Guid, ByVal area_name As String, ByVal url As String)
        Me._client = content
        Me._web = web
        _areaGuid = area_guid
        _name = area_name
        _url = url
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the area class.
    ''' </summary>
    Friend Sub New(ByVal content As SharePointRequestClient, ByVal web As SharePointWeb, ByVal result As AreaInfo)
        Me._client = content
        Me._web = web
        _areaGuid = result.Id
        _name = result.Title
        _url = result.Url
    End Sub

    ''' <summary>
    ''' Represents the root ROM object.
    ''' </summary>
    Public ReadOnly Property Client() As SharePointRequestClient
        Get
            Return Me._client
        End Get
    End Property

    Public ReadOnly Property Context() As SharePointWeb
        Get
            Return Me._web
        End Get
    End Property

    Public ReadOnly Property SubAreas() As AreaCollection
        Get
            ' The first successful read sends the request and caches the collection. Later reads return that
            ' same collection, even if empty, and never ask the server again.
            If _subAreas Is Nothing Then
                ' The collection is cached only after the request completes. If the request throws,
                ' nothing is cached and the next read sends the request again.
                Dim areas As New AreaCollection(Me)
                ' The collection is passed as the collect target, so sub-areas arrive through its
                ' OnCollect.
                Me._client.ExecuteRequest(Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.CollectSubArea, areas, False)
                _subAreas = areas
            End If
            Return _subAreas
        End Get
    End Property

    ''' <summary>
    ''' Represents the area id.
    ''' </summary>
    Public ReadOnly Property AreaGuid() As System.Guid
        Get
            Return _areaGuid
        End Get
    End Property

    ''' <summary>
    ''' Represents the area name.
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Return _name
        End Get
    End Property

    ''' <summary>
    ''' Represents the area URL.
    ''' </summary>
    Public ReadOnly Property Url() As String
        Get
            Return _url
        End Get
    End Property
End Class

''' <summary>
''' Represents the collection of areas.
''' </summary>
Public Class AreaCollection : Inherits CollectionBase : Implements ICollectTarget

    ''' <summary>
    ''' Holds the parent area.
    ''' </summary>
    Private _owner As Area2

    ''' <summary>
    ''' Initializes a new instance of the areacollection class.
    ''' </summary>
    Friend Sub New(ByVal area As Area2)
        _owner = area
    End Sub

    ''' <summary>
    ''' Represents an area.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As Area2
        Get
            Return CType(Me.InnerList(index), Area2)
        End Get
    End Property

    ''' <summary>
    ''' This is the only way items are added, so callers cannot change the collection.
    ''' </summary>
    Private Function AddArea(ByVal value As Area2) As Integer
        Return InnerList.Add(value)
    End Function

    ''' <summary>
    ''' The collect target is identified by the owning area's id and URL.
    ''' </summary>
    Public ReadOnly Property AreaGuid() As System.Guid Implements ICollectTarget.AreaGuid
        Get
            Return _owner.AreaGuid
        End Get
    End Property

    Public ReadOnly Property Url() As String Implements ICollectTarget.Url
        Get
            Return _owner.Url
        End Get
    End Property

    Public Sub OnCollect(ByVal result As CollectResult) Implements ICollectTarget.OnCollect
        ' The result must be an AreaInfo; this assignment casts it.
        Dim area_result As AreaInfo = result
        ' Each collected sub-area opens its own web at its URL, so N results mean N OpenWeb calls.
        Dim web As SharePointWeb = _owner.Client.Collector.GetWebInfo(area_result.Url, Nothing)
        ' Children share the owner's client rather than getting their own.
        Me.AddArea(New Area2(_owner.Client, web, area_result))
    End Sub

    Public ReadOnly Property Owner() As Area2
        Get
            Return _owner
        End Get
    End Property
End Class

End Namespace
