' Immutable scope entry with a url, a title, file and secure flags and a description, built by
' ScopeCollection.OnCollect from a ScopeResult.
Namespace SharePoint.Search
    ''' <summary>
    ''' Represents an entry of the scope collection.
    ''' </summary>
    Public Class ScopeEntry
        Private _url As String
        Private _title As String
        Private _isFile As Boolean
        Private _isSecure As Boolean
        Private _description As String
        ''' <summary>
        ''' Arguments come in the order url, title, isFile, isSecure, description. ScopeResult's
        ''' constructor takes description before the two flags and isSecure before isFile, so keep
        ''' the two orders apart when calling either.
        ''' </summary>
        Friend Sub New(ByVal entryUrl As String, ByVal entryTitle As String, ByVal entryIsFile As Boolean, ByVal entryIsSecure As Boolean, ByVal entryDescription As String)
            Me._url = entryUrl
            Me._title = entryTitle
            Me._isFile = entryIsFile
            Me._isSecure = entryIsSecure
            Me._description = entryDescription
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
