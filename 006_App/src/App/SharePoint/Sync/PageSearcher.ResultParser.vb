' Parses search responses for the page search. ExecuteQuery puts paging values on the shared query
' and sends it. One of two completion handlers receives the reply and passes a non-null result
' string to ProcessResponse or ProcessResponseWithRetry. Those two methods look for marker
' substrings in the text and then retry after a short delay, back off and restart the search,
' stop, or parse. Parsing loads the text as XML and turns each result element into a
' DatedSearchResult that is handed to _searchEngine.OnCollect. The fields _resultCount,
' _failureCount, _currentPage and _pageSize carry retry state across calls, and _completionEvent
' is reset before a query and set once a response is parsed, stopped, failed or cancelled. The
' file also declares DefinitionType with three definition collection kinds.
Option Strict Off
Option Explicit On

Imports System.Xml
Imports System.Threading
Imports App.Resources
Imports Logging
Imports SharePoint.Search

Namespace App.SharePoint.Sync

Partial Public Class PageSearcher


#Region "ResultParser"
    Partial Private Class ResultParser

        ''' <summary>
        ''' Method that executes search query
        ''' </summary>
        Private Sub ExecuteQuery()
            ' Any exception here is only logged, and _completionEvent then stays in the reset
            ' state set just below, because nothing in this catch sets it again.
            Try

                ' Reset happens before the query goes out, so the event becomes signalled again
                ' only when the handling of this query ends or a handler fails.
                _completionEvent.Reset()
                _searchEngine.SearchQuery.RowLimit = _currentPage
                _searchEngine.SearchQuery.StartRow = _pageSize
                _searchEngine.SearchQuery.BuildSearchQuery()


                ' When the host reports cancellation, ExecuteSearch runs instead, and the built
                ' query text is not sent.
                If _host.Cancelled Then
                    ExecuteSearch()
                Else
                    SendStandardQuery(_searchEngine.SearchQuery.QueryText.ToString())
                End If

            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18840Len84(), Decompressor.TextAt16560Len60(), ex.Message)

            End Try
        End Sub


#Region "Event Handlers"
        ''' <summary>
        ''' Method that is triggered when the search query completes
        ''' </summary>
        ''' <param name="sender">Object that holds sender of event handler</param>
        ''' <param name="e">Object that holds event data</param>
        Private Sub OnSearchCompleted(ByVal sender As Object, ByVal e As EventHandlers.QueryCompletedEventArgs)

            ' The checks run in a fixed order: cancellation, then error, then result. The first
            ' match ends the handler, so a cancelled reply is never inspected for an error or a
            ' result.
            Try
                If e.Cancelled Then
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18840Len84(), Decompressor.TextAt33264Len76(), Decompressor.TextAt914Len80())
                    _completionEvent.Set()
                    Exit Try
                End If

                If Not e.Error Is Nothing Then
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18840Len84(), Decompressor.TextAt33264Len76(), Decompressor.TextAt31768Len42(), e.Error.Message)
                    ' The inner exception's message is logged as a separate entry after the outer
                    ' message.
                    If Not e.Error.InnerException Is Nothing Then
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18840Len84(), Decompressor.TextAt33264Len76(), e.Error.InnerException.Message)

                    End If
                    _completionEvent.Set()
                    Exit Try
                End If
                ' For a non-null result, the event is not set here. ProcessResponse decides
                ' whether to signal completion, retry, or restart.
                If Not e.Result Is Nothing Then

                    ProcessResponse(e.Result)

                    Exit Try
                End If
                ' This point is reached when the reply is neither cancelled nor failed but has no
                ' result. It is logged, and completion is signalled.
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18840Len84(), Decompressor.TextAt33264Len76(), Decompressor.TextAt30642Len64())
                _completionEvent.Set()
            Catch ex As Exception
                ' Handler exceptions still set the event, so a failed check does not leave it
                ' unsignalled.
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt33264Len76(), ex.Message)
                _completionEvent.Set()
            End Try
        End Sub

        ''' <summary>
        ''' Method that is triggered when the search results are returned
        ''' </summary>
        ''' <param name="sender">Object that holds sender of event handler</param>
        ''' <param name="e">Object that holds event data</param>
        Private Sub OnResultsCompleted(ByVal sender As Object, ByVal e As App.Resources.QueryCompletedEventArgs)


            ' Mirrors OnSearchCompleted for a different event argument type. It reads QueryResult
            ' and hands a non-null value to ProcessResponseWithRetry, which then owns signalling
            ' completion.
            Try
                If e.Cancelled Then
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18840Len84(), Decompressor.TextAt28824Len72(), Decompressor.TextAt914Len80())
                    _completionEvent.Set()
                    Exit Try
                End If

                If Not e.Error Is Nothing Then
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18840Len84(), Decompressor.TextAt28824Len72(), Decompressor.TextAt31768Len42(), e.Error.Message)
                    If Not e.Error.InnerException Is Nothing Then
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18840Len84(), Decompressor.TextAt28824Len72(), e.Error.InnerException.Message)

                    End If
                    _completionEvent.Set()
                    Exit Try
                End If
                If Not e.QueryResult Is Nothing Then

                    ProcessResponseWithRetry(e.QueryResult)


                    Exit Try
                End If
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18840Len84(), Decompressor.TextAt28824Len72(), Decompressor.TextAt30642Len64())
                _completionEvent.Set()
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt28824Len72(), ex.Message)
                _completionEvent.Set()
            End Try

        End Sub
#End Region

        ''' <summary>
        ''' Classifies the raw response by the substrings it contains, in branch order, and the
        ''' first match wins. The first two markers cause a delayed requery, and the third replaces
        ''' the query text. The fourth and fifth stop processing. A retry count above 5 triggers a
        ''' back-off restart, and anything else counts as a normal response that is parsed below.
        ''' </summary>
        Private Sub ProcessResponse(ByVal SearchResult As String)
            Try
                ' `And` evaluates both sides, and the marker matches only while _resultCount is 0
                ' to 5. Six consecutive marker responses raise it from 0 to 6. The seventh then
                ' fails this test and reaches the `_resultCount > 5` branch, unless it also
                ' contains a later marker.
                If SearchResult.Contains(Decompressor.TextAt7898Len76()) And _resultCount <= 5 Then
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt26134Len58(), SearchResult)
                    Thread.Sleep(10000)
                    _resultCount += 1

                    RequeryNextPage()
                ElseIf SearchResult.Contains(Decompressor.TextAt24914Len86()) And _resultCount <= 5 Then
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt26134Len58(), SearchResult)
                    Thread.Sleep(10000)
                    _resultCount += 1

                    RequeryNextPage()
                ElseIf SearchResult.Contains(Decompressor.TextAt23278Len122()) Then
                    _searchEngine.SearchQuery.QueryText = Decompressor.TextAt20714Len160()
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt26134Len58(), SearchResult)
                ElseIf SearchResult.Contains(Decompressor.TextAt17052Len44()) Then
                    _completionEvent.Set()
                    Exit Sub
                ElseIf SearchResult.Contains(Decompressor.TextAt16112Len30()) Then

                    _completionEvent.Set()
                    Exit Sub
                ElseIf _resultCount > 5 Then
                    _resultCount = 0

                    Thread.Sleep(120000)

                    RemoveHandler _enterpriseSearchService.QueryCompleted, AddressOf OnSearchCompleted
                    _currentPage = _currentPage + 100
                    _failureCount = _failureCount + 1

                    ' Failure counts 1 to 4 restart the search, and 6 or more signal completion.
                    ' At exactly 5 neither branch exits, so with _resultCount just reset to 0 the
                    ' response is parsed below.
                    If _failureCount < 5 Then

                        StartSearch(_searchEngine)
                        Exit Sub
                    ElseIf _failureCount > 5 Then
                        _completionEvent.Set()
                        Exit Sub
                    End If

                Else
                    ' A response with no marker resets the retry count. This makes the parse step
                    ' below run.
                    _resultCount = 0
                End If

                ' Parsing runs only when _resultCount is 0. After a retry the count is 1 to 6,
                ' which skips parsing and only adjusts _pageSize at counts 3 and 5.
                If _resultCount = 0 Then
                    Try
                        _responseDocument = New XmlDocument
                        ' With no resolver, LoadXml does not fetch external DTDs or entities
                        ' referenced by the response.
                        _responseDocument.XmlResolver = Nothing

                        ' A fixed prefix is prepended to the response before loading. A parse
                        ' failure here skips node extraction, but the item loop below still runs
                        ' on whatever _cachedNodes holds.
                        _responseDocument.LoadXml(Decompressor.TextAt5266Len78() & SearchResult)


                        _cachedNodes = _responseDocument.GetElementsByTagName(Decompressor.TextAt1124Len20())

                        _pageNodes = _responseDocument.GetElementsByTagName(Decompressor.TextAt14966Len28())
                        _resultCrc = 0

                        _searchEngine.SearchQuery.ResultId = 0

                        If (Not _pageNodes Is Nothing) Then

                            ' Each page node overwrites _resultCrc and ResultId, so after the loop
                            ' both hold the last node's value, or 0 if there are no nodes.
                            For Each _currentNode In _pageNodes

                                Try

                                    ' Under Option Strict Off, InnerText is converted implicitly
                                    ' to the field's type. If the conversion fails, the error is
                                    ' logged and the previous value is kept.
                                    _resultCrc = _currentNode.InnerText()
                                    _searchEngine.SearchQuery.ResultId = _resultCrc


                                Catch eException As Exception
                                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt26134Len58(), Decompressor.TextAt14248Len52(), eException.Message)
                                End Try


                            Next

                        End If

                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt26134Len58(), Decompressor.TextAt13480Len74(), ex.Message)
                    End Try

                    ' These are declared once for all items and reset at the start of each item,
                    ' so a field that is missing or empty in one item stays empty.
                    Dim pr, subject, cc As String
                    Dim dt1, dt2 As DateTime

                    If (Not _cachedNodes Is Nothing) Then
                        ' Each cached element becomes one collected result. An exception inside
                        ' one item is logged and the loop continues with the next item.
                        For index As Integer = 0 To _cachedNodes.Count - 1
                            pr = String.Empty
                            subject = String.Empty
                            cc = String.Empty
                            dt1 = DateTime.MinValue
                            dt2 = DateTime.MinValue
                            Try
                                Dim oNode As XmlElement
                                oNode = CType(_cachedNodes.Item(index), XmlElement)

                                If (Not oNode Is Nothing) Then

                                    For Each dataNode As XmlNode In oNode

                                        Try

                                            ' The key is the first child's text in upper case, and
                                            ' the value is the third child's text. A repeated key
                                            ' makes Add throw, so the first value is kept. A node
                                            ' with fewer than three children throws on
                                            ' ChildNodes(2).InnerText. Both cases are logged and
                                            ' skipped.
                                            _fieldValues.Add(dataNode.ChildNodes(0).InnerText.ToUpper, dataNode.ChildNodes(2).InnerText)

                                        Catch ex As Exception
                                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt26134Len58(), Decompressor.TextAt36840Len76(), ex.Message)
                                        End Try

                                    Next
                                End If

                                ' A field is copied only when it is present and non-empty.
                                ' Otherwise the per-item empty default stays.
                                If (_fieldValues.ContainsKey(Decompressor.TextAt10956Len10()) AndAlso Not String.IsNullOrEmpty(_fieldValues(Decompressor.TextAt10956Len10()))) Then
                                    subject = _fieldValues(Decompressor.TextAt10956Len10())
                                End If

                                If (_fieldValues.ContainsKey(Decompressor.TextAt10660Len8()) AndAlso Not String.IsNullOrEmpty(_fieldValues(Decompressor.TextAt10660Len8()))) Then
                                    cc = _fieldValues(Decompressor.TextAt10660Len8())
                                End If

                                If (_fieldValues.ContainsKey(Decompressor.TextAt10470Len24()) AndAlso Not String.IsNullOrEmpty(_fieldValues(Decompressor.TextAt10470Len24()))) Then
                                    pr = _fieldValues(Decompressor.TextAt10470Len24())
                                End If

                                ' Only the text before the first space is parsed, so "A B" becomes
                                ' "A". Convert.ToDateTime uses the current culture. If parsing
                                ' fails, dt1 stays MinValue.
                                If (_fieldValues.ContainsKey(Decompressor.TextAt10168Len14()) AndAlso Not String.IsNullOrEmpty(_fieldValues(Decompressor.TextAt10168Len14()))) Then
                                    Dim s As String = _fieldValues(Decompressor.TextAt10168Len14())
                                    Try

                                        ' RemoveEmptyEntries skips leading and repeated spaces, so
                                        ' "  12 x" yields "12". An all-space value gives an empty
                                        ' array, which leaves s unchanged.
                                        Dim values() As String = s.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                                        If (values.Length > 0) Then
                                            s = values(0)
                                        End If
                                    Catch ex As Exception
                                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt26134Len58(), Decompressor.TextAt9856Len72(), s, ex.Message)
                                    End Try

                                    Try
                                        dt1 = Convert.ToDateTime(s)

                                    Catch dateException As Exception
                                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt26134Len58(), Decompressor.TextAt8158Len40(), s, dateException.Message)
                                    End Try

                                End If
                                If (_fieldValues.ContainsKey(Decompressor.TextAt7284Len32()) AndAlso Not String.IsNullOrEmpty(_fieldValues(Decompressor.TextAt7284Len32()))) Then
                                    Dim s As String = _fieldValues(Decompressor.TextAt7284Len32())
                                    Try

                                        Dim values() As String = s.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                                        If (values.Length > 0) Then
                                            s = values(0)
                                        End If
                                    Catch ex As Exception
                                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt26134Len58(), Decompressor.TextAt6624Len76(), s, ex.Message)
                                    End Try

                                    Try
                                        dt2 = Convert.ToDateTime(s)

                                    Catch dateException As Exception
                                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt26134Len58(), Decompressor.TextAt30106Len42(), s, dateException.Message)
                                    End Try

                                End If

                                ' Built from this item's values.
                                Dim coll As New DatedSearchResult(cc, subject, dt1, dt2, pr)
                                ' Every item on the page gets the same Rank, the value left by the
                                ' last page node.
                                coll.Rank = _resultCrc
                                ' One OnCollect call per cached element, including elements whose
                                ' fields all failed to parse.
                                _searchEngine.OnCollect(coll)

                            Catch eException As Exception
                                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt26134Len58(), Decompressor.TextAt4468Len54(), eException.Message)
                            Finally
                                ' Clearing in Finally means each item starts with an empty
                                ' dictionary, even when the previous item threw.
                                _fieldValues.Clear()
                            End Try
                            ' Cancellation is checked after each item, so the current item is
                            ' already collected. The remaining items are skipped, but completion
                            ' is still signalled below.
                            If _host.Cancelled Then
                                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt26134Len58(), Decompressor.TextAt3214Len104())
                                Exit For
                            End If
                        Next
                    End If

                    ' The event is set whether or not the parse succeeded, so the parse path
                    ' always signals completion.
                    _completionEvent.Set()
                    Exit Sub
                ElseIf _resultCount = 3 Then
                    _pageSize = 10

                ElseIf _resultCount = 5 Then

                    ' At a count of 5, _pageSize drops to 5 and the method returns without
                    ' signalling completion.
                    _pageSize = 5
                    Exit Sub
                End If

            Catch eException As Exception
                ' Unexpected failures are logged and signal completion, so the method's outer
                ' failures do not leave the event reset.
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt1392Len38(), Decompressor.TextAt26134Len58(), eException.Message)
                _completionEvent.Set()
            End Try


        End Sub

        ''' <summary>
        ''' Same classification and parsing as ProcessResponse, with two differences. Retries call
        ''' ExecuteQuery directly, which resets the event and sends the query again. The item field
        ''' variables are initialised once for the whole page instead of per item.
        ''' </summary>
        Private Sub ProcessResponseWithRetry(ByVal SearchResult As String)
            Try
                ' Here the count is incremented before the 10-second sleep. The ExecuteQuery retry
                ' runs before the _pageSize adjustment below, so a change at count 3 or 5 applies
                ' only to the query after that.
                If SearchResult.Contains(Decompressor.TextAt7898Len76()) And _resultCount <= 5 Then
                    _resultCount = _resultCount + 1
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt530Len54(), SearchResult)
                    Thread.Sleep(10000)
                    ExecuteQuery()
                ElseIf SearchResult.Contains(Decompressor.TextAt24914Len86()) And _resultCount <= 5 Then
                    _resultCount = _resultCount + 1
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt530Len54(), SearchResult)
                    Thread.Sleep(10000)
                    ExecuteQuery()
                ElseIf SearchResult.Contains(Decompressor.TextAt23278Len122()) Then
                    _searchEngine.SearchQuery.QueryText = Decompressor.TextAt20714Len160()
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt530Len54(), SearchResult)
                ElseIf SearchResult.Contains(Decompressor.TextAt17052Len44()) Then
                    _completionEvent.Set()
                    Exit Sub
                ElseIf SearchResult.Contains(Decompressor.TextAt16112Len30()) Then

                    _completionEvent.Set()
                    Exit Sub
                ElseIf _resultCount > 5 Then
                    _resultCount = 0

                    Thread.Sleep(120000)

                    RemoveHandler _enterpriseSearchService.QueryCompleted, AddressOf OnSearchCompleted
                    _currentPage = _currentPage + 100
                    _failureCount = _failureCount + 1

                    ' Same thresholds as in ProcessResponse: 1 to 4 restart and 6 or more stop. At
                    ' exactly 5 the response falls through and is parsed, because _resultCount was
                    ' reset.
                    If _failureCount < 5 Then
                        StartSearch(_searchEngine)
                        Exit Sub
                    ElseIf _failureCount > 5 Then
                        _completionEvent.Set()
                        Exit Sub
                    End If

                Else

                    _resultCount = 0
                End If

                If _resultCount = 0 Then
                    Try
                        _responseDocument = New XmlDocument
                        _responseDocument.XmlResolver = Nothing

                        _responseDocument.LoadXml(Decompressor.TextAt5266Len78() & SearchResult)


                        _cachedNodes = _responseDocument.GetElementsByTagName(Decompressor.TextAt1124Len20())

                        _pageNodes = _responseDocument.GetElementsByTagName(Decompressor.TextAt14966Len28())
                        _resultCrc = 0
                        _searchEngine.SearchQuery.ResultId = 0

                        If (Not _pageNodes Is Nothing) Then

                            For Each _currentNode In _pageNodes

                                Try

                                    _resultCrc = _currentNode.InnerText()
                                    _searchEngine.SearchQuery.ResultId = _resultCrc
                                Catch eException As Exception
                                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt530Len54(), Decompressor.TextAt14248Len52(), eException.Message)
                                End Try

                            Next

                        End If

                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt530Len54(), Decompressor.TextAt13480Len74(), ex.Message)
                    End Try

                    Dim pr, subject, cc As String
                    Dim dt1, dt2 As DateTime
                    ' These are set only once before the loop. If the first item has a subject and
                    ' the second lacks one, the second result reuses the first item's subject, and
                    ' the same applies to the dates.
                    pr = String.Empty
                    subject = String.Empty
                    cc = String.Empty
                    dt1 = DateTime.MinValue
                    dt2 = DateTime.MinValue

                    If (Not _cachedNodes Is Nothing) Then
                        For index As Integer = 0 To _cachedNodes.Count - 1
                            Try
                                Dim oNode As XmlElement
                                oNode = CType(_cachedNodes.Item(index), XmlElement)

                                If (Not oNode Is Nothing) Then

                                    For Each dataNode As XmlNode In oNode
                                        Try

                                            ' Same key and value rule as in ProcessResponse.
                                            ' Duplicate keys and short nodes are logged and
                                            ' skipped for this field only.
                                            _fieldValues.Add(dataNode.ChildNodes(0).InnerText.ToUpper, dataNode.ChildNodes(2).InnerText)
                                        Catch ex As Exception
                                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt530Len54(), Decompressor.TextAt36840Len76(), ex.Message)
                                        End Try
                                    Next
                                End If


                                If (_fieldValues.ContainsKey(Decompressor.TextAt10956Len10()) AndAlso Not String.IsNullOrEmpty(_fieldValues(Decompressor.TextAt10956Len10()))) Then
                                    subject = _fieldValues(Decompressor.TextAt10956Len10())
                                End If

                                If (_fieldValues.ContainsKey(Decompressor.TextAt10660Len8()) AndAlso Not String.IsNullOrEmpty(_fieldValues(Decompressor.TextAt10660Len8()))) Then
                                    cc = _fieldValues(Decompressor.TextAt10660Len8())
                                End If

                                If (_fieldValues.ContainsKey(Decompressor.TextAt10470Len24()) AndAlso Not String.IsNullOrEmpty(_fieldValues(Decompressor.TextAt10470Len24()))) Then
                                    pr = _fieldValues(Decompressor.TextAt10470Len24())
                                End If

                                If (_fieldValues.ContainsKey(Decompressor.TextAt10168Len14()) AndAlso Not String.IsNullOrEmpty(_fieldValues(Decompressor.TextAt10168Len14()))) Then
                                    Dim s As String = _fieldValues(Decompressor.TextAt10168Len14())
                                    Try

                                        Dim values() As String = s.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                                        If (values.Length > 0) Then
                                            s = values(0)
                                        End If
                                    Catch ex As Exception
                                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt530Len54(), Decompressor.TextAt9856Len72(), s, ex.Message)
                                    End Try

                                    Try
                                        dt1 = Convert.ToDateTime(s)

                                    Catch dateException As Exception
                                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt530Len54(), Decompressor.TextAt8158Len40(), s, dateException.Message)
                                    End Try

                                End If
                                If (_fieldValues.ContainsKey(Decompressor.TextAt7284Len32()) AndAlso Not String.IsNullOrEmpty(_fieldValues(Decompressor.TextAt7284Len32()))) Then
                                    Dim s As String = _fieldValues(Decompressor.TextAt7284Len32())
                                    Try

                                        ' The same first-token rule applies: "  12 x" becomes
                                        ' "12", and an all-space value is left unchanged.
                                        Dim values() As String = s.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                                        If (values.Length > 0) Then
                                            s = values(0)
                                        End If
                                    Catch ex As Exception
                                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt530Len54(), Decompressor.TextAt6624Len76(), s, ex.Message)
                                    End Try

                                    Try
                                        dt2 = Convert.ToDateTime(s)

                                    Catch dateException As Exception
                                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt530Len54(), Decompressor.TextAt30106Len42(), s, dateException.Message)
                                    End Try

                                End If

                                ' The result can combine this item's fields with values carried
                                ' over from earlier items, since the variables are not reset per
                                ' item.
                                Dim coll As New DatedSearchResult(cc, subject, dt1, dt2, pr)
                                coll.Rank = _resultCrc
                                _searchEngine.OnCollect(coll)

                            Catch eException As Exception
                                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt530Len54(), Decompressor.TextAt36840Len76(), eException.Message)
                            Finally
                                ' Cleared for every item, including failed ones, so keys never
                                ' carry over between items.
                                _fieldValues.Clear()
                            End Try
                            ' Stops after the current item when the host is cancelled. Completion
                            ' is still signalled below.
                            If _host.Cancelled Then
                                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18878Len46(), Decompressor.TextAt530Len54(), Decompressor.TextAt3214Len104())
                                Exit For
                            End If
                        Next
                    End If

                    ' The parse path always sets the event, even if loading the XML failed.
                    _completionEvent.Set()
                    Exit Sub
                ElseIf _resultCount = 3 Then
                    ' The third consecutive retry lowers _pageSize to 10 for a later query.
                    _pageSize = 10

                ElseIf _resultCount = 5 Then

                    ' At the fifth retry, _pageSize becomes 5 and the method returns without
                    ' signalling completion.
                    _pageSize = 5
                    Exit Sub
                End If

            Catch eException As Exception
                ' Outer failures are logged and completion is signalled, as in ProcessResponse.
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt1392Len38(), Decompressor.TextAt530Len54(), eException.Message)
                _completionEvent.Set()
            End Try

        End Sub

    End Class
#End Region


#Region "DefinitionType"
    ''' <summary>
    ''' Holds values that indicates definition collection type
    ''' </summary>
    Public Enum DefinitionType
        ''' <summary>
        ''' Web level definitions
        ''' </summary>
        Web

        ''' <summary>
        ''' Web level SharePoint groups
        ''' </summary>
        SharePointGroup

        ''' <summary>
        ''' Web level Role definitions
        ''' </summary>
        RoleDefinition
    End Enum
#End Region


End Class
End Namespace
