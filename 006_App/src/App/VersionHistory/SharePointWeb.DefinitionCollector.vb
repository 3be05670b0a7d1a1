' Adapts a SharePointWeb to the GroupUserScope contract, so a collection request can be scoped to
' that web and its results fed back. The scope exposes the web's URL and version family, plus an
' optional definition name and type. Each collected result is cast to CountResult, and its Count
' is wrapped in a Principal and added to the ContextCollection supplied at construction.
Imports App.SharePoint.Sync
Imports Pelvera.Office.SharePoint.Remoting

Namespace App.VersionHistory
  Partial Public Class SharePointWeb

    Friend Class DefinitionCollector
      Implements GroupUserScope

      Private m_collection As ContextCollection
      Private m_web As SharePointWeb
      Private m_name As String = String.Empty
      ''' <summary>
      ''' With the two-argument constructor the type stays Web and the name stays empty.
      ''' </summary>
      Private m_type As PageSearcher.DefinitionType = PageSearcher.DefinitionType.Web

      Friend Sub New(ByVal web As SharePointWeb, ByVal collection As ContextCollection)
        m_web = web
        m_collection = collection
      End Sub

      Friend Sub New(ByVal web As SharePointWeb, ByVal definitionName As String, ByVal definitionType As PageSearcher.DefinitionType, ByVal collection As ContextCollection)
        m_web = web
        m_collection = collection
        m_name = definitionName
        m_type = definitionType
      End Sub

      Public Sub OnCollect(ByVal result As CollectResult) Implements GroupUserScope.OnCollect
        ' The DirectCast throws InvalidCastException if any CollectResult other than a CountResult
        ' is delivered.
        m_collection.AddPrincipal(New Principal(DirectCast(result, CountResult).Count))
      End Sub

      Public ReadOnly Property Name() As String Implements GroupUserScope.Name
        Get
          Return m_name
        End Get
      End Property

      Public ReadOnly Property [Type]() As PageSearcher.DefinitionType Implements GroupUserScope.Type
        Get
          Return m_type
        End Get
      End Property

      Public ReadOnly Property Family() As SPVersionFamily Implements GroupUserScope.Family
        Get
          Return m_web.SiteContext.Family
        End Get
      End Property

      Public ReadOnly Property Url() As String Implements GroupUserScope.Url
        Get
          Return m_web.Url
        End Get
      End Property
    End Class

  End Class
End Namespace
