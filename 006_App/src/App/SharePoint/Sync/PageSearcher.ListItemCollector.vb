' Collects SharePoint list items page by page through asynchronous GetListItems calls, and runs
' query-service searches, reporting to a caller that waits on an AutoResetEvent. In
' ListItemCollector, OnGetListItemsCompleted handles each reply. It reads the rows, fills a
' one-row DataTable with mapped field values and passes each item to the collection source through
' OnCollect. It then either requests the next batch using the paging token, or releases the list
' service and signals completion. ResultParser builds a query from its ISearchService, picks the
' enterprise or standard query client and sends the query asynchronously, while ExecuteAndWait
' blocks on the completion event. Each waiting thread is released by setting the class's event, so
' any path that ends work has to set it.
Imports System.Threading
Imports System.Xml
Imports System.Web
Imports System.Net
Imports System.Globalization
Imports System.Web.Services.Protocols
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.ListManagement
Imports Pelvera.Office.SharePoint.Remoting.SiteDataManagement
Imports Pelvera.Office.SharePoint.Remoting.ViewManagement
Imports Pelvera.Office.SharePoint.Remoting.Search
Imports SharePoint.Search
Imports Logging
Imports App.Resources
Imports App.Text

Namespace App.SharePoint.Sync
Partial Public Class PageSearcher

    Partial Private Class ListItemCollector
        Implements IDisposable

        ''' <summary>
        ''' Supplies Url, RelativeUrl and CollectFolderOnly, and receives every accepted row through
        ''' OnCollect.
        ''' </summary>
        Private _collectionSource As IPrepareCollectable
        ''' <summary>
        ''' When False, folder rows are not reported but are counted in skippedCount so ItemCount
        ''' still matches the reported items.
        ''' </summary>
        Private _includeFolders As Boolean
        Private _host As SharePointRequestClient
        Private _listsService As Lists
        Private _viewsService As Views
        Private _siteDataService As SiteData
        Private _requestDocument As XmlDocument
        Private _responseXml As XmlDocument
        Private _cacheXml As XmlDocument
        ''' <summary>
        ''' Request element whose InnerXml is rewritten with the paging query options after each
        ''' page, so the next RequestNextBatch fetches the following page.
        ''' </summary>
        Private _contentElement As XmlElement
        Private _pageElement As XmlElement
        Private _headerElement As XmlElement
        Private _headerElement2 As XmlElement
        ''' <summary>
        ''' Its children each carry a name attribute; each name, prefixed and HTML-decoded, is
        ''' looked up as an attribute on every returned row.
        ''' </summary>
        Private _fieldMapElement As XmlElement
        Private _localeId As Integer
        Private _resultDataSet As DataSet
        Private metadataSchemaTable As DataTable
        ''' <summary>
        ''' Holds at most one row: the previous row is removed before each item's row is built.
        ''' </summary>
        Private _columnTable As DataTable
        Private metadataSchemaRow As DataRow
        Private _currentRow As DataRow
        ''' <summary>
        ''' Maps a field name to its type string; the type decides whether a value is split at a
        ''' separator or reformatted as a date.
        ''' </summary>
        Private metadataSchemaHashTable As Hashtable
        Private _listName As String
        Private _baseUrl As String
        ''' <summary>
        ''' Item count taken from the current page element's attribute, not from counting child
        ''' rows.
        ''' </summary>
        Private _batchIndex As Integer
        ''' <summary>
        ''' Running total of _batchIndex across pages, used only in log messages; pages of 100, 100
        ''' and 37 give 237.
        ''' </summary>
        Private _itemIndex As Integer
        ''' <summary>
        ''' Set from the presence of the paging attribute and cleared on parse failure, folder-only
        ''' stop or host cancellation; the Finally block uses it to choose between requesting more
        ''' and finishing.
        ''' </summary>
        Private _hasNextPage As Boolean
        Private _startTime As DateTime
        ''' <summary>
        ''' Released when collection ends, whether by cancellation, a final error or the last page.
        ''' </summary>
        Private _completedEvent As AutoResetEvent

        ''' <summary>
        ''' Completion callback for the asynchronous GetListItems call, run on the callback thread.
        ''' It branches three ways: cancelled, failed, or returned a result. Only the result branch
        ''' can request another page; the error branch can only retry the same request once.
        ''' </summary>
        Private Sub OnGetListItemsCompleted(ByVal sender As Object, ByVal e As ListManagement.GetListItemsCompletedEventArgs)
            Dim pageElement As XmlElement = Nothing

            ' A cancelled call ends collection at once: flags are cleared and the waiter released
            ' before the log write.
            If e.Cancelled Then
                _isCollecting = False
                _isFirstRun = False
                _completedEvent.Set()
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt22312Len48(), Decompressor.TextAt914Len80())
                Return
            End If

            If e.Error IsNot Nothing Then
                Try
                    ' A WebException with RequestCanceled ends collection. Otherwise _isCollecting
                    ' works as a one-shot retry flag: a successful page clears it, so the first
                    ' failure after a success waits and retries. For example, if page 3 fails the
                    ' callback sleeps, sets the flag and re-requests; if that retry also fails,
                    ' collection ends; if it succeeds, the flag is cleared again and a later
                    ' failure gets its own retry.
                    If TypeOf e.Error Is WebException Then
                        Dim webError As WebException = CType(e.Error, WebException)
                        If webError.Status = WebExceptionStatus.RequestCanceled Then
                            _isCollecting = False
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt22312Len48(), Decompressor.TextAt914Len104())
                            _isFirstRun = False
                            _completedEvent.Set()
                            Return
                        End If
                        If Not _isCollecting Then
                            ' Blocks this callback thread for 10 seconds before the retry request
                            ' is sent.
                            Thread.Sleep(10000)
                            _isCollecting = True
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt22312Len48(), Decompressor.TextAt41450Len46(), webError.Message, _collectionSource.Url, _collectionSource.RelativeUrl)
                            RequestNextBatch()
                        Else
                            _isFirstRun = False
                            _completedEvent.Set()
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt22312Len48(), Decompressor.TextAt15588Len24(), webError.Message, _collectionSource.Url, _collectionSource.RelativeUrl)
                        End If
                        Return
                    End If

                    ' A SOAP fault ends collection; the fault's Detail.InnerText and stack trace
                    ' are logged after the waiter is released.
                    If TypeOf e.Error Is SoapException Then
                        _isCollecting = False
                        Dim soapError As SoapException = CType(e.Error, SoapException)
                        _isFirstRun = False
                        _completedEvent.Set()
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt22312Len48(), Decompressor.TextAt24262Len26(), soapError.Detail.InnerText, _collectionSource.Url, _collectionSource.RelativeUrl)
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt22312Len48(), Decompressor.TextAt40078Len38(), soapError.StackTrace)
                        Return
                    End If

                    ' Any other exception type ends collection, then the inner exception is
                    ' logged, using the SOAP detail text when it is a SoapException.
                    _isCollecting = False
                    _isFirstRun = False
                    _completedEvent.Set()
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt22312Len48(), Decompressor.TextAt13132Len10(), e.Error.Message, _collectionSource.Url, _collectionSource.RelativeUrl)
                    If e.Error.InnerException IsNot Nothing Then
                        If TypeOf e.Error.InnerException Is SoapException Then
                            Dim innerSoapError As SoapException = CType(e.Error.InnerException, SoapException)
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt22312Len48(), Decompressor.TextAt13668Len30(), innerSoapError.Detail.InnerText)
                        Else
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt22312Len48(), Decompressor.TextAt13132Len22(), e.Error.InnerException.Message)
                        End If
                    Else
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt22312Len48(), Decompressor.TextAt12816Len52())
                    End If
                Catch err As Exception
                    ' Reached if the handling above throws, for example on reading
                    ' Detail.InnerText when Detail is Nothing. By then the event may already be
                    ' set; only logging of the inner exception is repeated here.
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt22312Len48(), err.Message)
                    Try
                        If e.Error.InnerException IsNot Nothing Then
                            If TypeOf e.Error.InnerException Is SoapException Then
                                Dim innerSoapError As SoapException = CType(e.Error.InnerException, SoapException)
                                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt22312Len48(), Decompressor.TextAt11942Len30(), innerSoapError.Detail.InnerText)
                            Else
                                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt22312Len48(), Decompressor.TextAt11370Len22(), e.Error.InnerException.Message)
                            End If
                        Else
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt22312Len48(), Decompressor.TextAt11028Len52())
                        End If
                    Catch innerErr As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt22312Len48(), Decompressor.TextAt10102Len44(), innerErr.Message)
                    End Try
                End Try
            Else
                Try
                    ' Only a non-Nothing result is processed.
                    If e.Result IsNot Nothing Then
                        ' Clearing the flag re-arms the single retry for the next page that fails.
                        _isCollecting = False
                        Try
                            ' The reply node's XML is appended to a fixed prefix and loaded,
                            ' replacing whatever _responseXml held for the previous page.
                            _responseXml.LoadXml(Decompressor.TextAt5266Len78() & e.Result.OuterXml)
                            _pageElement = Nothing
                            ' XmlElement's string indexer returns the first child element with
                            ' that name, or Nothing if there is none.
                            pageElement = _responseXml.DocumentElement(Decompressor.TextAt6956Len14())
                            ' CInt throws if the attribute is absent or not numeric; the catches
                            ' below then turn paging off.
                            _batchIndex = CInt(pageElement.Attributes(Decompressor.TextAt10384Len18()).Value)
                            _itemIndex += _batchIndex
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt22312Len48(), Decompressor.TextAt9258Len34(), _batchIndex)
                            ' The paging attribute's presence means more pages exist. Its value is
                            ' HTML-encoded, formatted, wrapped in query options and written into
                            ' _contentElement together with the list name and view attributes,
                            ' ready for RequestNextBatch.
                            If pageElement.HasAttribute(Decompressor.TextAt7576Len60()) Then
                                Dim pagingValue As String = pageElement.Attributes(Decompressor.TextAt7576Len60()).Value
                                pagingValue = HttpUtility.HtmlEncode(pagingValue)
                                pagingValue = TextEncoder.FormatValue("" & pagingValue & "")
                                pagingValue = Decompressor.TextAt8806Len78() & pagingValue & Decompressor.QueryOptionsClose()
                                _contentElement.InnerXml = pagingValue
                                _contentElement.InnerXml &= Decompressor.TextAt13618Len16() & _listName & Decompressor.TextAt13192Len18() & _viewAttributes
                                _hasNextPage = True
                            Else
                                _hasNextPage = False
                            End If
                        Catch webErr As WebException
                            _hasNextPage = False
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListItemsLogCategory(), Decompressor.TextAt32798Len48(), webErr.Message)
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListItemsLogCategory(), Decompressor.TextAt32798Len48(), webErr.Status.ToString())
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListItemsLogCategory(), Decompressor.TextAt32798Len48(), Decompressor.TextAt23436Len56() & CStr(_itemIndex) & Decompressor.TextAt22504Len14())
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListItemsLogCategory(), Decompressor.TextAt32798Len48(), Decompressor.TextAt23436Len56() & _contentElement.InnerXml & Decompressor.LogValueEnd())
                        Catch err As Exception
                            _hasNextPage = False
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListItemsLogCategory(), Decompressor.TextAt6576Len30(), err.Message)
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListItemsLogCategory(), Decompressor.TextAt6576Len30(), Decompressor.TextAt23436Len56() & CStr(_itemIndex) & Decompressor.TextAt22504Len14())
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListItemsLogCategory(), Decompressor.TextAt6576Len30(), Decompressor.TextAt23436Len56() & _contentElement.InnerXml & Decompressor.LogValueEnd())
                        End Try

                        Dim itemName As String = String.Empty
                        Dim itemTitle As String = String.Empty
                        ' Counts folder rows skipped so far on this page; with a batch of 50 and
                        ' two folders skipped before an item, that item's ItemCount is 48.
                        Dim skippedCount As Integer = 0
                        Dim itemId As String = CStr(0)
                        Try
                            ' Iterating as XmlElement means a non-element child would fail the
                            ' cast and end the loop in the catch below.
                            For Each row As XmlElement In pageElement.ChildNodes
                                Dim isFolder As Boolean
                                Dim itemUrl As String
                                itemTitle = String.Empty
                                itemName = String.Empty
                                itemUrl = String.Empty
                                itemId = CStr(0)
                                ' A row counts as a folder when its type attribute ends with the
                                ' folder marker; rows with neither attribute are treated as items.
                                If row.HasAttribute(Decompressor.FolderTypeAttribute()) Then
                                    Dim folderType As String = row.Attributes(Decompressor.FolderTypeAttribute()).Value
                                    isFolder = folderType.EndsWith(Decompressor.FolderTypeMarker())
                                ElseIf row.HasAttribute(Decompressor.AlternateFolderAttribute()) Then
                                    isFolder = Not row.HasAttribute(Decompressor.AlternateFolderAttribute())
                                Else
                                    isFolder = False
                                End If
                                If row.HasAttribute(Decompressor.ItemIdAttribute()) Then
                                    itemId = row.Attributes(Decompressor.ItemIdAttribute()).Value
                                End If

                                ' Folders reach this block only when _includeFolders is True;
                                ' everything else is skipped and counted.
                                If _includeFolders OrElse Not isFolder Then
                                    ' The URL is the text after the first '#', with a path prefix
                                    ' added; with no '#', IndexOf returns -1 and the whole value
                                    ' is kept. The name is the last '/' segment, so "7#x/y/z"
                                    ' gives the prefix plus "x/y/z" and the name "z".
                                    If row.HasAttribute(Decompressor.FileRefAttribute()) Then
                                        itemUrl = row.Attributes(Decompressor.FileRefAttribute()).Value
                                        itemUrl = Decompressor.UrlPathPrefix() & itemUrl.Substring(itemUrl.IndexOf("#"c) + 1)
                                        itemName = itemUrl.Substring(itemUrl.LastIndexOf("/"c) + 1)
                                    End If
                                    ' The link attribute overrides the name. When that name ends
                                    ' with the given suffix, the title comes from the first of
                                    ' several attributes that is present. The last fallback
                                    ' replaces the name with the text after the first comma.
                                    If row.HasAttribute(Decompressor.LinkNameAttribute()) Then
                                        itemName = row.Attributes(Decompressor.LinkNameAttribute()).Value
                                        itemName = itemName.Substring(itemName.IndexOf("#"c) + 1)
                                        If itemName.EndsWith(Decompressor.TextAt5592Len8(), StringComparison.InvariantCultureIgnoreCase) Then
                                            If row.HasAttribute(Decompressor.TitleAttribute()) Then
                                                itemTitle = row.Attributes(Decompressor.TitleAttribute()).Value
                                            ElseIf row.HasAttribute(Decompressor.DisplayNameAttribute()) Then
                                                itemTitle = row.Attributes(Decompressor.DisplayNameAttribute()).Value
                                            ElseIf row.HasAttribute(Decompressor.TextAt4664Len32()) Then
                                                itemTitle = row.Attributes(Decompressor.TextAt4664Len32()).Value
                                            ElseIf row.HasAttribute(Decompressor.NameAttribute()) Then
                                                itemTitle = row.Attributes(Decompressor.NameAttribute()).Value
                                            ElseIf row.HasAttribute(Decompressor.TextAt15472Len14()) Then
                                                itemName = row.Attributes(Decompressor.TextAt15472Len14()).Value
                                                itemName = itemName.Substring(itemName.IndexOf(","c) + 1)
                                            End If
                                        End If
                                    ElseIf row.HasAttribute(Decompressor.DisplayNameAttribute()) Then
                                        itemTitle = row.Attributes(Decompressor.DisplayNameAttribute()).Value
                                        itemName = itemTitle
                                    ElseIf row.HasAttribute(Decompressor.TextAt4664Len32()) Then
                                        itemName = row.Attributes(Decompressor.TextAt4664Len32()).Value
                                    ElseIf row.HasAttribute(Decompressor.NameAttribute()) Then
                                        itemName = row.Attributes(Decompressor.NameAttribute()).Value
                                        itemTitle = itemName
                                    ElseIf row.HasAttribute(Decompressor.TitleAttribute()) Then
                                        itemName = row.Attributes(Decompressor.TitleAttribute()).Value
                                        itemTitle = itemName
                                    ElseIf row.HasAttribute(Decompressor.TextAt2790Len26()) Then
                                        itemName = row.Attributes(Decompressor.TextAt2790Len26()).Value
                                    ElseIf row.HasAttribute(Decompressor.TextAt2790Len42()) Then
                                        itemName = row.Attributes(Decompressor.TextAt2790Len42()).Value
                                    ElseIf row.HasAttribute(Decompressor.TextAt1694Len20()) Then
                                        itemName = row.Attributes(Decompressor.TextAt1694Len20()).Value
                                        itemName = itemName.Substring(itemName.IndexOf("#"c) + 1)
                                    ElseIf row.HasAttribute(Decompressor.TextAt15472Len24()) Then
                                        itemName = row.Attributes(Decompressor.TextAt15472Len24()).Value
                                        itemName = itemName.Substring(itemName.IndexOf(","c) + 1)
                                    End If
                                    ' A row that yields no title uses its name, which may itself
                                    ' be empty if no attribute matched.
                                    If String.IsNullOrEmpty(itemTitle) Then
                                        itemTitle = itemName
                                    End If

                                    ' Both branches empty the table, so each item is reported with
                                    ' exactly one row of field values.
                                    If _columnTable.Rows.Count = 1 Then
                                        _columnTable.Rows.RemoveAt(0)
                                    Else
                                        _columnTable.Rows.Clear()
                                    End If
                                    _currentRow = _columnTable.NewRow()
                                    Try
                                        ' Each mapped field is filled from the row attribute when
                                        ' present, otherwise with an empty string, so every mapped
                                        ' column is set for each item.
                                        For Each field As XmlElement In _fieldMapElement
                                            Dim attributeName As String = HttpUtility.HtmlDecode(Decompressor.FieldAttributePrefix() & field.Attributes(Decompressor.FieldNameAttribute()).Value.Trim())
                                            Try
                                                If row.HasAttribute(attributeName) Then
                                                    Dim fieldName As String = field.Attributes(Decompressor.FieldNameAttribute()).Value
                                                    Dim fieldType As String = CStr(metadataSchemaHashTable(fieldName))
                                                    ' For the date type and the listed split types, text
                                                    ' from the first separator onward is dropped:
                                                    ' Substring(index + 2) skips two characters starting
                                                    ' at the separator. Values without a separator are
                                                    ' stored whole.
                                                    If fieldType = Decompressor.DateTimeFieldType() OrElse fieldType = Decompressor.SplitFieldTypeA() OrElse fieldType = Decompressor.SplitFieldTypeB() OrElse fieldType = Decompressor.SplitFieldTypeC() OrElse fieldType = Decompressor.SplitFieldTypeD() Then
                                                        Dim fieldValue As String = row.Attributes(attributeName).Value
                                                        If fieldValue.IndexOf(Decompressor.ValueSeparator()) >= 0 Then
                                                            fieldValue = fieldValue.Substring(fieldValue.IndexOf(Decompressor.ValueSeparator()) + 2)
                                                            _currentRow(fieldName) = fieldValue
                                                        Else
                                                            _currentRow(fieldName) = fieldValue
                                                        End If
                                                        ' Date values are parsed from the possibly-split
                                                        ' text and re-rendered through the list locale's
                                                        ' DateTimeFormat; ToString with a format provider
                                                        ' uses that culture's general "G" pattern.
                                                        If fieldType = Decompressor.DateTimeFieldType() Then
                                                            Dim dateValue As DateTime = ServiceClient.ParseDateTime(fieldValue)
                                                            ' Passing False ignores user overrides of the
                                                            ' culture; an unknown locale id throws, and the
                                                            ' catch below leaves the split text in the column.
                                                            Dim culture As New CultureInfo(_localeId, False)
                                                            _currentRow(fieldName) = dateValue.ToString(culture.DateTimeFormat)
                                                        End If
                                                    Else
                                                        _currentRow(fieldName) = row.Attributes(attributeName).Value
                                                    End If
                                                Else
                                                    _currentRow(field.Attributes(Decompressor.FieldNameAttribute()).Value) = ""
                                                End If
                                            Catch err As Exception
                                                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListItemsLogCategory(), Decompressor.TextAt42162Len68(), err.Message)
                                            End Try
                                        Next
                                    Catch err As Exception
                                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListItemsLogCategory(), Decompressor.TextAt40896Len84(), err.Message)
                                    End Try
                                    ' The row is added even if field mapping failed partway, so
                                    ' partially filled values can reach the collection source.
                                    _columnTable.Rows.Add(_currentRow)

                                    ' With no file-ref attribute, a URL is built from the base URL
                                    ' and the item id, which is "0" when the row has no id
                                    ' attribute.
                                    If String.IsNullOrEmpty(itemUrl) Then
                                        itemUrl = _baseUrl & Decompressor.UrlPathPrefix() & itemId & Decompressor.UrlPathSuffix()
                                    End If
                                    Dim collected As New FolderResult(itemName, itemTitle, itemUrl, itemId, isFolder, _resultDataSet)
                                    ' ItemCount is the page's reported count minus folders skipped
                                    ' so far on this page; HasMorePages reflects the paging
                                    ' attribute as read above.
                                    collected.ItemCount = _batchIndex - skippedCount
                                    collected.HasMorePages = _hasNextPage
                                    _collectionSource.OnCollect(collected)
                                Else
                                    skippedCount += 1
                                End If

                                ' In folder-only mode the first non-folder row stops both this
                                ' page and further paging; the non-short-circuit And is harmless
                                ' here since both operands are simple Booleans.
                                If _collectionSource.CollectFolderOnly And Not isFolder Then
                                    _hasNextPage = False
                                    Exit For
                                End If
                                ' Host cancellation is checked once per row, so the current row is
                                ' finished before stopping.
                                If _host.Cancelled Then
                                    _hasNextPage = False
                                    Exit For
                                End If
                            Next
                        Catch err As Exception
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListItemsLogCategory(), Decompressor.TextAt39578Len74(), err.Message)
                        Finally
                            If _hasNextPage Then
                                RequestNextBatch()
                            Else
                                If _listsService IsNot Nothing Then
                                    _listsService.Dispose()
                                    _listsService = Nothing
                                End If
                                _requestDocument = Nothing
                                _responseXml = Nothing
                                _cacheXml = Nothing
                                _contentElement = Nothing
                                _pageElement = Nothing
                                _headerElement = Nothing
                                _isFirstRun = False
                                _completedEvent.Set()
                            End If
                        End Try
                    End If
                Catch err As Exception
                    ' Exceptions that escape the result branch, including any thrown by
                    ' RequestNextBatch or disposal in the Finally block, are only logged here.
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListItemsLogCategory(), Decompressor.TextAt22312Len48(), Decompressor.TextAt38532Len40(), err.Message)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Standard dispose pattern: managed proxies, tables and the DataSet are released only when
        ''' disposing is True. _isDisposed is set in every case, so a second call does nothing. A
        ''' throw during cleanup is logged, and items after the throwing one are left as they are.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not _isDisposed Then
                If disposing Then
                    Try
                        If _listsService IsNot Nothing Then
                            _listsService.Dispose()
                            _listsService = Nothing
                        End If
                        If _viewsService IsNot Nothing Then
                            _viewsService.Dispose()
                            _viewsService = Nothing
                        End If
                        If _siteDataService IsNot Nothing Then
                            _siteDataService.Dispose()
                            _siteDataService = Nothing
                        End If
                        _requestDocument = Nothing
                        _responseXml = Nothing
                        _cacheXml = Nothing
                        _contentElement = Nothing
                        _pageElement = Nothing
                        _headerElement = Nothing
                        _headerElement2 = Nothing
                        _fieldMapElement = Nothing
                        _currentRow = Nothing
                        metadataSchemaRow = Nothing
                        If _columnTable IsNot Nothing Then
                            _columnTable.Dispose()
                            _columnTable = Nothing
                        End If
                        If metadataSchemaTable IsNot Nothing Then
                            metadataSchemaTable.Dispose()
                            metadataSchemaTable = Nothing
                        End If
                        If _resultDataSet IsNot Nothing Then
                            _resultDataSet.Dispose()
                            _resultDataSet = Nothing
                        End If
                    Catch err As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18890Len34(), Decompressor.TextAt38052Len32(), err.Message)
                    End Try
                End If
            End If
            _isDisposed = True
        End Sub

        ''' <summary>
        ''' Suppressing finalization is valid because disposal already ran through Dispose(True).
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

    End Class

