' Builds the text of a full-text search query restricted only by scope, with no result-type
' filter, into the inherited _queryBuilder. It shares the header, paging, option and closing
' fragments with ResultTypeSearchQuery but uses its own scope fragment and appends the search
' title before closing.
Imports System.Text
Imports App.Resources
Imports App.VersionHistory
Imports Logging

Namespace SharePoint.Search
    ''' <summary>
    ''' Provides methods to perform full-text search within a scope.
    ''' </summary>
    Public Class ScopedSearchQuery
        Inherits SearchQueryBase
        ''' <summary>
        ''' Initializes a new instance of the <see cref="ScopedSearchQuery"/> class.
        ''' </summary>
        ''' <param name="context">The <c>SharePointWeb</c> instance.</param>
        ''' <param name="service">The <c>SearchService</c> instance.</param>
        Public Sub New(ByVal context As SharePointWeb, ByVal service As SearchService)
            ' The base constructor first sets _searchTitle to empty; the assignment after it
            ' replaces that with this class's fixed title fragment, which SearchTitle can still
            ' change before building.
            MyBase.New(context, service)
            'set the query suffix that is used to build the query object. 
            Me._searchTitle = Decompressor.TextAt19138Len498()
        End Sub
#Region "Protected Internal Methods"
        ''' <summary>
        ''' Builds the search query with the specified options.
        ''' </summary>
        Protected Friend Overrides Sub BuildSearchQuery()
            Try
                ' Each call starts a new builder, discarding any earlier query.
                Me._queryBuilder = New StringBuilder()
                Me._queryBuilder.Append(Decompressor.TextAt5266Len78())
                Me._queryBuilder.Append(Decompressor.TextAt14446Len396())
                Me._queryBuilder.Append(Decompressor.TextAt32730Len50())
                ' The scope is appended directly, and a Nothing scope adds nothing; ResultType has
                ' no effect on this query.
                Me._queryBuilder.Append(Me._scope & Decompressor.TextAt3006Len24())
                Me._queryBuilder.Append(Decompressor.TextAt1970Len20())
                ' Paging values are written as decimal text, "1" and "100" with the base defaults.
                Me._queryBuilder.Append(Decompressor.TextAt1620Len32() & Me._rowLimit & Decompressor.TextAt1018Len20())
                Me._queryBuilder.Append(Decompressor.TextAt24226Len14() & Me._startRow & Decompressor.TextAt72Len32())
                Me._queryBuilder.Append(Decompressor.TextAt1326Len32() & Convert.ToString(Me._includeAllSites).ToLower() & Decompressor.TextAt41496Len34())
                Me._queryBuilder.Append(Decompressor.TextAt41114Len32() & Convert.ToString(Me._includeHiddenItems).ToLower() & Decompressor.TextAt40566Len34())
                Me._queryBuilder.Append(Decompressor.TextAt40116Len50() & Convert.ToString(Me._includeCrawled).ToLower() & Decompressor.TextAt39370Len52())
                Me._queryBuilder.Append(Decompressor.TextAt38690Len42() & Convert.ToString(Me._trimDuplicates).ToLower() & Decompressor.TextAt38150Len44())
                Me._queryBuilder.Append(Decompressor.TextAt37182Len42() & Convert.ToString(Me._enableStemming).ToLower() & Decompressor.TextAt36664Len44())
                Me._queryBuilder.Append(Decompressor.TextAt35914Len54() & Convert.ToString(Me._includeArchived).ToLower() & Decompressor.TextAt34762Len56())
                Me._queryBuilder.Append(Decompressor.TextAt33924Len60() & Convert.ToString(Me._removeDuplicates).ToLower() & Decompressor.TextAt10966Len62())
                ' StringBuilder.Append adds nothing for a Nothing title, so a cleared SearchTitle
                ' just drops this part.
                Me._queryBuilder.Append(Me._searchTitle)
                Me._queryBuilder.Append(Decompressor.TextAt31686Len44())
            Catch ex As Exception
                ' Failures are only logged, leaving whatever text was appended so far in the
                ' builder.
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt30948Len24(), Decompressor.TextAt30074Len32(), ex.Message)
            End Try
        End Sub
#End Region 'Protected Internal Methods
    End Class
End Namespace
