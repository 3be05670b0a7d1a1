' Carries a selection request to event handlers and lets them hand choices back: the constructor
' stores the request, ChildListId returns it, and the write-only properties fill Friend fields
' that only code in the same assembly can read.
Namespace Menus
    Public Class MenuEntry

    End Class
    Partial Public Class SelectingEventArgs
        Inherits System.EventArgs
        ''' <summary>
        ''' Stays Guid.Empty unless a handler sets FolderDefaultItemOpen.
        ''' </summary>
        Friend listGuid As System.Guid = System.Guid.Empty
        Public ReadOnly Property ChildListId() As App.VersionHistory.SelectionRequest
            Get
                Return yvJkO
            End Get
        End Property
        Public WriteOnly Property FolderDefaultItemOpen() As System.Guid
            Set(ByVal Value As System.Guid)
                listGuid = Value
            End Set
        End Property
        Friend userView As Boolean = False
        Public WriteOnly Property UserListView() As Boolean
            Set(ByVal Value As Boolean)
                userView = Value
            End Set
        End Property
        ''' <summary>
        ''' Holds Nothing until ListVType is set.
        ''' </summary>
        Friend viewType As SiteListView
        Public WriteOnly Property ListVType() As SiteListView
            Set(ByVal Value As SiteListView)
                viewType = Value
            End Set
        End Property
        ''' <summary>
        ''' Friend, so only code in this assembly can create these arguments.
        ''' </summary>
        Friend Sub New(ByVal listId As App.VersionHistory.SelectionRequest)
            yvJkO = listId
        End Sub
    End Class
End Namespace
