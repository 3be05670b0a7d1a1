' A search hit carrying url, title, description and created and modified times, delivered as a
' CollectResult. Every value except Rank is fixed when the object is built.
Imports App.SharePoint.Sync

Namespace SharePoint.Search
    ''' <summary>
    ''' Represents a search result with its creation and modification dates.
    ''' </summary>
    Public Class DatedSearchResult
        Inherits CollectResult
        Private _url As String
        Private _title As String
        ''' <summary>
        ''' Created and Modified are stored as given; no time-zone conversion happens here.
        ''' </summary>
        Private _created As DateTime
        Private _modified As DateTime
        Private _description As String
        ''' <summary>
        ''' Not set by the constructor, so it holds 0 until Rank is assigned.
        ''' </summary>
        Private _rank As Long
        Friend Sub New(ByVal resultUrl As String, ByVal resultTitle As String, ByVal createdOn As DateTime, ByVal modifiedOn As DateTime, ByVal resultDescription As String)
            ' The CollectResult base always receives 0 here, whatever the result.
            MyBase.New(0)
            Me._url = resultUrl
            Me._title = resultTitle
            Me._created = createdOn
            Me._modified = modifiedOn
            Me._description = resultDescription
        End Sub
        Public ReadOnly Property Description() As String
            Get
                Return Me._description
            End Get
        End Property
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
        Public ReadOnly Property Created() As DateTime
            Get
                Return Me._created
            End Get
        End Property
        Public ReadOnly Property Modified() As DateTime
            Get
                Return Me._modified
            End Get
        End Property
        ''' <summary>
        ''' The only writable member, letting callers attach a rank after the result has been built.
        ''' </summary>
        Public Property Rank() As Long
            Get
                Return Me._rank
            End Get
            Set(ByVal value As Long)
                Me._rank = value
            End Set
        End Property
    End Class
End Namespace
