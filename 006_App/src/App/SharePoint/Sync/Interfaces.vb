Namespace App.SharePoint.Sync
    Public Interface IPrepareCollectable
        Inherits ICollectBase
        Sub OnPrepareCollect()
    End Interface

    Public Interface ISearchable
        Inherits IRequestBase

        ''' <summary>
        ''' When no level is passed, the search runs at the SearchType.Any level.
        ''' </summary>
        Sub Search(Optional ByVal searchLevel As Pelvera.Office.SharePoint.Remoting.RequestManagement.SearchType = Pelvera.Office.SharePoint.Remoting.RequestManagement.SearchType.Any)
    End Interface

    Public Interface IMemberSearchable
        Inherits IRequestBase

        ''' <summary>
        ''' This has the same name and shape as ISearchable.Search but takes a different enum, so a
        ''' type that implements both interfaces ends up with two Search overloads.
        ''' </summary>
        Sub Search(Optional ByVal searchLevel As Pelvera.Office.SharePoint.Remoting.RequestManagement.MemberSearchType = Pelvera.Office.SharePoint.Remoting.RequestManagement.MemberSearchType.Any)
    End Interface

    Public Interface IStatusVerifiable
        Sub VerifyStatus()
        Sub ResetStatus()
    End Interface

    Public Interface IRoleInheritable
        Inherits IRemoteObject

        ''' <summary>
        ''' The flag is passed through by the implementer. It sets whether existing assignments are
        ''' carried over when inheritance is broken.
        ''' </summary>
        Sub BreakRoleInheritance(ByVal copyRoleAssignments As Boolean)
        Sub ResetRoleInheritance()

        ReadOnly Property HasUniquleRoleAssignments() As Boolean
    End Interface

    ''' <summary>
    ''' Receives the outcome of a collect request through OnCollect.
    ''' </summary>
    Public Interface ICollectResultHandler
        Inherits IRequestBase

        Sub OnCollect(ByVal result As CollectResult)
    End Interface

    Public Interface IPrincipalSearchCriteria
        Inherits ICollector

        ReadOnly Property SearchText() As String
        ReadOnly Property PrincipalType() As Pelvera.Office.SharePoint.Remoting.PeopleManagement.SPPrincipalType
        ReadOnly Property MaxSearchResult() As Integer
    End Interface
End Namespace
