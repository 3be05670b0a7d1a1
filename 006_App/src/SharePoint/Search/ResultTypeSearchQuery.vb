' Builds the text of a full-text search query into the inherited _queryBuilder, narrowing results
' by the ResultType option. BuildSearchQuery writes fixed header fragments, then a scope clause,
' then the paging values and seven boolean options read from SearchQueryBase, then a closing
' fragment. GetSearchTypeScope supplies the type filter for the scope clause; when it has none,
' the clause carries the scope alone, as for AllResults. The options must be set before
' BuildSearchQuery runs, and the finished text is read through QueryBuilder.
Imports System.Text
Imports App.Resources
Imports App.VersionHistory
Imports Logging
Imports Pelvera.Office.SharePoint.Remoting.Search

Namespace SharePoint.Search
    ''' <summary>
    ''' Provides methods to perform full-text search restricted to a result type.
    ''' </summary>
    Public Class ResultTypeSearchQuery
        Inherits SearchQueryBase
        ''' <summary>
        ''' Initializes a new instance of the <see cref="ResultTypeSearchQuery" /> class.
        ''' </summary>
        ''' <param name="context">The SharePointWeb instance.</param>
        ''' <param name="service">The SearchService instance.</param>
        Public Sub New(ByVal context As SharePointWeb, ByVal service As SearchService)
            MyBase.New(context, service)
        End Sub
