' Declares the request contracts of the sync layer. Most derive from the member-less IRequestBase
' and describe a target through a Url, plus GUIDs, IDs or options for list, item and search work.
' Many also declare OnCollect(CollectResult) to receive what was gathered. IRemoteObject,
' IStatusVerifiable, ISearchServiceInfo and SearchSiteScope stand outside that hierarchy.
Namespace App.SharePoint.Sync
    ''' <summary>
    ''' Extends ICollectBase's list target with a view GUID, a relative URL, history options, a
    ''' folder-only switch, and OnPrepareCollect.
    ''' </summary>
    Public Interface IPrepareCollectable
        Inherits ICollectBase
        Sub OnPrepareCollect()

        ReadOnly Property RelativeUrl() As String
        ReadOnly Property ViewGuid() As Guid
        ReadOnly Property ViewQuery() As App.VersionHistory.HistoryOptions
        ReadOnly Property CollectFolderOnly() As Boolean
    End Interface

    Public Interface ISearchable
        Inherits IRequestBase

        ''' <summary>
        ''' The optional argument falls back to SearchType.Any when the caller passes none.
        ''' </summary>
        Sub Search(Optional ByVal searchLevel As Pelvera.Office.SharePoint.Remoting.RequestManagement.SearchType = Pelvera.Office.SharePoint.Remoting.RequestManagement.SearchType.Any)
    End Interface

    Public Interface IMemberSearchable
        Inherits IRequestBase

        ''' <summary>
        ''' Follows the same pattern as ISearchable, with MemberSearchType.Any as the default.
        ''' </summary>
        Sub Search(Optional ByVal searchLevel As Pelvera.Office.SharePoint.Remoting.RequestManagement.MemberSearchType = Pelvera.Office.SharePoint.Remoting.RequestManagement.MemberSearchType.Any)
    End Interface

    ''' <summary>
    ''' Does not derive from IRequestBase. Both members return nothing, so any outcome has to be
    ''' read from the implementing object.
    ''' </summary>
    Public Interface IStatusVerifiable
        Sub VerifyStatus()
        Sub ResetStatus()
    End Interface

    ''' <summary>
    ''' Implementers reach the server through IRemoteObject's RequestManager. The
    ''' copyRoleAssignments flag covers the same two choices that RoleInheritanceModifyType names
    ''' Break and BreakAndCopyAssignments.
    ''' </summary>
    Public Interface IRoleInheritable
        Inherits IRemoteObject

        Sub BreakRoleInheritance(ByVal copyRoleAssignments As Boolean)
        Sub ResetRoleInheritance()

        ReadOnly Property HasUniquleRoleAssignments() As Boolean
    End Interface

    Public Interface ICollectResultHandler
        Inherits IRequestBase

        Sub OnCollect(ByVal result As CollectResult)
    End Interface

    ''' <summary>
    ''' Through ICollector, this also carries Url and OnCollect. PrincipalType is a Flags enum, so
    ''' several principal kinds can be asked for in one value.
    ''' </summary>
    Public Interface IPrincipalSearchCriteria
        Inherits ICollector

        ReadOnly Property SearchText() As String
        ReadOnly Property PrincipalType() As Pelvera.Office.SharePoint.Remoting.PeopleManagement.SPPrincipalType
        ReadOnly Property MaxSearchResult() As Integer
    End Interface

    ''' <summary>
    ''' Every request handed to SharePointRequestClient.ExecuteRequest is one of these.
    ''' </summary>
    Public Interface IRequestBase
    End Interface

    ''' <summary>
    ''' A request on one list of a web: views, and through IPrepareCollectable its items.
    ''' </summary>
    Public Interface ICollectBase
        Inherits IRequestBase

        ReadOnly Property Url() As String
        ReadOnly Property ListGuid() As Guid
        Sub OnCollect(ByVal result As CollectResult)
    End Interface

    Public Interface IRemoteObject
        ReadOnly Property RequestManager() As SharePointRequestClient
    End Interface

    Public Interface ICollector
        Inherits IRequestBase

        ReadOnly Property Url() As String
        ''' <summary>
        ''' Several interfaces here declare this same OnCollect signature. One class can satisfy two
        ''' of them with a single method by listing both in its Implements clause.
        ''' </summary>
        Sub OnCollect(ByVal result As CollectResult)
    End Interface

    Public Interface ICollectHandler
        Inherits IRequestBase

        ReadOnly Property Url() As String
        ReadOnly Property CollectLibrariesOnly() As Boolean
        Sub OnCollect(ByVal result As CollectResult)
    End Interface

    Public Interface ICollectTarget
        Inherits IRequestBase

        ReadOnly Property Url() As String
        ReadOnly Property AreaGuid() As Guid
        Sub OnCollect(ByVal result As CollectResult)
    End Interface

    Public Interface IItemCollection
        Inherits IRequestBase

        ReadOnly Property Url() As String
        ReadOnly Property RelativeUrl() As String
        ReadOnly Property ServerRelativeUrl() As String
        ReadOnly Property ListGuid() As Guid
        ReadOnly Property ItemID() As Integer
        Sub OnCollect(ByVal result As CollectResult)
    End Interface

    ''' <summary>
    ''' Has the same members as ICollectBase, but it is a separate type, so an object can implement
    ''' one without the other.
    ''' </summary>
    Public Interface IFieldCollector
        Inherits IRequestBase

        ReadOnly Property Url() As String
        ReadOnly Property ListGuid() As Guid
        Sub OnCollect(ByVal result As CollectResult)
    End Interface

    Public Interface IObjectCollectionHost
        Inherits IRequestBase

        ReadOnly Property Url() As String
        ReadOnly Property Family() As Pelvera.Office.SharePoint.Remoting.SPVersionFamily
        Sub OnCollect(ByVal result As CollectResult)
    End Interface

    ''' <summary>
    ''' Receives the search service's managed properties.
    ''' </summary>
    Public Interface IScopeCollector
        Inherits IRequestBase

        ReadOnly Property Url() As String
        Sub OnCollect(ByVal result As CollectResult)
    End Interface

    ''' <summary>
    ''' Receives the search service's scopes.
    ''' </summary>
    Public Interface IPropertyCollector
        Inherits IRequestBase

        ReadOnly Property Url() As String
        Sub OnCollect(ByVal result As CollectResult)
    End Interface

    Public Interface ISearchService
        Inherits IRequestBase

        ReadOnly Property Url() As String
        ReadOnly Property SearchServiceType() As Pelvera.Office.SharePoint.Remoting.Search.SearchServiceType
        ''' <summary>
        ''' Global anchors the lookup at the root namespace. Without it, SharePoint.Search would
        ''' first be looked up under the enclosing App namespace.
        ''' </summary>
        ReadOnly Property SearchQuery() As Global.SharePoint.Search.SearchQueryBase
        Sub OnCollect(ByVal result As CollectResult)
    End Interface

    ''' <summary>
    ''' Not a request: it only reports whether a search service could be reached, and any error
    ''' text.
    ''' </summary>
    Public Interface ISearchServiceInfo
        ReadOnly Property IsServiceAccessible() As Boolean
        ReadOnly Property IsServiceAvailable() As Boolean
        ReadOnly Property ServiceErrorMessage() As String
    End Interface

    Public Interface ListItemBase
        Inherits IRequestBase

        ReadOnly Property Url() As String
        ''' <summary>
        ''' Unlike IItemCollection, this passes the list GUID and the item ID as strings.
        ''' </summary>
        ReadOnly Property ListGuid() As String
        ReadOnly Property ListItemID() As String
        Sub OnCollect(ByVal result As CollectResult)
    End Interface

    ''' <summary>
    ''' The users of a web, a role or a SharePoint group, chosen by Type.
    ''' </summary>
    Public Interface GroupUserScope
        Inherits IRequestBase

        ReadOnly Property Url() As String
        ReadOnly Property Name() As String
        ReadOnly Property Type() As PageSearcher.DefinitionType
        ReadOnly Property Family() As Pelvera.Office.SharePoint.Remoting.SPVersionFamily
        Sub OnCollect(ByVal result As CollectResult)
    End Interface

    ''' <summary>
    ''' Carries only a URL and does not derive from IRequestBase.
    ''' </summary>
    Public Interface SearchSiteScope
        ReadOnly Property Url() As String
    End Interface
End Namespace
