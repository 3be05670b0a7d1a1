' Wraps SharePoint SOAP service calls (Webs, Views, Lists) for the partial PageSearcher class, and
' holds a nested collector that pages through list items. Each management method follows the same
' steps: build a proxy, point its Url at the endpoint that
' SharePointRequestClient.BuildManagementUrl derives from the caller's URL, apply Credentials and
' the cookie from _clientHelper, make one call, and dispose the proxy in Finally. A SoapException
' is logged with the call's arguments and rethrown as AreaException, whose message is the SOAP
' detail text. ListItemCollector reads a list's schema, builds a GetListItems request from its
' source's view settings, and fetches items asynchronously. Its Start and Resume block on an
' AutoResetEvent until that event is signalled.
Option Strict Off
Option Explicit On

Imports System.Xml
Imports System.Web.Services.Protocols
Imports System.Text
Imports Pelvera.Office.SharePoint.Remoting.ListManagement
Imports Pelvera.Office.SharePoint.Remoting.SiteDataManagement
Imports Pelvera.Office.SharePoint.Remoting.ViewManagement
Imports Pelvera.Office.SharePoint.Remoting.WebManagement
Imports Pelvera.Office.SharePoint.Remoting.Schema
Imports SchemaSerialization
Imports App.Resources
Imports App.VersionHistory

Namespace App.SharePoint.Sync
    Partial Public Class PageSearcher

#Region " Members "

        ''' <summary>
        ''' Every proxy built by the management methods below takes these credentials.
        ''' ListItemCollector instead reads credentials from its own host.
        ''' </summary>
        Public ReadOnly Property Credentials() As System.Net.ICredentials
            Get
                Return _credentials
            End Get
        End Property

#End Region