#Region "ItemsCollector Class"

    Partial Private Class ResultParser
        ''' <summary>
        ''' Supplies the query, the service URL and the service type that decides which SOAP client
        ''' is created.
        ''' </summary>
        Private _searchEngine As ISearchService
        Private _host As SharePointRequestClient
        Private _verboseLogging As Boolean
        ''' <summary>
        ''' Only one of these two clients is created per StartSearch, chosen by the service type;
        ''' the other stays Nothing.
        ''' </summary>
        Private _enterpriseSearchService As EventHandlers.QueryServiceSoapClient = Nothing
        Private _standardSearchService As App.Resources.QueryServiceSoapClient = Nothing

        Private _resultDataSet As DataSet = Nothing
        Private _resultTable As DataTable = Nothing
        Private _currentQuery As String
        Private _xmlNamespaces As XmlNamespaceManager = Nothing
        Private _resultNodes As XmlNodeList = Nothing
        Private _resultRoot As XmlNode = Nothing
        Private _pageNodes As XmlNodeList = Nothing
        Private _currentNode As XmlNode = Nothing
        Private _resultXml As XmlDocument = Nothing
        Private _pagingToken As String = String.Empty
        Private _resultCrc As Long = 1
        ''' <summary>
        ''' _pageSize receives the query's StartRow and _currentPage its RowLimit in StartSearch;
        ''' RequeryNextPage writes them back with the same pairing, so the query's row values
        ''' survive a rebuild.
        ''' </summary>
        Private _pageSize As Long = 100
        Private _currentPage As Long = 1
        ''' <summary>
        ''' Created unsignaled; ExecuteAndWait blocks on it, and the send methods set it when
        ''' sending throws so the waiter is not left blocked.
        ''' </summary>
        Private _completionEvent As AutoResetEvent
        Private _resultCount As Integer = 0
        Private _responseDocument As XmlDocument
        Private _cachedNodes As XmlNodeList
        Private _fieldValues As Dictionary(Of String, String)
        Private _failureCount As Integer = 0


        ''' <summary>
        ''' The completion event must exist before ExecuteAndWait runs, so it is created here rather
        ''' than in StartSearch.
        ''' </summary>
        Public Sub New(ByVal host As SharePointRequestClient, ByVal searchService As ISearchService, Optional ByVal verboseLogging As Boolean = False)
            _host = host
            _searchEngine = searchService
            _verboseLogging = verboseLogging
            _fieldValues = New Dictionary(Of String, String)
            _completionEvent = New AutoResetEvent(False)
        End Sub


        ''' <summary>
        ''' StartSearch only sends the query asynchronously and returns; the calling thread then
        ''' blocks until something sets the completion event.
        ''' </summary>
        Public Sub ExecuteAndWait()
            StartSearch(_searchEngine)
            _completionEvent.WaitOne()
        End Sub


        ''' <summary>
        ''' Cancels outstanding calls on whichever client matches the service type. Called before
        ''' StartSearch, the client is still Nothing, and the resulting exception is logged.
        ''' </summary>
        Public Sub ExecuteSearch()
            Try
                If _searchEngine.SearchServiceType = SearchServiceType.EnterpriseSearch Then
                    _enterpriseSearchService.CancelPendingCalls(Nothing)
                ElseIf _searchEngine.SearchServiceType = SearchServiceType.StandardSearch Then
                    _standardSearchService.CancelOperation(Nothing)
                End If
            Catch err As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18840Len84(), Decompressor.TextAt41184Len26(), err.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Calling this has no effect.
        ''' </summary>
        Public Sub [Stop]()
        End Sub

