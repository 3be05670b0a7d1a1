' A collected scope passed as a CollectResult to ScopeCollection.OnCollect, which copies every
' value into a ScopeEntry. The CollectResult base always gets 0.
Imports App.SharePoint.Sync

Namespace SharePoint.Search
    ''' <summary>
    ''' Represents a scope returned by the collect operation.
    ''' </summary>
    Public Class ScopeResult
        Inherits CollectResult
        Private _url As String
        Private _title As String
        Private _isFile As Boolean
        Private _isSecure As Boolean
        Private _description As String
        ''' <summary>
        ''' Parameters come as url, title, description, isSecure, isFile, and each is stored in its
        ''' matching field whatever its position. Passing the two Booleans in the wrong order would
        ''' silently swap IsFile and IsSecure.
        ''' </summary>
        Public Sub New(ByVal scopeUrl As String, ByVal scopeTitle As String, ByVal scopeDescription As String, ByVal scopeIsSecure As Boolean, ByVal scopeIsFile As Boolean)
            MyBase.New(0)
            Me._url = scopeUrl
            Me._title = scopeTitle
            Me._isFile = scopeIsFile
            Me._isSecure = scopeIsSecure
            Me._description = scopeDescription
        End Sub
        Public ReadOnly Property Url() As String
            Get
                Return Me._url
            End Get
        End Property
        Public ReadOnly Property Title() As String
            Get
                Return Me._title
            End Get
        End Property
        Public ReadOnly Property IsFile() As Boolean
            Get
                Return Me._isFile
            End Get
        End Property
        Public ReadOnly Property IsSecure() As Boolean
            Get
                Return Me._isSecure
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return Me._description
            End Get
        End Property
    End Class
End Namespace