#Region " Content Type Management "

        ''' <summary>
        ''' Creates a content type on the web at webUrl and returns the id reported by the Webs
        ''' service. A SOAP failure never returns normally: it is rethrown as AreaException, so a
        ''' caller that gets a value back got it from the service.
        ''' </summary>
        Friend Function AddContentType(ByVal webUrl As String, ByVal contentTypeDisplayName As String, ByVal contentTypeDescriptor As ContentTypeMethodDescriptor) As String

            Dim webClient As Webs = Nothing
            Dim siteColumns As XmlElement = Nothing
            Dim contentTypeFields As XmlElement = Nothing
            ' Starts empty so the Return after the Try block always has a defined value.
            Dim contentTypeId As String = String.Empty

            Try
                webClient = New Webs
                webClient.Url = SharePointRequestClient.BuildManagementUrl(webUrl, SharePointRequestClient.ManagementType.Web)
                webClient.Credentials = Me.Credentials
                ' The cookie goes on after the URL and credentials, so the proxy carries all three
                ' before any request is made.
                _clientHelper.AttachCookie(webClient)

                ' The same descriptor is serialized twice, once under each root element name. One
                ' copy is sent as the site-columns argument and the other as the fields argument.
                ' The parent content type id comes from Decompressor.ContentTypeParentId.
                siteColumns = CType(ObjectSerializer(Of ContentTypeMethodDescriptor).ToXmlElement(contentTypeDescriptor, Decompressor.ContentTypeSiteColumnsName()), XmlElement)
                contentTypeFields = CType(ObjectSerializer(Of ContentTypeMethodDescriptor).ToXmlElement(contentTypeDescriptor, Decompressor.ContentTypeFieldsName()), XmlElement)
                contentTypeId = webClient.CreateContentType(contentTypeDisplayName, Decompressor.ContentTypeParentId(), siteColumns, contentTypeFields)

                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ContentTypeCreatedFormat(), contentTypeId)

            Catch ex As SoapException
                ' Logs the fault message, its detail text, and the arguments that identify the
                ' failed request, before the exception is wrapped.
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ContentTypeCreatedFormat(), New Object() {ex.Message, ex.Detail.InnerText, webUrl, contentTypeDisplayName})
                ' The original SoapException is kept as the inner exception, so callers can still
                ' reach the fault details.
                Throw New AreaException(ex.Detail.InnerText, ex)
            Finally
                ' Runs on success and on the rethrow path alike, so the proxy is disposed
                ' whichever way the method leaves.
                If Not webClient Is Nothing Then
                    webClient.Dispose()
                    webClient = Nothing
                End If
            End Try
            Return contentTypeId

        End Function

#End Region

#Region " View Management "

        ''' <summary>
        ''' Implements the function to create the view in the specific location.
        ''' </summary>
        ''' <param name="locationUrl">The location url in which the view should be created.</param>
        ''' <param name="listName">The name of the list in which the view should be created.</param>
        ''' <param name="viewName">The name of the view which should be created in the specified location.</param>
        ''' <returns>The xml node returned by the service for the created view.</returns>
        Friend Function AddView(ByVal locationUrl As String, ByVal listName As String, ByVal viewName As String, ByVal viewDescriptor As ViewDescriptor) As System.Xml.XmlElement
            Dim viewsWS As Views
            Dim viewFields As XmlElement
            Dim aggregations As XmlElement
            Dim query As XmlElement
            Dim ret As XmlElement
            viewFields = Nothing
            aggregations = Nothing
            query = Nothing
            ret = Nothing

            viewsWS = Nothing
            Try
                viewsWS = New Views
                viewsWS.Url = SharePointRequestClient.BuildManagementUrl(locationUrl, SharePointRequestClient.ManagementType.View)
                viewsWS.Credentials = Me.Credentials
                _clientHelper.AttachCookie(viewsWS)

                Dim xml As XmlElement = CType(ObjectSerializer(Of ViewDescriptor).ToXmlElement(viewDescriptor, ""), XmlElement)
                ' The descriptor is serialized once per named root element. Only the view fields
                ' and the query are passed to the service.
                viewFields = CType(ObjectSerializer(Of ViewDescriptor).ToXmlElement(viewDescriptor, Decompressor.ViewFieldsName()), XmlElement)
                aggregations = CType(ObjectSerializer(Of ViewDescriptor).ToXmlElement(viewDescriptor, Decompressor.ViewAggregationsName()), XmlElement)
                query = CType(ObjectSerializer(Of ViewDescriptor).ToXmlElement(viewDescriptor, Decompressor.ViewQueryName()), XmlElement)

                ' The row-limit argument is Nothing. The view type and the default-view flag come
                ' straight from the descriptor.
                ret = CType(viewsWS.AddView(listName, viewName, viewFields, query, Nothing, viewDescriptor.Type, viewDescriptor.MakeViewDefault), XmlElement)

                ' Logs the full XML that the service returned for the new view before handing it
                ' to the caller.
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ViewAddedFormat(), ret.OuterXml)
                Return ret
            Catch ex As SoapException
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ViewAddFailedFormat(), New Object() {ex.Message, ex.Detail.InnerText, locationUrl, listName, viewName})
                Throw New AreaException(ex.Detail.InnerText, ex)
            Finally
                If Not viewsWS Is Nothing Then
                    viewsWS.Dispose()
                    viewsWS = Nothing
                End If
            End Try

        End Function

#End Region