#Region "Query Related Methods"


        ''' <summary>
        ''' Saves the query's row values, builds the query text, then creates the client for the
        ''' service type. The client's URL is the service URL plus a fixed path, and its credentials
        ''' and cookie come from the host. Any exception is logged.
        ''' </summary>
        Private Sub StartSearch(ByVal searchService As ISearchService)
            Try
                _pageSize = searchService.SearchQuery.StartRow
                _currentPage = searchService.SearchQuery.RowLimit
                searchService.SearchQuery.BuildSearchQuery()

                If searchService.SearchServiceType = SearchServiceType.EnterpriseSearch Then
                    _enterpriseSearchService = New EventHandlers.QueryServiceSoapClient()
                    _enterpriseSearchService.ServiceUrl = searchService.Url & Decompressor.TextAt8004Len42()
                    _enterpriseSearchService.Credentials = _host.Credentials
                    _host.AttachCookie(_enterpriseSearchService)
                    ' The completion handler is attached before QueryAsync is called so the reply
                    ' cannot arrive without a handler.
                    AddHandler _enterpriseSearchService.QueryCompleted, AddressOf OnSearchCompleted
                    SendEnterpriseQuery(searchService.SearchQuery.QueryBuilder.ToString())

                Else
                    _standardSearchService = New App.Resources.QueryServiceSoapClient()
                    _standardSearchService.ServiceUrl = searchService.Url & Decompressor.TextAt7830Len46()
                    _standardSearchService.Credentials = _host.Credentials
                    _host.AttachCookie(_standardSearchService)
                    AddHandler _standardSearchService.QueryCompleted, AddressOf OnResultsCompleted
                    SendStandardQuery(searchService.SearchQuery.QueryBuilder.ToString())
                End If

            Catch err As Exception

                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18840Len84(), Decompressor.TextAt6742Len38(), err.Message)

            End Try
        End Sub


        ''' <summary>
        ''' A synchronous throw from QueryAsync releases the waiter, since no completion callback
        ''' will follow.
        ''' </summary>
        Private Sub SendEnterpriseQuery(ByVal queryText As String)
            Try
                _enterpriseSearchService.QueryAsync(queryText)
            Catch err As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18840Len84(), Decompressor.TextAt16560Len60(), err.Message)
                _completionEvent.Set()
            End Try
        End Sub

        ''' <summary>
        ''' Same as the enterprise send: a synchronous failure sets the event so ExecuteAndWait
        ''' returns.
        ''' </summary>
        Private Sub SendStandardQuery(ByVal queryText As String)
            Try
                _standardSearchService.QueryAsync(queryText)
            Catch err As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18840Len84(), Decompressor.TextAt15154Len76(), err.Message)
                _completionEvent.Set()
            End Try
        End Sub


        ''' <summary>
        ''' Restores the saved row values and rebuilds the query text. If the host has been
        ''' cancelled, pending calls are cancelled and nothing new is sent; otherwise the query goes
        ''' through the enterprise client whatever the service type.
        ''' </summary>
        Private Sub RequeryNextPage()
            Try
                _searchEngine.SearchQuery.RowLimit = _currentPage
                _searchEngine.SearchQuery.StartRow = _pageSize
                _searchEngine.SearchQuery.BuildSearchQuery()
                If _host.Cancelled Then
                    ExecuteSearch()
                Else

                    SendEnterpriseQuery(_searchEngine.SearchQuery.QueryBuilder.ToString())

                End If

            Catch err As Exception

                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18840Len84(), Decompressor.TextAt16560Len60(), err.Message)


            End Try
        End Sub

#End Region


    End Class

#End Region

End Class
End Namespace
