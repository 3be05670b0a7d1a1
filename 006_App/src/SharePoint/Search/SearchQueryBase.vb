Imports System.Text
Imports App.VersionHistory
Imports Pelvera.Office.SharePoint.Remoting.Search

Namespace SharePoint.Search
    ''' <summary>
    ''' Provides the options and the query builder used to perform full-text search.
    ''' </summary>
    Public MustInherit Class SearchQueryBase
        ''' <summary>
        ''' The fields are protected so derived classes read them directly in BuildSearchQuery. The
        ''' properties below only store values and validate nothing.
        ''' </summary>
        Protected _context As SharePointWeb
        Protected _service As SearchService
        Protected _credentials As System.Net.ICredentials
        Protected _scope As String
        Protected _searchTitle As String
        ''' <summary>
        ''' StartRow and RowLimit accept any Long, including zero and negative values, and the
        ''' builders write them into the query as given.
        ''' </summary>
        Protected _startRow As Long
        Protected _rowLimit As Long
        Protected _includeAllSites As Boolean
        Protected _trimDuplicates As Boolean
        Protected _includeHiddenItems As Boolean
        Protected _enableStemming As Boolean
        Protected _includeCrawled As Boolean
        Protected _includeArchived As Boolean
        Protected _removeDuplicates As Boolean
        Protected _sortByDate As Boolean
        Protected _includeVersions As Boolean
        Protected _isRankingEnabled As Boolean
        Protected _showExtendedInfo As Boolean
        Protected _resultType As SearchResultType
        ''' <summary>
        ''' This stays Nothing until BuildSearchQuery runs and is replaced on each run.
        ''' </summary>
        Protected _queryBuilder As StringBuilder
        Protected _sourceId As String
        Protected _webApplicationUserName As String
        Protected _domain As String
        Protected _searchAppPoolIdentityName As String
        Protected _sortField As String
        Protected _queryText As String
        Protected _resultId As Long
        ''' <summary>
        ''' Initializes a new instance of the <see cref="SearchQueryBase"/> class.
        ''' </summary>
        ''' <param name="context">The <c>SharePointWeb</c> instance.</param>
        ''' <param name="service">The <c>SearchService</c> instance.</param>
        Public Sub New(ByVal context As SharePointWeb, ByVal service As SearchService)
            ' Defaults are start row 100 and row limit 1, with all-sites off and every include,
            ' trim and stemming flag on. SearchQueryOptions uses the same defaults, so change both
            ' together.
            Me._startRow = 100
            Me._rowLimit = 1
            Me._includeAllSites = False
            Me._trimDuplicates = True
            Me._includeHiddenItems = True
            Me._enableStemming = True
            Me._includeCrawled = True
            Me._includeArchived = True
            Me._removeDuplicates = True
            Me._sortByDate = False
            Me._includeVersions = False
            Me._isRankingEnabled = False
            Me._showExtendedInfo = True
            Me._sourceId = String.Empty
            Me._webApplicationUserName = String.Empty
            Me._domain = String.Empty
            Me._searchAppPoolIdentityName = String.Empty
            ' _scope and _sortField are not set here and stay Nothing until assigned. VB's &
            ' treats Nothing as an empty string, so a query built before Scope is set has an empty
            ' scope.
            Me._queryText = String.Empty
            Me._context = context
            Me._service = service
            ' This runs before the body of a derived constructor, so a derived class can replace
            ' the title afterwards, as ScopedSearchQuery does.
            Me._searchTitle = String.Empty
        End Sub
#Region "Properties"
        ''' <summary>
        ''' Gets or sets a boolean value that determines whether all sites are included in the search.
        ''' </summary>
        Public Property IncludeAllSites() As Boolean
            Get
                Return Me._includeAllSites
            End Get
            Set(ByVal value As Boolean)
                Me._includeAllSites = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets a boolean value that determines whether duplicates are trimmed.
        ''' </summary>
        Public Property TrimDuplicates() As Boolean
            Get
                Return Me._trimDuplicates
            End Get
            Set(ByVal value As Boolean)
                Me._trimDuplicates = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets a boolean value that determines whether stemming is enabled.
        ''' </summary>
        Public Property EnableStemming() As Boolean
            Get
                Return Me._enableStemming
            End Get
            Set(ByVal value As Boolean)
                Me._enableStemming = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets the scope that is used in the search operation.
        ''' </summary>
        Public Property Scope() As String
            Get
                Return Me._scope
            End Get
            Set(ByVal value As String)
                ' Stored as given. The builders place it between fixed fragments without changing
                ' it.
                Me._scope = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets the <c>SearchResultType</c> of the search items.
        ''' </summary>
        ''' <value>The ResultType value.</value>
        Public Property ResultType() As SearchResultType
            Get
                Return Me._resultType
            End Get
            Set(ByVal value As SearchResultType)
                ' The constructor does not set this, so it holds the enum's default value until
                ' assigned. Only ResultTypeSearchQuery reads it.
                Me._resultType = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets the start row value.
        ''' </summary>
        ''' <value>The StartRow value.</value>
        Public Property StartRow() As Long
            Get
                Return Me._startRow
            End Get
            Set(ByVal value As Long)
                Me._startRow = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets the row limit value.
        ''' </summary>
        ''' <value>The RowLimit value.</value>
        Public Property RowLimit() As Long
            Get
                Return Me._rowLimit
            End Get
            Set(ByVal value As Long)
                Me._rowLimit = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets a boolean value that determines whether hidden items are included.
        ''' </summary>
        Public Property IncludeHiddenItems() As Boolean
            Get
                Return Me._includeHiddenItems
            End Get
            Set(ByVal value As Boolean)
                Me._includeHiddenItems = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets the search title.
        ''' </summary>
        Public Property SearchTitle() As String
            Get
                Return Me._searchTitle
            End Get
            Set(ByVal value As String)
                ' On a ScopedSearchQuery this replaces the suffix its constructor set.
                Me._searchTitle = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets a boolean value that determines whether ranking is enabled.
        ''' </summary>
        Public Property IsRankingEnabled() As Boolean
            Get
                Return Me._isRankingEnabled
            End Get
            Set(ByVal value As Boolean)
                Me._isRankingEnabled = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets a boolean value that determines whether duplicates are removed.
        ''' </summary>
        Public Property RemoveDuplicates() As Boolean
            Get
                Return Me._removeDuplicates
            End Get
            Set(ByVal value As Boolean)
                Me._removeDuplicates = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets a boolean value that determines whether crawled items are included.
        ''' </summary>
        Public Property IncludeCrawled() As Boolean
            Get
                Return Me._includeCrawled
            End Get
            Set(ByVal value As Boolean)
                Me._includeCrawled = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets a boolean value that determines whether archived items are included.
        ''' </summary>
        Public Property IncludeArchived() As Boolean
            Get
                Return Me._includeArchived
            End Get
            Set(ByVal value As Boolean)
                Me._includeArchived = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets a boolean value that determines whether extended information is shown.
        ''' </summary>
        Public Property ShowExtendedInfo() As Boolean
            Get
                Return Me._showExtendedInfo
            End Get
            Set(ByVal value As Boolean)
                Me._showExtendedInfo = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets a boolean value that determines whether versions are included.
        ''' </summary>
        Public Property IncludeVersions() As Boolean
            Get
                Return Me._includeVersions
            End Get
            Set(ByVal value As Boolean)
                Me._includeVersions = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets a boolean value that determines whether the results are sorted by date.
        ''' </summary>
        Public Property SortByDate() As Boolean
            Get
                Return Me._sortByDate
            End Get
            Set(ByVal value As Boolean)
                Me._sortByDate = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets the sort field.
        ''' </summary>
        Public Property SortField() As String
            Get
                Return Me._sortField
            End Get
            Set(ByVal value As String)
                Me._sortField = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets the query text.
        ''' </summary>
        Public Property QueryText() As String
            Get
                Return Me._queryText
            End Get
            Set(ByVal value As String)
                Me._queryText = value
            End Set
        End Property
        ''' <summary>
        ''' Gets the builder that holds the search query.
        ''' </summary>
        ''' <summary>
        ''' The number of results the last answer of the search service reported.
        ''' </summary>
        Public Property ResultId() As Long
            Get
                Return Me._resultId
            End Get
            Set(ByVal value As Long)
                Me._resultId = value
            End Set
        End Property
        Friend ReadOnly Property QueryBuilder() As StringBuilder
            Get
                ' Returns Nothing until BuildSearchQuery has run, so build the query before
                ' reading this.
                Return Me._queryBuilder
            End Get
        End Property
#End Region ' Properties
#Region "Protected Internal Methods"
        ''' <summary>
        ''' Builds a search query.
        ''' </summary>
        Protected Friend MustOverride Sub BuildSearchQuery()
#End Region ' Protected Internal Methods
    End Class
End Namespace
