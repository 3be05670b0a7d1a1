Imports App.SharePoint.Sync
Imports Pelvera.Office.SharePoint.Remoting.Schema

Namespace App.VersionHistory
    ''' <summary>
    ''' Creates site groups in a web.
    ''' </summary>
    Public Class GroupCreator
        Inherits ContextCollection
        Private _searcher As PageSearcher
        Friend Sub New(ByVal web As SharePointWeb)
            MyBase.New(web)
            ' The collector is taken from the web's request client once and reused for every
            ' CreateGroup call.
            _searcher = _context.RequestManager.Collector
        End Sub
        Public ReadOnly Property Context() As SharePointWeb
            Get
                Return _context
            End Get
        End Property
        Public Sub CreateGroup(ByVal groupName As String, ByVal owner As Principal, ByVal defaultUser As SiteUser, ByVal groupDescription As String)
            ' owner and defaultUser must not be Nothing. owner.Id and defaultUser's login are
            ' sent.
            _searcher.AddGroup(_context.Url, New XGroupAdd(groupName, groupDescription, owner.Id, defaultUser.IsDomainGroup) With {.DefaultUserLoginName = defaultUser.LoginName})
        End Sub
    End Class
End Namespace