#Region "Protected Internal Methods"
        ''' <summary>
        ''' Builds the search query with the specified options.
        ''' </summary>
        Protected Friend Overrides Sub BuildSearchQuery()
            Dim resultScopeQuery As String
            Try
                ' A new builder on each call replaces any earlier query, so building twice gives
                ' one query rather than two appended together.
                _queryBuilder = New StringBuilder()
                _queryBuilder.Append(Decompressor.TextAt5266Len78())
                _queryBuilder.Append(Decompressor.TextAt14446Len396())
                _queryBuilder.Append(Decompressor.TextAt30822Len52())
                ' AllResults skips the type lookup; every other type asks GetSearchTypeScope for a
                ' filter.
                If _resultType = SearchResultType.AllResults Then
                    ' The & operator treats a Nothing _scope as an empty string, so an unset Scope
                    ' yields a clause with no scope text instead of an error.
                    _queryBuilder.Append(Decompressor.TextAt6386Len190() & _scope & Decompressor.TextAt3004Len26())
                Else
                    resultScopeQuery = GetSearchTypeScope()
                    ' An empty filter falls back to the scope-only clause; GetSearchTypeScope
                    ' returns one for any type it has no case for.
                    If Not String.IsNullOrEmpty(resultScopeQuery) Then
                        _queryBuilder.Append(Decompressor.TextAt6386Len190() & _scope & Decompressor.TextAt2304Len14() & resultScopeQuery & Decompressor.TextAt3004Len26())
                    Else
                        _queryBuilder.Append(Decompressor.TextAt6386Len190() & _scope & Decompressor.TextAt3004Len26())
                    End If
                End If
                _queryBuilder.Append(Decompressor.TextAt1970Len20())
                ' Numbers are written as decimal text, so the base defaults of row limit 1 and
                ' start row 100 become "1" and "100".
                _queryBuilder.Append(Decompressor.TextAt1620Len32() & _rowLimit & Decompressor.TextAt1018Len20())
                _queryBuilder.Append(Decompressor.TextAt24226Len14() & _startRow & Decompressor.TextAt72Len32())
                ' Convert.ToString of a Boolean gives "True" or "False", which is lowered here to
                ' "true" or "false". With the defaults, only IncludeAllSites writes "false" and
                ' the other six write "true".
                _queryBuilder.Append(Decompressor.TextAt1326Len32() & Convert.ToString(_includeAllSites).ToLower() & Decompressor.TextAt41496Len34())
                _queryBuilder.Append(Decompressor.TextAt41114Len32() & Convert.ToString(_includeHiddenItems).ToLower() & Decompressor.TextAt40566Len34())
                _queryBuilder.Append(Decompressor.TextAt40116Len50() & Convert.ToString(_includeCrawled).ToLower() & Decompressor.TextAt39370Len52())
                _queryBuilder.Append(Decompressor.TextAt38690Len42() & Convert.ToString(_trimDuplicates).ToLower() & Decompressor.TextAt38150Len44())
                _queryBuilder.Append(Decompressor.TextAt37182Len42() & Convert.ToString(_enableStemming).ToLower() & Decompressor.TextAt36664Len44())
                _queryBuilder.Append(Decompressor.TextAt35914Len54() & Convert.ToString(_includeArchived).ToLower() & Decompressor.TextAt34762Len56())
                _queryBuilder.Append(Decompressor.TextAt33924Len60() & Convert.ToString(_removeDuplicates).ToLower() & Decompressor.TextAt10966Len62())
                ' Unlike ScopedSearchQuery, no search title is appended before the closing
                ' fragment.
                _queryBuilder.Append(Decompressor.TextAt31686Len44())
            Catch ex As Exception
                ' A failure is only logged; the builder keeps whatever was appended before it, so
                ' a caller may read a partial query.
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt30546Len32(), Decompressor.TextAt30074Len32(), ex.Message)
            End Try
        End Sub
#End Region 'Protected Internal Methods
#Region "Private Methods"
        ''' <summary>
        ''' Gets the scope query for the type of the search result.
        ''' </summary>
        ''' <returns>Returns a string.</returns>
        Private Function GetSearchTypeScope() As String
            Dim resultScopeQuery As String
            resultScopeQuery = String.Empty
            ' Maps each listed type to a fixed filter fragment; AllResults and any type without a
            ' case keep String.Empty.
            Select Case _resultType
                Case SearchResultType.Announcements
                    resultScopeQuery = Decompressor.TextAt29610Len86()
                Case SearchResultType.Contacts
                    resultScopeQuery = Decompressor.TextAt5408Len76()
                Case SearchResultType.GenericList
                    resultScopeQuery = Decompressor.TextAt26624Len82()
                Case SearchResultType.DocumentLibrary
                    resultScopeQuery = Decompressor.TextAt2558Len90()
                Case SearchResultType.DataConnectionLibrary
                    resultScopeQuery = Decompressor.TextAt23186Len92()
                Case SearchResultType.DiscussionBoard
                    resultScopeQuery = Decompressor.TextAt21524Len90()
                Case SearchResultType.AllDocuments
                    resultScopeQuery = Decompressor.TextAt19112Len26()
                Case SearchResultType.Events
                    resultScopeQuery = Decompressor.TextAt18426Len72()
                Case SearchResultType.ExcelDocuments
                    resultScopeQuery = Decompressor.TextAt16942Len92()
                ' FormLibrary uses the same fragment as DocumentLibrary, so both types produce the
                ' same filter.
                Case SearchResultType.FormLibrary
                    resultScopeQuery = Decompressor.TextAt2558Len90()
                Case SearchResultType.Issues
                    resultScopeQuery = Decompressor.TextAt14994Len84()
                Case SearchResultType.KPIList
                    resultScopeQuery = Decompressor.TextAt13554Len64()
                Case SearchResultType.Links
                    resultScopeQuery = Decompressor.TextAt12388Len70()
                Case SearchResultType.PictureLibrary
                    resultScopeQuery = Decompressor.TextAt11232Len88()
                Case SearchResultType.PowerPointPresentation
                    resultScopeQuery = Decompressor.TextAt9598Len92()
                Case SearchResultType.ProjectTasks
                    resultScopeQuery = Decompressor.TextAt7498Len78()
                Case SearchResultType.[Report]
                    resultScopeQuery = Decompressor.TextAt5804Len64()
                Case SearchResultType.Survey
                    resultScopeQuery = Decompressor.TextAt4784Len72()
                Case SearchResultType.Tasks
                    resultScopeQuery = Decompressor.TextAt3370Len70()
                Case SearchResultType.WikiPageLibrary
                    resultScopeQuery = Decompressor.TextAt1990Len88()
                Case SearchResultType.WordDocuments
                    resultScopeQuery = Decompressor.TextAt182Len142()
            End Select
            Return resultScopeQuery
        End Function
#End Region 'Private Methods
    End Class
End Namespace
