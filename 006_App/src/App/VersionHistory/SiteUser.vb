' Read-only snapshot of a site user built from an XUser, with the name and id held by
' NamedPrincipal.
Imports Pelvera.Office.SharePoint.Remoting.Schema

Namespace App.VersionHistory
    ''' <summary>
    ''' Represents a user of a site.
    ''' </summary>
    Public Class SiteUser
        Inherits NamedPrincipal
        Private _loginName As String
        Private _email As String
        Private _notes As String
        Private _isSiteAdmin As Boolean
        Private _isDomainGroup As Boolean
        Friend Sub New(ByVal web As SharePointWeb, ByVal user As XUser)
            MyBase.New(user.Name, user.Id, web)
            _loginName = user.LoginName
            _email = user.Email
            _notes = user.Notes
            _isDomainGroup = user.IsDomainGroup
            _isSiteAdmin = user.IsSiteAdmin
        End Sub
        ''' <summary>
        ''' GroupCreator.CreateGroup sends this as the new group's default user login, and SiteGroup
        ''' sends it along with Name, Email and Notes when adding members.
        ''' </summary>
        Public ReadOnly Property LoginName() As String
            Get
                Return _loginName
            End Get
        End Property
        Public ReadOnly Property Email() As String
            Get
                Return _email
            End Get
        End Property
        Public ReadOnly Property Notes() As String
            Get
                Return _notes
            End Get
        End Property
        Public ReadOnly Property IsSiteAdmin() As Boolean
            Get
                Return _isSiteAdmin
            End Get
        End Property
        ''' <summary>
        ''' GroupCreator.CreateGroup passes this flag into XGroupAdd when this user is the default
        ''' user.
        ''' </summary>
        Public ReadOnly Property IsDomainGroup() As Boolean
            Get
                Return _isDomainGroup
            End Get
        End Property
    End Class
End Namespace
