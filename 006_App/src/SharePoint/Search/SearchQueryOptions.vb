Imports System.Text
Imports App.VersionHistory
Imports Pelvera.Office.SharePoint.Remoting.Search

Namespace SharePoint.Search
    ''' <summary>
    ''' Represents the options of a search query.
    ''' </summary>
    Public Class SearchQueryOptions
        ''' <summary>
        ''' Holds the same option set as SearchQueryBase, but as a standalone object with private
        ''' fields, and it builds no query itself.
        ''' </summary>
        Private _context As SharePointWeb
        ''' <summary>
        ''' Assigned only in the constructor; no property exposes or replaces it, so the service
        ''' passed to New stays fixed for the life of the instance.
        ''' </summary>
        Private _service As SearchService
        ''' <summary>
        ''' Holds whatever ICredentials object the caller assigns, by reference, so later changes
        ''' made to that same object are seen through this field too.
        ''' </summary>
        Private _credentials As System.Net.ICredentials
        ''' <summary>
        ''' Fully qualified because the class also declares a property named QueryType; inside the
        ''' class the bare name would resolve to that property, not the enum.
        ''' </summary>
        Private _queryType As Pelvera.Office.SharePoint.Remoting.Search.QueryType
        Private _queryText As String
        Private _searchTitle As String
        ''' <summary>
        ''' StartRow and RowLimit are stored as Long with no range check, so zero, negative or very
        ''' large values are kept exactly as given.
        ''' </summary>
        Private _startRow As Long
        Private _rowLimit As Long
        Private _includeAllSites As Boolean
        ''' <summary>
        ''' Kept apart from _removeDuplicates: each has its own property, and setting one never
        ''' changes the other.
        ''' </summary>
        Private _trimDuplicates As Boolean
        Private _includeHiddenItems As Boolean
        Private _enableStemming As Boolean
        Private _includeCrawled As Boolean
        Private _includeArchived As Boolean
        Private _removeDuplicates As Boolean
        ''' <summary>
        ''' Starts True and can change only through the write-only ShowExtendedInfo property, so
        ''' outside code cannot read its current value.
        ''' </summary>
        Private _showExtendedInfo As Boolean
        ''' <summary>
        ''' The constructor leaves this at the enum's default value.
        ''' </summary>
        Private _resultType As SearchResultType
        Private _queryBuilder As StringBuilder
        ''' <summary>
        ''' These four strings start as String.Empty rather than Nothing, so reading them on a new
        ''' instance gives an empty string, unlike _queryText or _outputFormat.
        ''' </summary>
        Private _sourceId As String
        Private _webApplicationUserName As String
        Private _domain As String
        Private _searchAppPoolIdentityName As String
        Private _outputFormat As String
        ''' <summary>
        ''' Neither argument is checked, so a Nothing context or service is stored as given and
        ''' causes no error here.
        ''' </summary>
        Public Sub New(ByVal context As SharePointWeb, ByVal service As SearchService)
            ' QueryType defaults to Keyword.
            Me._queryType = Pelvera.Office.SharePoint.Remoting.Search.QueryType.Keyword
            ' These defaults mirror SearchQueryBase: start row 100, row limit 1, all-sites off and
            ' every include, trim and stemming flag on. Keep the two classes in step.
            Me._startRow = 100
            Me._rowLimit = 1
            Me._includeAllSites = False
            Me._trimDuplicates = True
            Me._includeHiddenItems = True
            Me._enableStemming = True
            Me._includeCrawled = True
            Me._includeArchived = True
            Me._removeDuplicates = True
            Me._showExtendedInfo = True
            ' Empty strings let string operations on these fields run without a null check before
            ' a caller sets them.
            Me._sourceId = String.Empty
            Me._webApplicationUserName = String.Empty
            Me._domain = String.Empty
            Me._searchAppPoolIdentityName = String.Empty
            ' _queryText, _searchTitle, _outputFormat and _credentials stay Nothing here.
            ' SearchQueryBase, by contrast, starts QueryText and SearchTitle as empty strings.
            Me._context = context
            Me._service = service
        End Sub
        ''' <summary>
        ''' Plain pass-through to the field; no check is made, so assigning Nothing clears any
        ''' earlier credentials.
        ''' </summary>
        Public Property Credentials() As System.Net.ICredentials
            Get
                Return Me._credentials
            End Get
            Set(ByVal value As System.Net.ICredentials)
                Me._credentials = value
            End Set
        End Property
        Public Property IncludeAllSites() As Boolean
            Get
                Return Me._includeAllSites
            End Get
            Set(ByVal value As Boolean)
                Me._includeAllSites = value
            End Set
        End Property
        Public Property TrimDuplicates() As Boolean
            Get
                Return Me._trimDuplicates
            End Get
            Set(ByVal value As Boolean)
                Me._trimDuplicates = value
            End Set
        End Property
        Public Property EnableStemming() As Boolean
            Get
                Return Me._enableStemming
            End Get
            Set(ByVal value As Boolean)
                Me._enableStemming = value
            End Set
        End Property
        ''' <summary>
        ''' On a new instance this returns Nothing rather than an empty string, so callers that
        ''' concatenate or measure it should allow for that.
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
        ''' VB stores any value cast to the enum, so a number that matches no named member is
        ''' accepted and returned unchanged.
        ''' </summary>
        Public Property ResultType() As SearchResultType
            Get
                Return Me._resultType
            End Get
            Set(ByVal value As SearchResultType)
                Me._resultType = value
            End Set
        End Property
        ''' <summary>
        ''' For example, a new instance reports StartRow 100 until a caller assigns a different
        ''' value here.
        ''' </summary>
        Public Property StartRow() As Long
            Get
                Return Me._startRow
            End Get
            Set(ByVal value As Long)
                Me._startRow = value
            End Set
        End Property
        Public Property RowLimit() As Long
            Get
                Return Me._rowLimit
            End Get
            Set(ByVal value As Long)
                Me._rowLimit = value
            End Set
        End Property
        Public Property IncludeHiddenItems() As Boolean
            Get
                Return Me._includeHiddenItems
            End Get
            Set(ByVal value As Boolean)
                Me._includeHiddenItems = value
            End Set
        End Property
        ''' <summary>
        ''' Like QueryText, this is Nothing until set; assigning an empty string is stored as is and
        ''' is not turned back into Nothing.
        ''' </summary>
        Public Property SearchTitle() As String
            Get
                Return Me._searchTitle
            End Get
            Set(ByVal value As String)
                Me._searchTitle = value
            End Set
        End Property
        ''' <summary>
        ''' Independent of TrimDuplicates; both start True, so clearing only one of them leaves the
        ''' other still on.
        ''' </summary>
        Public Property RemoveDuplicates() As Boolean
            Get
                Return Me._removeDuplicates
            End Get
            Set(ByVal value As Boolean)
                Me._removeDuplicates = value
            End Set
        End Property
        Public Property IncludeCrawled() As Boolean
            Get
                Return Me._includeCrawled
            End Get
            Set(ByVal value As Boolean)
                Me._includeCrawled = value
            End Set
        End Property
        Public Property IncludeArchived() As Boolean
            Get
                Return Me._includeArchived
            End Get
            Set(ByVal value As Boolean)
                Me._includeArchived = value
            End Set
        End Property
        ''' <summary>
        ''' Write-only: the value can be set but cannot be read back through this class.
        ''' </summary>
        Public WriteOnly Property ShowExtendedInfo() As Boolean
            Set(ByVal value As Boolean)
                ' Overwrites the constructor's default of True with the value given, with no other
                ' side effect.
                Me._showExtendedInfo = value
            End Set
        End Property
        ''' <summary>
        ''' A new instance returns Keyword here until a caller assigns another member of the enum.
        ''' </summary>
        Public Property QueryType() As Pelvera.Office.SharePoint.Remoting.Search.QueryType
            Get
                Return Me._queryType
            End Get
            Set(ByVal value As Pelvera.Office.SharePoint.Remoting.Search.QueryType)
                Me._queryType = value
            End Set
        End Property
        ''' <summary>
        ''' The value is not checked against any set of formats; any string, including Nothing, is
        ''' stored and returned as given.
        ''' </summary>
        Public Property OutputFormat() As String
            Get
                Return Me._outputFormat
            End Get
            Set(ByVal value As String)
                Me._outputFormat = value
            End Set
        End Property
    End Class
End Namespace
