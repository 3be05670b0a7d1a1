' Locates one remote object addressed by a URL within a web or list: a file, a folder, a list item
' or a list. Search stores the requested level and starts RunSearch. Through its
' IPrepareCollectable members the class supplies the relative URL, list and view ids, view query
' and web URL. OnCollect takes a CollectItem node, classifies it and fills the File, Folder or
' ListItem property. ObjectType tells callers which property holds the result, and it stays
' Unknown if OnCollect never ran.
Imports System.Xml
Imports App.Resources
Imports App.SharePoint.Sync
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement

Namespace App.VersionHistory
  Partial Public Class SharePointWeb

    Partial Friend Class RemoteObjectSearch
      Implements ISearchable
      Implements IPrepareCollectable

#Region "   Member Variables"
      Private m_file As RemoteDocument
      Private m_folder As RemoteObject
      Private m_listItem As RemoteObject2
      Private m_list As SharePointList
      ''' <summary>
      ''' Starts as Unknown and is set by OnCollect; the SharePointWeb finders use it to decide
      ''' which property to read.
      ''' </summary>
      Private m_searchedObjectType As RemoteObjectType = RemoteObjectType.Unknown
      Private m_listGuid As Guid
      Private m_viewQuery As HistoryOptions
      Private m_web As SharePointWeb
      Private m_csRelURL As String = String.Empty
      Private m_unescapeUrl As String
      Private m_searchLevel As SearchType = SearchType.Any
#End Region

#Region "   Constructors"
      ''' <summary>
      ''' This constructor leaves m_list Nothing. OnCollect reads m_list.ListTemplate for non-folder
      ''' nodes, so m_list must be assigned before such a node is delivered.
      ''' </summary>
      Friend Sub New(ByVal webObject As SharePointWeb, ByVal weburl As String)
        m_web = webObject
        m_unescapeUrl = weburl
        m_file = Nothing
        m_folder = Nothing
        m_list = Nothing
      End Sub

      Friend Sub New(ByVal listObject As SharePointList, ByVal weburl As String)
        m_list = listObject
        ' The web comes from the list's context, so Url and the version-family check in OnCollect
        ' refer to the list's parent web.
        m_web = listObject.Context
        Me.m_unescapeUrl = weburl
        m_file = Nothing
        m_folder = Nothing
      End Sub
#End Region

#Region "   Properties"
      Friend ReadOnly Property File() As RemoteDocument
        Get
          Return m_file
        End Get
      End Property

      Friend ReadOnly Property Folder() As RemoteObject
        Get
          Return m_folder
        End Get
      End Property

      Friend ReadOnly Property ListItem() As RemoteObject2
        Get
          Return m_listItem
        End Get
      End Property

      Friend ReadOnly Property List() As SharePointList
        Get
          Return m_list
        End Get
      End Property

      Public ReadOnly Property ObjectType() As RemoteObjectType
        Get
          Return m_searchedObjectType
        End Get
      End Property
#End Region

#Region "   Public Functions"
      Public Sub OnPrepareCollect() Implements IPrepareCollectable.OnPrepareCollect
      End Sub

      Public Sub OnCollect(ByVal result As CollectResult) Implements IPrepareCollectable.OnCollect
        Dim x As XmlElement
        Dim r As CollectItem = DirectCast(result, CollectItem)
        x = r.Node
        Dim contentType As String = ""
        ' The content type comes from the first attribute when it is present. A node with only the
        ' second attribute gets a fixed value. A node with neither gets another fixed value, which
        ' on SharePoint 2003 sites is replaced by the same value as the second case.
        If x.HasAttribute(Decompressor.ayp()) Then
          contentType = x.Attributes(Decompressor.ayp()).Value
        ElseIf x.HasAttribute(Decompressor.ayq()) Then
          contentType = Decompressor.ayr()
        Else
          contentType = Decompressor.ays()
          If m_web.SiteContext.Family = SPVersionFamily.SharePoint2003 Then
            contentType = Decompressor.ayr()
          End If
        End If

        ' A content type ending in the tested suffix makes a folder regardless of the list.
        ' Otherwise list template 1 makes a RemoteDocument and any other template a RemoteObject2
        ' list item. Example: a node without that suffix in a template-1 list becomes File.
        If contentType.EndsWith(Decompressor.ayt()) Then
          m_searchedObjectType = RemoteObjectType.Folder
          m_folder = New RemoteObject(x, Nothing, m_list)
        ElseIf m_list.ListTemplate = 1 Then
          m_searchedObjectType = RemoteObjectType.File
          m_file = New RemoteDocument(x, Nothing, m_list)
        Else
          m_searchedObjectType = RemoteObjectType.ListItem
          m_listItem = New RemoteObject2(x, Nothing, m_list)
        End If
      End Sub

      Public ReadOnly Property RelativeUrl() As String Implements IPrepareCollectable.RelativeUrl
        Get
          Return m_csRelURL
        End Get
      End Property

      Public ReadOnly Property ViewGuid() As System.Guid Implements IPrepareCollectable.ViewGuid
        Get
          ' Always Guid.Empty, so the collect request is never tied to a particular view.
          Dim viewGuid1 As Guid = Guid.Empty
          Return viewGuid1
        End Get
      End Property

      Public ReadOnly Property ViewQuery() As HistoryOptions Implements IPrepareCollectable.ViewQuery
        Get
          Return m_viewQuery
        End Get
      End Property

      Public ReadOnly Property ListGuid() As System.Guid Implements IPrepareCollectable.ListGuid
        Get
          Return Me.m_listGuid
        End Get
      End Property

      Public ReadOnly Property Url() As String Implements IPrepareCollectable.Url
        Get
          Return m_web.Url
        End Get
      End Property

      Public ReadOnly Property CollectFolderOnly() As Boolean Implements IPrepareCollectable.CollectFolderOnly
        Get
          ' Always False, so the collection is not limited to folders.
          Return False
        End Get
      End Property
#End Region

#Region "   Member Functions"
      ''' <summary>
      ''' The level is stored before RunSearch starts, so the search can read it from m_searchLevel.
      ''' </summary>
      Public Sub Search(Optional ByVal searchLevel As SearchType = SearchType.Any) Implements ISearchable.Search
        m_searchLevel = searchLevel
        RunSearch()
      End Sub
#End Region

    End Class

  End Class
End Namespace