#Region " List Management "

        ''' <summary>
        ''' Implements the function to create new list programmatically.
        ''' </summary>
        ''' <param name="listUrl">The location url in which the list should be created.</param>
        ''' <param name="listName">Name of the list.</param>
        ''' <param name="listDescription">Description of the list</param>
        Friend Function AddList(ByVal listUrl As String, ByVal listName As String, ByVal listDescription As String, ByVal templateID As Integer) As XmlElement
            Dim listsWS As Lists = Nothing
            Dim ret As XmlElement = Nothing
            Try
                listsWS = New Lists
                listsWS.Url = SharePointRequestClient.BuildManagementUrl(listUrl, SharePointRequestClient.ManagementType.List)
                listsWS.Credentials = Me.Credentials
                _clientHelper.AttachCookie(listsWS)

                ' The template id is passed through unchanged. The returned element is the
                ' service's description of the new list.
                ret = CType(listsWS.AddList(listName, listDescription, templateID), XmlElement)

            Catch ex As SoapException
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ListAddFailedFormat(), New Object() {ex.Message, ex.Detail.InnerText, listUrl, listName, listDescription})
                Throw New AreaException(ex.Detail.InnerText, ex)
            Finally
                If Not listsWS Is Nothing Then
                    listsWS.Dispose()
                    listsWS = Nothing
                End If
            End Try
            Return ret
        End Function

        ''' <summary>
        ''' Implements the function to update the list in specified location.
        ''' </summary>
        ''' <param name="locationUrl">The location url in which the update operation should be performed.</param>
        ''' <param name="listName">The name of the list which should be updated.</param>
        ''' <param name="listVersion">The version of the list which should be updated.</param>
        ''' <param name="listUpdateDescriptor">The descriptor that specifies the detail which have to be updated.</param>
        Friend Function UpdateList(ByVal locationUrl As String, ByVal listName As String, ByVal listVersion As String, ByVal listUpdateDescriptor As ListUpdateDescriptor) As ListResultSchema
            Dim listsWS As Lists = Nothing
            Dim listProperties As XmlElement = Nothing
            Dim objResult As ListResultSchema = Nothing
            Dim ret As XmlElement = Nothing
            Try

                listsWS = New Lists
                listsWS.Url = SharePointRequestClient.BuildManagementUrl(locationUrl, SharePointRequestClient.ManagementType.List)
                listsWS.Credentials = Me.Credentials
                _clientHelper.AttachCookie(listsWS)
                ' The descriptor is serialized under one named root element, and that element is
                ' sent as the list-properties argument.
                listProperties = CType(ObjectSerializer(Of ListUpdateDescriptor).ToXmlElement(listUpdateDescriptor, Decompressor.TextAt3124Len50()), XmlElement)
                ' The new-, update- and delete-field arguments are Nothing, so only list
                ' properties change. listVersion is passed as the version argument.
                ret = CType(listsWS.UpdateList(listName, listProperties, Nothing, Nothing, Nothing, listVersion), XmlElement)
                ' The service's reply is deserialized into ListResultSchema, which is what the
                ' caller gets back.
                objResult = ObjectSerializer(Of ListResultSchema).FromXml(ret)
            Catch ex As SoapException
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ListUpdateFailedFormat(), New Object() {ex.Message, ex.Detail.InnerText, locationUrl, listName, listVersion})
                Throw New AreaException(ex.Detail.InnerText, ex)
            Finally
                If Not listsWS Is Nothing Then
                    listsWS.Dispose()
                    listsWS = Nothing
                End If
            End Try
            Return objResult
        End Function

        ''' <summary>
        ''' Removes one attachment, identified by its URL, from the given list item. On success it
        ''' returns String.Empty, because nothing assigns deleteFileResult after it is initialised.
        ''' Failures arrive as AreaException instead.
        ''' </summary>
        Friend Function DeleteAttachment(ByVal oWebUrl As String, ByVal sListName As String, ByVal sItemId As String, ByVal Url As String) As String
            Dim deleteFileResult As String
            Dim listsWS As Lists = Nothing
            deleteFileResult = String.Empty
            Try
                listsWS = New Lists
                listsWS.Url = SharePointRequestClient.BuildManagementUrl(oWebUrl, SharePointRequestClient.ManagementType.List)
                listsWS.Credentials = Me.Credentials
                _clientHelper.AttachCookie(listsWS)
                listsWS.DeleteAttachment(sListName, sItemId, Url)
            Catch ex As SoapException
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt32046Len32(), New Object() {ex.Message, ex.Detail.InnerText, oWebUrl, sListName, sItemId, Url})
                Throw New AreaException(ex.Detail.InnerText, ex)
            Finally
                If Not listsWS Is Nothing Then
                    listsWS.Dispose()
                    listsWS = Nothing
                End If
            End Try
            Return deleteFileResult
        End Function

        Partial Private Class ListItemCollector
            Implements IDisposable

            ''' <summary>
            ''' Holds the list-information child of the list element. The locale id and page size
            ''' are read from it.
            ''' </summary>
            Private _listInfoElement As XmlElement = Nothing
            Private _rootFolderElement As XmlElement = Nothing
            ''' <summary>
            ''' Read from the list information in PrepareCollect. RequestNextBatch asks for a fixed
            ''' row limit rather than this value.
            ''' </summary>
            Private _pageSize As Integer
            ''' <summary>
            ''' Used to strip the web prefix from _listName, so the list is addressed relative to
            ''' its web.
            ''' </summary>
            Private _webUrl As String
            Private _pendingText As String
            Private _isCollecting As Boolean = False
            ''' <summary>
            ''' Built up in PrepareCollect from the source's view-query flags, then appended to the
            ''' query options.
            ''' </summary>
            Private _viewAttributes As String = String.Empty
            ''' <summary>
            ''' Resume sets this back to True before requesting the next batch.
            ''' </summary>
            Private _isFirstRun As Boolean = True
            Private _isDisposed As Boolean = False

            ''' <summary>
            ''' The completion event starts unsignalled, so Start and Resume block until something
            ''' sets it.
            ''' </summary>
            Public Sub New(ByVal host As SharePointRequestClient, ByVal collectionSource As IPrepareCollectable, Optional ByVal includeFolders As Boolean = True)
                Me._host = host
                Me._collectionSource = collectionSource
                Me._includeFolders = includeFolders
                Me._completedEvent = New Threading.AutoResetEvent(False)
            End Sub

            ''' <summary>
            ''' PrepareCollect builds the request and sends the first asynchronous batch. Only then
            ''' does the caller block. If PrepareCollect throws, the wait is never reached.
            ''' </summary>
            Public Sub Start()
                PrepareCollect(_collectionSource, _includeFolders)
                Me._completedEvent.WaitOne()
            End Sub

            Public Sub Cancel()
                ' GetListItemsAsync is started with a Nothing user state, so cancelling with
                ' Nothing targets that same pending call.
                _listsService.CancelAsync(Nothing)
            End Sub

            ''' <summary>
            ''' Reuses the proxy, query, view fields and query options left by PrepareCollect, so
            ''' Start must have run first on this instance.
            ''' </summary>
            Public Sub [Resume]()
                Me._isFirstRun = True
                RequestNextBatch()
                Me._completedEvent.WaitOne()
            End Sub

            ''' <summary>
            ''' Builds every element of the GetListItems request and the result tables, then sends
            ''' the first batch. Any failure is wrapped in an AreaException that names the URLs, the
            ''' list and the query.
            ''' </summary>
            Private Sub PrepareCollect(ByVal coReq As IPrepareCollectable, Optional ByVal useASync As Boolean = True)
                _requestDocument = New XmlDocument
                ' Every request element is created from _requestDocument, so all of them can be
                ' passed together in one request.
                _contentElement = _requestDocument.CreateElement(Decompressor.TextAt21824Len24())

                _responseXml = New XmlDocument

                _cacheXml = New XmlDocument
                ' The cache document is loaded from a fixed string, and its header element belongs
                ' to that document rather than the request document.
                _cacheXml.LoadXml(Decompressor.TextAt5266Len106())
                _headerElement = _cacheXml.CreateElement(Decompressor.TextAt5346Len22())

                _startTime = DateTime.Now
                ' The list name starts as the source's relative URL. It is replaced by the base
                ' URL when that is empty, then trimmed relative to the web URL.
                _listName = coReq.RelativeUrl

                ' The source is notified here and again at the top of RequestNextBatch, so it sees
                ' OnPrepareCollect twice before the first batch.
                coReq.OnPrepareCollect()

                Try
                    _headerElement2 = _requestDocument.CreateElement(Decompressor.QueryElementName())
                    ' The default query applies unless a non-blank view-query label replaces it
                    ' below.
                    _headerElement2.InnerXml = Decompressor.DefaultQueryXml()

                    Me._viewAttributes = ""

                    Me._fieldMapElement = Nothing
                    ' With a view query, a blank label keeps the default query, and a non-blank
                    ' SortField supplies the view fields. Each Include flag appends its own
                    ' fragment. IncludeHidden picks one of two fragments, so exactly one of them
                    ' is always added.
                    If Not coReq.ViewQuery Is Nothing Then
                        Try
                            If coReq.ViewQuery.Label Is Nothing OrElse coReq.ViewQuery.Label.Trim = String.Empty Then
                                _headerElement2.InnerXml = Decompressor.DefaultQueryXml()
                            Else
                                _headerElement2.InnerXml = coReq.ViewQuery.Label
                            End If

                            If Not coReq.ViewQuery.SortField Is Nothing AndAlso coReq.ViewQuery.SortField.Trim <> String.Empty Then
                                Me._fieldMapElement = _requestDocument.CreateElement(Decompressor.ViewFieldsElementName())
                                Me._fieldMapElement.InnerXml = coReq.ViewQuery.SortField
                            End If

                            If coReq.ViewQuery.IncludeCurrent Then
                                _viewAttributes &= Decompressor.TextAt1856Len54()
                            End If

                            If coReq.ViewQuery.IncludeDeleted Then
                                _viewAttributes &= Decompressor.TextAt762Len72()
                            End If

                            If coReq.ViewQuery.IncludeHidden Then
                                _viewAttributes &= Decompressor.TextAt9690Len110()
                            Else
                                _viewAttributes &= Decompressor.TextAt21886Len112()
                            End If

                        Catch viewQueryEx As Exception
                            ' A failure while reading the view query is logged and swallowed.
                            ' Collection goes on with whatever had been set before the failure.
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18890Len34(), Decompressor.TextAt6576Len30(), New Object() {Decompressor.TextAt12514Len94(), viewQueryEx.Message})
                        End Try
                    End If

                    Dim viewCTypeGuid As Guid = coReq.ViewGuid
                    ' A non-empty view GUID makes the stored view's fields replace any taken from
                    ' SortField. A SOAP fault clears them, so the fallback below applies.
                    If Not viewCTypeGuid.Equals(System.Guid.Empty) Then
                        Try
                            _viewsService = New Views
                            _viewsService.Url = SharePointRequestClient.BuildManagementUrl(coReq.Url, SharePointRequestClient.ManagementType.View)
                            _viewsService.Credentials = _host.Credentials
                            _host.AttachCookie(_viewsService)
                            ' Takes the view-fields child of the returned view. If that child is
                            ' absent the result is Nothing, and the default fields are used.
                            Me._fieldMapElement = _viewsService.GetView(coReq.ListGuid.ToString, coReq.ViewGuid.ToString).Item(Decompressor.ViewFieldsElementName())
                        Catch fx As SoapException
                            Me._fieldMapElement = Nothing
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18890Len34(), Decompressor.TextAt6576Len30(), fx.Detail.InnerText)
                        Finally
                            If Not _viewsService Is Nothing Then
                                _viewsService.Dispose()
                                _viewsService = Nothing
                            End If
                        End Try
                    End If

                    ' Falls back to a fixed set of view fields when neither the view query nor a
                    ' stored view supplied any.
                    If _fieldMapElement Is Nothing Then
                        Me._fieldMapElement = _requestDocument.CreateElement(Decompressor.ViewFieldsElementName())
                        Me._fieldMapElement.InnerXml = Decompressor.TextAt31196Len356()
                    End If

                    Try
                        ' Call the Sharepoint service to get the fields for the particular list
                        _listsService = New Lists
                        _listsService.Url = SharePointRequestClient.BuildManagementUrl(coReq.Url, SharePointRequestClient.ManagementType.List)
                        _listsService.Credentials = _host.Credentials
                        _host.AttachCookie(_listsService)

                        ' The list description comes from the host's collector. Its base-URL
                        ' attribute, schema, list information and root folder drive the rest of
                        ' this method.
                        Dim listResult As XmlElement = _host.Collector.GetListElement(coReq.Url, coReq.ListGuid)

                        _baseUrl = listResult.Attributes(Decompressor.TextAt14426Len20()).Value

                        ' An empty relative URL means the list is addressed by its base URL.
                        If coReq.RelativeUrl = String.Empty Then
                            _listName = _baseUrl
                        End If

                        ' The hashtable maps each matched field name to its type. The table keeps
                        ' the name, display name and type of each field.
                        metadataSchemaHashTable = New Hashtable

                        'Creating a datatable with fieldname, displayname and type of the field
                        metadataSchemaTable = New DataTable(Decompressor.TextAt22284Len28())
                        metadataSchemaTable.Columns.Add(Decompressor.TextAt32598Len24())
                        metadataSchemaTable.Columns.Add(Decompressor.DisplayNameAttributeName())
                        metadataSchemaTable.Columns.Add(Decompressor.TypeAttributeName())

                        _columnTable = New DataTable(Decompressor.TextAt39462Len36())

                        Dim metadataDescriptorSchema As XmlElement = listResult(Decompressor.TextAt2704Len12())

                        ' Each list field is compared with each requested view field by trimmed,
                        ' case-insensitive name. Rows therefore follow the list's field order. For
                        ' example, if the view asks for two names that the list defines among
                        ' twenty fields, the result is two rows and two columns. A name requested
                        ' twice makes Hashtable.Add throw, and the outer Catch turns that into
                        ' AreaException.
                        For Each FieldDefinitionNodeDescriptor As XmlElement In metadataDescriptorSchema.ChildNodes
                            For Each selectedNode As XmlElement In _fieldMapElement
                                If String.Equals(selectedNode.Attributes(Decompressor.NameAttributeName()).Value.Trim, FieldDefinitionNodeDescriptor.Attributes(Decompressor.NameAttributeName()).Value.Trim, StringComparison.InvariantCultureIgnoreCase) Then

                                    metadataSchemaRow = metadataSchemaTable.NewRow()
                                    metadataSchemaRow(Decompressor.TextAt32598Len24()) = FieldDefinitionNodeDescriptor.Attributes(Decompressor.NameAttributeName()).Value
                                    metadataSchemaRow(Decompressor.DisplayNameAttributeName()) = FieldDefinitionNodeDescriptor.Attributes(Decompressor.DisplayNameAttributeName()).Value
                                    metadataSchemaRow(Decompressor.TypeAttributeName()) = FieldDefinitionNodeDescriptor.Attributes(Decompressor.TypeAttributeName()).Value
                                    metadataSchemaTable.Rows.Add(metadataSchemaRow)
                                    metadataSchemaHashTable.Add(metadataSchemaRow(Decompressor.TextAt32598Len24()), metadataSchemaRow(Decompressor.TypeAttributeName()))

                                    _columnTable.Columns.Add(FieldDefinitionNodeDescriptor.Attributes(Decompressor.NameAttributeName()).Value)
                                End If

                            Next
                        Next

                        ' Each match adds one row and one column. On a mismatch the view fields
                        ' are left unchanged and a message is logged. Otherwise they are rebuilt
                        ' from matched names only, so requested names the list does not define are
                        ' dropped.
                        If _columnTable.Columns.Count <> metadataSchemaTable.Rows.Count Then
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18890Len34(), Decompressor.TextAt6576Len30(), Decompressor.TextAt31840Len206())
                        Else

                            Dim sbQuery As StringBuilder = New StringBuilder
                            Dim rwRow As DataRow
                            For Each rwRow In metadataSchemaTable.Rows
                                ' Each matched internal name is wrapped between the same two fixed
                                ' fragments to form one view-field entry.
                                sbQuery.Append(Decompressor.TextAt17880Len32() & rwRow(Decompressor.TextAt32598Len24()).ToString & Decompressor.TextAt27464Len8())
                            Next
                            Me._fieldMapElement.InnerXml = sbQuery.ToString
                        End If

                        _listInfoElement = listResult(Decompressor.TextAt27342Len32())
                        ' Both numbers come from the inner XML of the first matching element. A
                        ' non-numeric value makes Convert.ToInt32 throw, and the outer Catch
                        ' reports it.
                        Me._localeId = Convert.ToInt32(_listInfoElement.GetElementsByTagName(Decompressor.TextAt26762Len12())(0).InnerXml)
                        Me._pageSize = Convert.ToInt32(_listInfoElement.GetElementsByTagName(Decompressor.TextAt26598Len16())(0).InnerXml)

                        _rootFolderElement = listResult(Decompressor.TextAt25804Len28())
                        ' The web URL comes from the root folder's child text when the root folder
                        ' exists. Otherwise it is derived by trimming the trailing path from the
                        ' base URL.
                        If Not _rootFolderElement Is Nothing Then
                            Dim titleElement As XmlElement = _rootFolderElement(Decompressor.TextAt25320Len34())
                            If Not titleElement Is Nothing Then
                                Me._webUrl = titleElement.InnerText
                            End If
                        Else
                            Me._webUrl = SharePointRequestClient.TrimTrailingPath(listResult.Attributes(Decompressor.TextAt14426Len20()).Value)
                        End If

                        ' Strips the web URL prefix, ignoring case, then removes one more
                        ' character if the rest begins with Decompressor.ForwardSlash. For
                        ' example, an 8-character web URL that prefixes a 14-character list name
                        ' leaves 6 characters, then 5 if the separator leads.
                        If _listName.StartsWith(_webUrl, StringComparison.InvariantCultureIgnoreCase) Then
                            _listName = _listName.Substring(_webUrl.Length)
                            If _listName.StartsWith(Decompressor.ForwardSlash()) Then
                                _listName = _listName.Substring(1)
                            End If
                        End If

                        ' The list name and the view attributes go into the query options element.
                        ' That element is created fresh at the start of this method, so it holds
                        ' only this call's content.
                        _contentElement.InnerXml &= Decompressor.TextAt13618Len16() & _listName & Decompressor.TextAt13192Len18() & _viewAttributes

                    Catch soapEx As SoapException
                        ' The SOAP detail text becomes the message. The outer Catch then wraps
                        ' this again with the request details.
                        Throw New AreaException(soapEx.Detail.InnerText, soapEx)
                    End Try

                    ' The schema table and the column table are handed to the result set, which
                    ' the batches build on.
                    _resultDataSet = New DataSet(Decompressor.TextAt494Len16())
                    _resultDataSet.Tables.Add(metadataSchemaTable)
                    _resultDataSet.Tables.Add(_columnTable)

                    ' Batch and item counters restart for every PrepareCollect, but Resume leaves
                    ' them as they are.
                    _batchIndex = 0
                    _itemIndex = 0

                    'Specifies the event handler for the asynchronous execution
                    AddHandler _listsService.GetListItemsCompleted, AddressOf OnGetListItemsCompleted

                    'Preparing the request for the asynchronous execution
                    RequestNextBatch()
                Catch ex As Exception
                    ' Joins the source URL, relative URL, resolved list name and query XML with a
                    ' fixed separator, so a failure can be traced to its request.
                    Dim details As String = coReq.Url & Decompressor.TextAt12544Len4() & coReq.RelativeUrl & Decompressor.TextAt12544Len4() & _listName & Decompressor.TextAt12544Len4() & _headerElement2.OuterXml
                    Throw New AreaException(Decompressor.TextAt6882Len48() & details, ex)
                End Try
            End Sub

            ''' <summary>
            ''' Sends one asynchronous GetListItems request using the state built by PrepareCollect,
            ''' or ends the wait if the host has been cancelled.
            ''' </summary>
            Private Sub RequestNextBatch()
                ' The source is notified before every batch, even when the host has been
                ' cancelled. A cancelled host sends no request, so the waiter is released here.
                _collectionSource.OnPrepareCollect()
                Try
                    If _host.Cancelled Then
                        Me.Cancel()
                        Me._completedEvent.Set()
                        Return
                    End If
                    ' The row limit is fixed at 50 per request. The null user state is what lets
                    ' Cancel target this call.
                    _listsService.GetListItemsAsync(_collectionSource.ListGuid.ToString, Nothing, Me._headerElement2, Me._fieldMapElement, 50, Me._contentElement, Nothing)
                Catch wex As System.Net.WebException
                    ' A transport failure marks that no further page is to be requested. The log
                    ' records the message, the status, the current item index and the query
                    ' options sent.
                    Me._hasNextPage = False
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.CollectorLogSource(), Decompressor.TextAt32798Len48(), wex.Message)
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.CollectorLogSource(), Decompressor.TextAt32798Len48(), wex.Status.ToString)
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.CollectorLogSource(), Decompressor.TextAt32798Len48(), Decompressor.TextAt23436Len56() & Me._itemIndex & Decompressor.TextAt22504Len14())
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.CollectorLogSource(), Decompressor.TextAt32798Len48(), Decompressor.TextAt23436Len56() & Me._contentElement.InnerXml & Decompressor.LogTextSuffix())
                Catch ex As Exception
                    ' Any other failure is handled the same way: it stops paging and logs the item
                    ' index and the query options, so the failing request can be reproduced.
                    Me._hasNextPage = False
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.CollectorLogSource(), Decompressor.TextAt6576Len30(), ex.Message)
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.CollectorLogSource(), Decompressor.TextAt6576Len30(), Decompressor.TextAt23436Len56() & Me._itemIndex & Decompressor.TextAt22504Len14())
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.CollectorLogSource(), Decompressor.TextAt6576Len30(), Decompressor.TextAt23436Len56() & Me._contentElement.InnerXml & Decompressor.LogTextSuffix())
                End Try
            End Sub

        End Class

#End Region

    End Class

End Namespace
