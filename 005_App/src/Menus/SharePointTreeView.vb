' Shows a Windows Forms tree of SharePoint webs, lists and folders that loads its children on
' demand and mirrors the selected node's contents into an attached SiteListView. Selecting a node,
' expanding it or pressing F5 goes through LoadNode, which starts a Wizard.BusyIndicator via
' RunWithStatus. Its DoWork handler fetches children by node flag (DispatchNodeLoad) or replays
' the existing children into the results view (ExpandNodeContent). With no node, it loads the root
' object or runs a search instead. Fetches are queued on the Remote client with collector objects
' built around the tree. Shared fields track progress, cancellation, the last loaded list and
' whether the results view is active.
Namespace Menus
    Partial Public Class SharePointTreeView
        ''' <summary>
        ''' Results view that mirrors the selected node; set through ResultsView or SetResultsView
        ''' so that _resultsAttached stays in step with it.
        ''' </summary>
        Private _resultsView As SiteListView
        ''' <summary>
        ''' Deepest node flag the tree will load or show: DispatchNodeLoad and ExpandNodeContent
        ''' ignore nodes whose Flags compare above this value.
        ''' </summary>
        Private _displayLevel As AccessFlags = AccessFlags.Option512
        ''' <summary>
        ''' Lower bound for DisplayLevel, which must stay strictly above it; SetRootNode raises it
        ''' to Option128.
        ''' </summary>
        Private _expandLevel As AccessFlags = AccessFlags.Option2
        Private _showDisplayName As Boolean = True
        ''' <summary>
        ''' When True, ExpandNodeContent shows a list or folder node's current children first and
        ''' then reloads its items, instead of clearing them and reloading.
        ''' </summary>
        Private _batchLoad As Boolean = False
        ''' <summary>
        ''' When True, LoadRemoteItems builds a web's root node with its area id, provided the
        ''' lookup found one; otherwise it builds a plain Option32 node.
        ''' </summary>
        Private _trackItemIds As Boolean = True
        Private _isRefreshEnabled As Boolean = False
        Private _queryFilter As Global.SharePoint.Search.SearchQueryBase
        Private _serviceType As Pelvera.Office.SharePoint.Remoting.Search.SearchServiceType
        Private _siteUrl As String
        ''' <summary>
        ''' True while a results view object is assigned; one half of IsResultsActive.
        ''' </summary>
        Private _resultsAttached As Boolean = False
        Friend _isBusy As Boolean = False
        ''' <summary>
        ''' Running position and total used to turn loop counters into percentages for the busy
        ''' indicator; each loader resets them before its loop.
        ''' </summary>
        Friend _progressCount As Integer
        Friend _progressTotal As Integer
        ''' <summary>
        ''' Object id of the list whose fields and selection were last fetched by LoadItemNodes;
        ''' selecting the same list again skips that fetch.
        ''' </summary>
        Friend _currentItemId As System.Guid
        ''' <summary>
        ''' Filled from the ItemSelecting handler's listGuid after each new list load, and reset to
        ''' Guid.Empty just before the event is raised.
        ''' </summary>
        Public LastResultId As System.Guid
        ''' <summary>
        ''' Filled from the ItemSelecting handler's userView; once True, Option256 nodes are no
        ''' longer loaded by LoadItemNodes.
        ''' </summary>
        Public ResultHandled As Boolean = False
        Public CurrentUrl As String = App.Login.Strings.tw()
        ''' <summary>
        ''' Template of the last list loaded by LoadItemNodes.
        ''' </summary>
        Friend _currentItemKind As Integer
        ''' <summary>
        ''' Second half of IsResultsActive; OnAfterExpand clears it when the expanded node is not
        ''' the selected one, so the results view is left alone.
        ''' </summary>
        Private _expandState As Boolean = False
        ''' <summary>
        ''' Tells HandleProcessRequest that the node still had its placeholder child and must be
        ''' fetched rather than replayed from its existing children.
        ''' </summary>
        Private _loadPending As Boolean = False
        ''' <summary>
        ''' Set by HandleProcessCancel and cleared on each selection or F5 reload; while set, the
        ''' results view is not reloaded and node loads go through DispatchNodeLoad.
        ''' </summary>
        Private _isCancelled As Boolean = False

        Public Sub New()
            MyBase.New()
            Me.InitializeComponent()
        End Sub

        Public Property ResultsView() As SiteListView
            Get
                Return _resultsView
            End Get
            Set(ByVal value As SiteListView)
                ' Assigning the view already held does nothing. A non-null view sets both
                ' IsResultsActive flags, so it is wired up and reloaded at once; Nothing turns
                ' results mirroring off.
                If _resultsView IsNot value Then
                    Me._resultsAttached = (value IsNot Nothing)
                    Me._expandState = Me._resultsAttached

                    _resultsView = value
                    If Me.IsResultsActive Then
                        _resultsView.SmallImageList = SmallImageList
                        _resultsView.SourceTree = Me
                        _resultsView.ReloadView()
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Wires a view the same way as the ResultsView setter but without calling ReloadView, so
        ''' the view keeps whatever it already shows.
        ''' </summary>
        Public Sub SetResultsView(ByVal value As SiteListView)
            If _resultsView IsNot value Then
                Me._resultsAttached = (value IsNot Nothing)
                Me._expandState = Me._resultsAttached

                _resultsView = value
                If Me.IsResultsActive Then
                    _resultsView.SmallImageList = SmallImageList
                    _resultsView.SourceTree = Me
                End If
            End If
        End Sub
        Public ReadOnly Property ExpandLevel() As AccessFlags
            Get
                Return _expandLevel
            End Get
        End Property
        Public Property DisplayLevel() As AccessFlags
            Get
                Return _displayLevel
            End Get
            Set(ByVal value As AccessFlags)
                ' The value must lie between Option64 and Option512 inclusive and be strictly
                ' above ExpandLevel. For example, after SetRootNode has set ExpandLevel to
                ' Option128, assigning Option128 throws, while Option256 is accepted.
                If value >= AccessFlags.Option64 And value <= AccessFlags.Option512 Then
                    If value > Me.ExpandLevel Then
                        _displayLevel = value
                    Else
                        Throw New ApplicationException(App.Login.Strings.yu())
                    End If
                Else
                    Throw New ApplicationException(App.Login.Strings.yv())
                End If
            End Set
        End Property
        Public Property UseDisplayName() As Boolean
            Get
                Return _showDisplayName
            End Get
            Set(ByVal value As Boolean)
                _showDisplayName = value
            End Set
        End Property
        Public Property Remote() As SharePointRequestClient
            Get
                Return ic
            End Get
            Set(ByVal value As SharePointRequestClient)
                ic = value
            End Set
        End Property
        Public Property SiteUrl() As String
            Get
                Return _siteUrl
            End Get
            Set(ByVal value As String)
                _siteUrl = value
            End Set
        End Property
        Public Property ResultId() As System.Guid
            Get
                Return LastResultId
            End Get
            Set(ByVal value As System.Guid)
                LastResultId = value
            End Set
        End Property
        Public Property Context() As App.VersionHistory.HistoryOptions
            Get
                Return hy
            End Get
            Set(ByVal value As App.VersionHistory.HistoryOptions)
                hy = value
            End Set
        End Property
        ''' <summary>
        ''' Lets callers and collectors see whether the user pressed cancel during the current load.
        ''' </summary>
        Public ReadOnly Property IsCancelled() As Boolean
            Get
                Return Me._isCancelled
            End Get
        End Property
        Public Property BatchLoad() As Boolean
            Get
                Return _batchLoad
            End Get
            Set(ByVal value As Boolean)
                _batchLoad = value
            End Set
        End Property
        Public Property TrackItemIds() As Boolean
            Get
                Return _trackItemIds
            End Get
            Set(ByVal value As Boolean)
                _trackItemIds = value
            End Set
        End Property
        Public Property IsRefreshEnabled() As Boolean
            Get
                Return _isRefreshEnabled
            End Get
            Set(ByVal value As Boolean)
                _isRefreshEnabled = value
            End Set
        End Property
        Public Property QueryFilter() As Global.SharePoint.Search.SearchQueryBase
            Get
                Return _queryFilter
            End Get
            Set(ByVal value As Global.SharePoint.Search.SearchQueryBase)
                _queryFilter = value
            End Set
        End Property
        Public Property ServiceType() As Pelvera.Office.SharePoint.Remoting.Search.SearchServiceType
            Get
                Return _serviceType
            End Get
            Set(ByVal value As Pelvera.Office.SharePoint.Remoting.Search.SearchServiceType)
                _serviceType = value
            End Set
        End Property

        ''' <summary>
        ''' Starts the busy indicator with no node and an empty keyword, so HandleProcessRequest
        ''' takes its no-node branch and, since the action name differs from the search keyword,
        ''' calls LoadRemoteItems.
        ''' </summary>
        Public Sub ReloadTree()
            RunWithStatus(Nothing, "")
        End Sub

        ''' <summary>
        ''' Passes the same keyword that HandleProcessRequest compares with e.ActionName, which
        ''' routes the no-node branch to RunSearch.
        ''' </summary>
        Public Sub ReloadTreeStatus()
            RunWithStatus(Nothing, App.Login.Strings.yn())
        End Sub
        ''' <summary>
        ''' Replaces the node's children with a single Option1 placeholder and clears the cancel
        ''' flag. LoadNode then sees the placeholder and fetches fresh children. A null node is
        ''' ignored.
        ''' </summary>
        Public Sub ReloadNode(ByVal rootNode As SiteNode)
            If rootNode IsNot Nothing Then
                rootNode.Nodes.Clear()
                rootNode.Nodes.Add(New SiteNode(AccessFlags.Option1, App.Login.Strings.yt()))
                Me._isCancelled = False
                Me.LoadNode(rootNode)
            End If
        End Sub
        ''' <summary>
        ''' Unlike ReloadNode, keeps the existing children; if there is no placeholder, LoadNode
        ''' only acts while the results view is active.
        ''' </summary>
        Public Sub LoadChildren(ByVal rootNode As SiteNode)
            If rootNode IsNot Nothing Then
                Me.LoadNode(rootNode)
            End If
        End Sub
        ''' <summary>
        ''' For a top-level node Parent is Nothing, so the selection stays put.
        ''' </summary>
        Public Sub SelectParent()
            Dim currentNode As SiteNode = CType(Me.SelectedNode.Parent, SiteNode)
            If currentNode IsNot Nothing Then
                currentNode.EnsureVisible()
                Me.SelectedNode = currentNode
            End If
        End Sub
        ''' <summary>
        ''' Accepts only an Option128 node that also compares below DisplayLevel; anything else,
        ''' Nothing included, throws. The node gets a placeholder child so its first expansion
        ''' triggers a fetch.
        ''' </summary>
        Public Sub SetRootNode(ByVal rootNode As SiteNode)
            If rootNode IsNot Nothing AndAlso rootNode.Flags = AccessFlags.Option128 AndAlso rootNode.Flags < Me.DisplayLevel Then
                rootNode.Nodes.Clear()
                rootNode.Nodes.Add(New SiteNode(AccessFlags.Option1, App.Login.Strings.vp()))
                Me.Nodes.Clear()
                If Me.IsResultsActive Then
                    Me.ResultsView.ReloadView()
                End If
                Me.Nodes.Add(rootNode)
                ' Raising ExpandLevel here tightens the DisplayLevel setter, which from now on
                ' rejects values at or below Option128.
                Me._expandLevel = AccessFlags.Option128
            Else
                Throw New ApplicationException(App.Login.Strings.ys())
            End If
        End Sub
        ''' <summary>
        ''' Clears one node's children, or the whole tree when rootNode is Nothing. Errors are
        ''' logged, not rethrown.
        ''' </summary>
        Private Sub ClearChildNodes(ByVal rootNode As SiteNode)
            Try

                ' Loaders call this from the indicator's DoWork handler; when that is off the UI
                ' thread, the call is re-posted to the control's thread through ClearNodesHandler
                ' and this pass returns.
                If Me.InvokeRequired Then
                    Dim d As New ClearNodesHandler(AddressOf ClearChildNodes)
                    Me.Invoke(d, New Object() {rootNode})
                    Return
                End If
                If Not rootNode Is Nothing Then
                    rootNode.Nodes.Clear()
                Else
                    Nodes.Clear()
                End If
            Catch exp As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.yr(), exp.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Queues a search over SiteUrl with the current QueryFilter and ServiceType; results
        ''' arrive row by row in SearchResultCollector.OnCollect.
        ''' </summary>
        Private Sub RunSearch()
            Dim searchDataListAsyncState As SearchResultCollector
            Try
                processStatusUpdater.ShowMarqueeProgress(True)
                processStatusUpdater.UpdateStatus(App.Login.Strings.yp())
                searchDataListAsyncState = New SearchResultCollector(Me, SiteUrl, QueryFilter, ServiceType)
                ' The collector must be created first, while processStatusUpdater is set, because
                ' its constructor switches the indicator's progress mode and enables cancel.
                Remote.ExecuteRequest(Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.CollectSearchResults, searchDataListAsyncState, False)
            Catch exp As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.yq(), exp.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Raised by LoadItemNodes when a different list is loaded; handlers pass back listGuid and
        ''' userView through SelectingEventArgs.
        ''' </summary>
        Public Event ItemSelecting As NodeSelectingHandler
        ''' <summary>
        ''' DoWork handler for the busy indicator. A SiteNode argument is either fetched
        ''' (placeholder pending or cancelled) or replayed from its children. With no argument, the
        ''' action name chooses between search and root load. Drawing of the tree and results view
        ''' is suspended for the whole call and always resumed in Finally.
        ''' </summary>
        Private Sub HandleProcessRequest(ByVal ByReverse As Object, ByVal e As Wizard.ActionEventArgs) Handles processStatusUpdater.DoWork
            Try

                BeginUpdate()

                If Me.IsResultsActive Then
                    ResultsView.BeginUpdate()
                End If
                If e.Argument IsNot Nothing Then
                    If TypeOf e.Argument Is SiteNode Then
                        Dim rootNode As SiteNode = CType(e.Argument, SiteNode)
                        ' _loadPending is set by LoadNode only when the node still held its
                        ' placeholder, so only never-loaded or cancelled nodes go to the server.
                        If Me._loadPending OrElse Me._isCancelled Then
                            DispatchNodeLoad(rootNode)
                        Else
                            ExpandNodeContent(rootNode)
                        End If
                    End If
                Else
                    If e.ActionName = App.Login.Strings.yn() Then
                        RunSearch()
                    Else
                        LoadRemoteItems()
                    End If
                End If
            Catch exp As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.yo(), exp.Message)
            Finally
                If Me.IsResultsActive Then
                    ResultsView.EndUpdate()
                End If
                EndUpdate()
            End Try

        End Sub
        ''' <summary>
        ''' Handles the cancel request by setting _isCancelled and releasing the list-item request.
        ''' The event itself is given SetCancel(False).
        ''' </summary>
        Private Sub HandleProcessCancel(ByVal By_pass As Object, ByVal e As Wizard.ActionEventArgs) Handles processStatusUpdater.CancelRequested
            e.SetCancel(False)
            Me._isCancelled = True
            ' Only the list-item request type is released; later loads see _isCancelled through
            ' LoadItemNodes and LoadNode.
            Me.Remote.ReleaseRequest(Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.CollectListItemWithXmlResult)
        End Sub

        ''' <summary>
        ''' Rebuilds the tree from the object at SiteUrl: the kind returned by FindRemoteObject
        ''' decides whether the single root node is a web, a list or a folder. Every root node gets
        ''' a placeholder child so its first expansion fetches. Drawing, refresh and the marquee are
        ''' reset in Finally whatever happens.
        ''' </summary>
        Private Sub LoadRemoteItems()
            Dim listName As String
            Dim currentNode As SiteNode = Nothing
            Dim listURL As String
            Dim listType As Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType
            Try

                processStatusUpdater.ShowMarqueeProgress(True)
                ClearChildNodes(Nothing)
                ' listType is filled in by FindRemoteObject and picks the Select Case branch
                ' below.
                Dim listWithTypes As Object = Me.Remote.Collector.FindRemoteObject(Me._siteUrl, listType)
                Select Case listType
                    Case Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.Web
                        Dim doc As App.VersionHistory.SharePointWeb = CType(listWithTypes, App.VersionHistory.SharePointWeb)
                        ' listName holds the web's Url and listURL its Title; with UseDisplayName
                        ' the node text is the Title, otherwise the Url.
                        listName = doc.Url
                        listURL = doc.Title
                        Dim theFolderId As Guid = Guid.Empty
                        Dim theDocumentFolderId As Guid = Guid.Empty
                        Try
                            ' Area ids are looked up only for home-area sites of the
                            ' SharePoint2003 family; every other web keeps Guid.Empty and falls
                            ' through to the plain node.
                            If doc.SiteContext.Family = Pelvera.Office.SharePoint.Remoting.SPVersionFamily.SharePoint2003 Then
                                If App.VersionHistory.SiteUrlHelper.IsHomeAreaSite(doc.Url, Remote) Then
                                    theFolderId = Remote.Collector.GetHomeAreaId(doc.Url)
                                    theDocumentFolderId = Remote.Collector.ResolveAreaId(doc.Url)
                                End If
                            End If
                        Catch exp As Exception
                            ' A failed lookup resets the document area id to Empty, so the code
                            ' below builds the plain Option32 node instead of failing the whole
                            ' load.
                            theDocumentFolderId = Guid.Empty
                            Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.yj(), App.Login.Strings.yk(), doc.Url, exp.Message)
                        End Try
                        ' A web with a known area id becomes an Option16 node carrying that id.
                        ' Its type is Option8 when the document area equals the home area, and
                        ' Option16 otherwise.
                        If Me.TrackItemIds And theDocumentFolderId <> Guid.Empty Then
                            currentNode = New SiteNode(AccessFlags.Option16, CType(IIf(UseDisplayName, listURL, listName), String), theDocumentFolderId, listName, App.Login.Strings.tw(), App.Login.Strings.tw())
                            currentNode.Nodes.Add(New SiteNode(AccessFlags.Option1, App.Login.Strings.vp()))
                            currentNode.ToolTipText = String.Concat(App.Login.Strings.wz(), listName, App.Login.Strings.xa(), listURL, App.Login.Strings.xb(), listName)
                            If theDocumentFolderId = theFolderId Then
                                currentNode.SetNodeType(AccessFlags.Option8)
                            Else
                                currentNode.SetNodeType(AccessFlags.Option16)
                            End If
                        Else
                            currentNode = New SiteNode(AccessFlags.Option32, CType(IIf(UseDisplayName, listURL, listName), String), listName)
                            currentNode.Nodes.Add(New SiteNode(AccessFlags.Option1, App.Login.Strings.vp()))
                            currentNode.ToolTipText = String.Concat(App.Login.Strings.wz(), listName, App.Login.Strings.xa(), listURL, App.Login.Strings.xb(), listName)
                            currentNode.SetNodeType(AccessFlags.Option32)
                        End If
                    ' A list becomes an Option128 node carrying its id, context Url, root folder
                    ' path and server path, which LoadItemNodes later uses.
                    Case Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.List
                        Dim tempSiteList As App.VersionHistory.SharePointList = CType(listWithTypes, App.VersionHistory.SharePointList)
                        currentNode = New SiteNode(AccessFlags.Option128, tempSiteList.Title, tempSiteList.Id, tempSiteList.Context.Url, tempSiteList.RootFolder.RelativeUrl, tempSiteList.ServerPath)
                        currentNode.ToolTipText = String.Concat(tempSiteList.Context.Url, App.Login.Strings.tw(), tempSiteList.Title)
                        currentNode.Nodes.Add(New SiteNode(AccessFlags.Option1, App.Login.Strings.vp()))
                    ' A folder becomes an Option256 node built from its context, and its server
                    ' path is stored in CurrentUrl.
                    Case Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.Folder
                        Dim siteListDoc As App.VersionHistory.RemoteObject = CType(listWithTypes, App.VersionHistory.RemoteObject)
                        CurrentUrl = siteListDoc.Context.ServerPath
                        currentNode = New SiteNode(AccessFlags.Option256, siteListDoc.DisplayName, siteListDoc.Context.Id, siteListDoc.Site.Url, siteListDoc.RelativeUrl, siteListDoc.Context.ServerPath)
                        currentNode.Nodes.Add(New SiteNode(AccessFlags.Option1, App.Login.Strings.vp()))
                    ' For an unknown object the user gets a message and currentNode stays Nothing.
                    Case Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.Unknown
                        MessageBox.Show(processStatusUpdater.GetStatusControl(), App.Login.Strings.ym(), Global.Logging.LogManager.GetInstance().ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Select
                ' The node is added on the UI thread through Invoke, since this runs inside the
                ' indicator's DoWork handler.
                Me.Invoke(New AddNodeHandler(AddressOf Nodes.Add), New Object() {currentNode})
            Catch exp As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.yj(), exp.Message)
            Finally
                EndUpdate()
                Refresh()
                processStatusUpdater.ShowMarqueeProgress(False)
            End Try
        End Sub

        Private Sub HandleSiteNode(ByVal rootNode As SiteNode)

        End Sub
        Private Sub HandleWebNode(ByVal rootNode As SiteNode)

        End Sub
        ''' <summary>
        ''' Queues a sub-area request for the node through a PageCollector, which receives the tree
        ''' and the node.
        ''' </summary>
        Private Sub QueueRootLoad(ByVal rootNode As SiteNode)
            Dim cacheSubSiteAsyncState As New PageCollector(Me, rootNode)
            Remote.ExecuteRequest((Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.CollectSubArea), cacheSubSiteAsyncState, False)
        End Sub
        Private Sub HandleRootNode(ByVal rootNode As SiteNode)

        End Sub
        ''' <summary>
        ''' Queues a sub-web request through a FolderLoader for the node. An AreaException tells the
        ''' user, by account name, that the content could not be read, and logs its inner message.
        ''' </summary>
        Private Sub LoadFolders(ByVal rootNode As SiteNode, ByVal docLibrary As App.VersionHistory.SharePointWeb)
            Dim folderLoader As FolderLoader = Nothing
            Try
                folderLoader = New FolderLoader(Me, rootNode)
                Remote.ExecuteRequest(Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.CollectSubWeb, folderLoader, False)
            Catch ex As App.VersionHistory.AreaException
                MessageBox.Show(processStatusUpdater.GetStatusControl(), App.Login.Strings.xr() & Me.GetCurrentUserName() & App.Login.Strings.yh(), Global.Logging.LogManager.GetInstance().ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.yi(), ex.Message, ex.InnerException.Message)
            Catch exp As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.yi(), exp.Message)
            Finally
                folderLoader = Nothing
            End Try
        End Sub
        ''' <summary>
        ''' Queues a list request through a DocumentLoader for the node, with the same AreaException
        ''' handling as LoadFolders but different messages.
        ''' </summary>
        Private Sub LoadDocuments(ByVal rootNode As SiteNode, ByVal docLibrary As App.VersionHistory.SharePointWeb)
            Dim documentLoader As DocumentLoader = Nothing
            Try
                documentLoader = New DocumentLoader(Me, rootNode)
                Remote.ExecuteRequest(Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.CollectList, documentLoader, False)
            Catch ex As App.VersionHistory.AreaException
                MessageBox.Show(processStatusUpdater.GetStatusControl(), App.Login.Strings.ye() & Me.GetCurrentUserName() & App.Login.Strings.yf(), Global.Logging.LogManager.GetInstance().ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.yg(), ex.Message, ex.InnerException.Message)
            Catch exp As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.yg(), exp.Message)
            Finally
                documentLoader = Nothing
            End Try
        End Sub
        ''' <summary>
        ''' Adds one Option256 node per child folder of listRoot under rootNode, each with a
        ''' placeholder, and also adds it to the results view while that view is active.
        ''' </summary>
        Private Sub AddListNodes(ByVal rootNode As SiteNode, ByVal docLibrary As App.VersionHistory.SharePointWeb, ByVal listRoot As App.VersionHistory.RemoteObject)
            Dim progressIndex As Integer
            Dim list As SiteNode
            Dim listUrl As String
            Dim doclist As App.VersionHistory.RemoteObject
            If listRoot IsNot Nothing Then
                Try
                    Dim childLists As App.VersionHistory.FolderCollection = listRoot.ChildObjects
                    If childLists IsNot Nothing Then
                        ' Counting continues from _progressCount, so with _progressCount 10 and
                        ' _progressTotal 100 the third child reports CInt(13 / 100 * 100) = 13
                        ' percent.
                        progressIndex = _progressCount
                        For Each doclist In childLists
                            progressIndex += 1
                            ' Children whose LeafName matches any of three fixed names, compared
                            ' case-insensitively, are skipped. Every child, skipped or not, still
                            ' advances progressIndex.
                            Select Case String.Compare(doclist.LeafName, App.Login.Strings.xz(), True)
                                Case 0
                                Case Is <> 0
                                    Select Case String.Compare(doclist.LeafName, App.Login.Strings.ya(), True)
                                        Case 0
                                        Case Is <> 0
                                            Select Case String.Compare(doclist.LeafName, App.Login.Strings.yb(), True)
                                                Case 0
                                                Case Is <> 0
                                                    listUrl = docLibrary.Url & App.Login.Strings.tw() & doclist.Url
                                                    list = New SiteNode(AccessFlags.Option256, doclist.LeafName, listUrl)
                                                    list.Nodes.Add(New SiteNode(AccessFlags.Option1, App.Login.Strings.vp()))
                                                    processStatusUpdater.UpdateStatus(App.Login.Strings.yc() & listUrl & App.Login.Strings.wo(), CInt(progressIndex / _progressTotal * 100))
                                                    ' Nodes are added on the UI thread through Invoke
                                                    ' with the AddNodeHandler delegate, which matches
                                                    ' TreeNodeCollection.Add.
                                                    Me.Invoke(New AddNodeHandler(AddressOf rootNode.Nodes.Add), New Object() {list})
                                                    If IsResultsActive Then
                                                        ResultsView.AddSite(list)
                                                    End If
                                            End Select
                                    End Select
                            End Select
                        Next
                    End If
                Catch exp As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.yd(), exp.Message)
                End Try
            End If
        End Sub
        ''' <summary>
        ''' Fills the results view with one row per document in listRoot, but only while the view is
        ''' active; a missing list or root folder shows a message instead.
        ''' </summary>
        Private Sub AddDocumentNodes(ByVal doclibrary As App.VersionHistory.SharePointWeb, ByVal siteList As App.VersionHistory.SharePointList, ByVal listRoot As App.VersionHistory.RemoteObject)
            If IsResultsActive Then
                If (siteList IsNot Nothing) And (listRoot IsNot Nothing) Then
                    Dim progressIndex As Integer
                    Dim currentNode As SiteNode
                    Try
                        ' Handlers of SelectionChanged may put SortableColumnHeader objects into
                        ' _selectedSites; each one is added as a results column before any rows,
                        ' and other entries are ignored.
                        Dim selection = New SelectedSitesEventArgs
                        ResultsView.RaiseSelectionChanged(selection)
                        For Each liste As Object In selection._selectedSites
                            If TypeOf liste Is SortableColumnHeader Then
                                ResultsView.AddColumn(CType(liste, SortableColumnHeader))
                            End If
                        Next
                        Dim documents As App.VersionHistory.PackageList = listRoot.ItemCollector
                        progressIndex = _progressCount
                        For Each document As App.VersionHistory.RemoteDocument In documents
                            progressIndex += 1
                            ' Percent is the running index over _progressTotal, starting from
                            ' _progressCount.
                            processStatusUpdater.UpdateStatus(App.Login.Strings.xw() & document.Path & App.Login.Strings.wo(), CInt(progressIndex / _progressTotal * 100))
                            currentNode = New SiteNode(AccessFlags.Option512, document.FileName, doclibrary.Url & App.Login.Strings.tw() & document.Path)
                            Dim details As New ItemDetails(document)
                            ' ItemActivated is raised before AddSite reads details.Values.
                            ResultsView.RaiseItemActivated(details)
                            ResultsView.AddSite(currentNode, details.Values)
                        Next
                    Catch exp As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.xx(), exp.Message)
                    End Try
                Else
                    MessageBox.Show(processStatusUpdater.GetStatusControl(), App.Login.Strings.xy(), Global.Logging.LogManager.GetInstance().ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Loads an Option16 node: it fetches the web info, queues the sub-area load and, when
        ''' DisplayLevel reaches Option128, the document load. Progress goes from 0 to 100 of a
        ''' total of 100. Other flags and Nothing are ignored.
        ''' </summary>
        Private Sub LoadListNodes(ByVal rootNode As SiteNode)
            If rootNode IsNot Nothing Then
                If rootNode.Flags = AccessFlags.Option16 Then
                    Dim doc As App.VersionHistory.SharePointWeb = Nothing
                    processStatusUpdater.UpdateStatus(App.Login.Strings.xl() & rootNode.Url & App.Login.Strings.wo())
                    Try
                        doc = Remote.Collector.GetWebInfo(rootNode.Url, Nothing)
                        _progressTotal = 100
                        processStatusUpdater.UpdateStatus(App.Login.Strings.xu() & rootNode.Url & App.Login.Strings.wo())
                        _progressCount = 0
                        Me.QueueRootLoad(rootNode)
                        processStatusUpdater.UpdateStatus(App.Login.Strings.xq() & rootNode.Url & App.Login.Strings.wo(), -1)
                        ' Moving the counter to 10 before the document load makes counts that
                        ' start from _progressCount begin at 10 percent.
                        _progressCount = 10
                        If Me.DisplayLevel >= AccessFlags.Option128 Then
                            Me.LoadDocuments(rootNode, doc)
                        End If
                        processStatusUpdater.UpdateStatus(App.Login.Strings.xq() & rootNode.Url & App.Login.Strings.wo(), 100)
                    Catch exp As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.xv(), exp.Message)
                    Finally
                        ' The web info is disposed whether or not the loads succeeded.
                        If doc IsNot Nothing Then
                            doc.Dispose()
                            doc = Nothing
                        End If
                    End Try
                End If
            End If
        End Sub
        ''' <summary>
        ''' Loads Option32 and Option64 nodes: folders from DisplayLevel Option64 up, documents from
        ''' Option128 up, with progress reset to 0 of 100. A null web info skips both.
        ''' </summary>
        Private Sub LoadFolderNodes(ByVal rootNode As SiteNode)
            If rootNode IsNot Nothing Then
                If rootNode.Flags = AccessFlags.Option32 Or rootNode.Flags = AccessFlags.Option64 Then
                    Dim doc As App.VersionHistory.SharePointWeb = Nothing
                    processStatusUpdater.UpdateStatus(App.Login.Strings.xl() & rootNode.Url & App.Login.Strings.wo())
                    Try
                        doc = Remote.Collector.GetWebInfo(rootNode.Url, Nothing)
                        If doc IsNot Nothing Then
                            _progressTotal = 100
                            _progressCount = 0
                            If Me.DisplayLevel >= AccessFlags.Option64 Then
                                Me.LoadFolders(rootNode, doc)
                            End If
                            processStatusUpdater.UpdateStatus(App.Login.Strings.xq() & rootNode.Url & App.Login.Strings.wo(), -1)
                            _progressCount = 10
                            If Me.DisplayLevel >= AccessFlags.Option128 Then
                                Me.LoadDocuments(rootNode, doc)
                            End If
                            processStatusUpdater.UpdateStatus(App.Login.Strings.xq() & rootNode.Url & App.Login.Strings.wo(), 100)
                        End If
                    Catch exp As Exception
                        Dim userName As String = Me.GetCurrentUserName()
                        MessageBox.Show(processStatusUpdater.GetStatusControl(), App.Login.Strings.xr() & userName & App.Login.Strings.xs(), Global.Logging.LogManager.GetInstance().ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.xt(), userName, exp.Message)
                    Finally
                        If doc IsNot Nothing Then
                            doc.Dispose()
                        End If
                        doc = Nothing
                    End Try
                End If
            End If
        End Sub
        ''' <summary>
        ''' Loads the items of an Option128 or Option256 node through a ListViewCollector request,
        ''' with cancel enabled for the duration. The list's fields and the ItemSelecting event are
        ''' fetched and raised only when the node's list differs from the last one.
        ''' </summary>
        Private Sub LoadItemNodes(ByVal rootNode As SiteNode, Optional ByVal bGetAllContent As Boolean = False)
            If rootNode IsNot Nothing Then
                ' And binds tighter than Or, so ResultHandled is checked only for Option256 nodes;
                ' Option128 nodes always pass.
                If rootNode.Flags = AccessFlags.Option128 Or rootNode.Flags = AccessFlags.Option256 And Not Me.ResultHandled Then
                    Dim doc As App.VersionHistory.SharePointWeb = Nothing
                    Dim siteList As App.VersionHistory.SharePointList = Nothing

                    processStatusUpdater.SetCancelEnabled(True)
                    processStatusUpdater.UpdateStatus(App.Login.Strings.xl() & rootNode.Url & App.Login.Strings.wo())
                    Try
                        _progressTotal = 1000
                        _progressCount = 0
                        ' Storing the total in Tag lets ExpandNodeContent read it back in batch
                        ' mode; a node never loaded has an empty Tag, which CInt turns into 0.
                        rootNode.Tag = _progressTotal
                        If Not _currentItemId.Equals(rootNode.ObjectGuid) Then
                            _currentItemId = rootNode.ObjectGuid
                            doc = Remote.Collector.GetWebInfo(rootNode.Url, Nothing)
                            siteList = doc.ListCollector(_currentItemId)
                            CurrentUrl = siteList.ServerPath
                            _currentItemKind = siteList.ListTemplate
                            im = New App.VersionHistory.SelectionRequest(rootNode.Url, _currentItemId)
                            Remote.ExecuteRequest(Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.CollectListFields, CType(im, IRequestBase), False)
                            LastResultId = Guid.Empty
                            ResultHandled = False
                            Dim selectingArgs As New SelectingEventArgs(im)
                            selectingArgs.viewType = ResultsView
                            ' Handlers receive the selection request and the results view, and may
                            ' set listGuid and userView, which are copied into LastResultId and
                            ' ResultHandled.
                            RaiseEvent ItemSelecting(Me, selectingArgs)
                            LastResultId = selectingArgs.listGuid
                            ResultHandled = selectingArgs.userView
                        End If
                        ' _isCancelled is handed to ExecuteRequest with the collector.
                        Dim searchDataListAsyncState As New ListViewCollector(Me, rootNode)
                        If bGetAllContent Then
                            Remote.ExecuteRequest(Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.CollectListItemWithXmlResult, searchDataListAsyncState, _isCancelled)
                        Else
                            Remote.ExecuteRequest(Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.CollectListItemWithXmlResult, searchDataListAsyncState, _isCancelled)
                        End If
                    Catch exp As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.xp(), exp.Message)
                    Finally
                        processStatusUpdater.SetCancelEnabled(False)
                    End Try
                End If
            End If
        End Sub
        ''' <summary>
        ''' Replays a node's content into the results view without going to the server where
        ''' possible. It runs only for a non-null node while the results view is active, and only
        ''' when the node does not compare above DisplayLevel.
        ''' </summary>
        Private Sub ExpandNodeContent(ByVal rootNode As SiteNode)
            If rootNode IsNot Nothing AndAlso Me.IsResultsActive Then
                Try
                    If rootNode.Flags <= Me.DisplayLevel Then
                        _progressCount = 0
                        Dim n As Integer = _progressCount
                        If rootNode.Flags = AccessFlags.Option128 Or rootNode.Flags = AccessFlags.Option256 Then
                            If Me.BatchLoad Then
                                ' In batch mode the total comes from the Tag set by LoadItemNodes.
                                ' A zero total skips the percent updates rather than dividing by
                                ' zero.
                                _progressTotal = CInt(rootNode.Tag)
                                If rootNode.Flags <= Me.DisplayLevel Then
                                    Dim subNode As SiteNode = CType(rootNode.FirstNode, SiteNode)
                                    While subNode IsNot Nothing
                                        n += 1
                                        If _progressTotal > 0 Then
                                            processStatusUpdater.UpdateStatus(App.Login.Strings.xl() & subNode.Url & App.Login.Strings.wo(), CInt(n / _progressTotal * 100))
                                        End If
                                        ResultsView.AddSite(subNode)
                                        subNode = CType(subNode.NextNode, SiteNode)

                                    End While
                                End If
                                ' After the current children are shown, the items are fetched
                                ' again with bGetAllContent set.
                                Me.LoadItemNodes(rootNode, True)
                            Else
                                Try
                                    ' Outside batch mode the children are dropped before
                                    ' reloading, so the results view only gets freshly loaded
                                    ' items.
                                    Me.ClearChildNodes(rootNode)
                                    Me.LoadItemNodes(rootNode)
                                Catch exp As Exception
                                    Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.xm(), App.Login.Strings.xn(), exp.Message)
                                End Try
                            End If
                        Else
                            ' At display level Option128, container nodes are always cleared and
                            ' fetched again rather than replayed.
                            If Me.DisplayLevel = AccessFlags.Option128 Then
                                Try
                                    Me.ClearChildNodes(rootNode)
                                    Me.DispatchNodeLoad(rootNode)
                                Catch exp As Exception
                                    Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.xm(), App.Login.Strings.xo(), exp.Message)
                                End Try
                            Else
                                ' Counts direct children only; with 4 children the loop reports
                                ' 25, 50, 75 and 100 percent.
                                _progressTotal = rootNode.GetNodeCount(False)
                                If rootNode.Flags <= Me.DisplayLevel Then
                                    Dim subNode As SiteNode = CType(rootNode.FirstNode, SiteNode)
                                    While subNode IsNot Nothing
                                        n += 1
                                        If _progressTotal > 0 Then
                                            processStatusUpdater.UpdateStatus(App.Login.Strings.xl() & subNode.Url & App.Login.Strings.wo(), CInt(n / _progressTotal * 100))
                                        End If
                                        ResultsView.AddSite(subNode)
                                        subNode = CType(subNode.NextNode, SiteNode)
                                    End While
                                End If
                            End If
                        End If
                        ' Reports completion with an empty status text whichever branch ran.
                        processStatusUpdater.UpdateStatus("", 100)
                    End If
                Catch ex As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.xm(), ex.Message)

                End Try
            End If
        End Sub
        ''' <summary>
        ''' Routes a node to its loader by flag; nodes above DisplayLevel and flags with no case,
        ''' such as Option1 and Option512, are left unchanged.
        ''' </summary>
        Private Sub DispatchNodeLoad(ByVal rootNode As SiteNode)
            If rootNode IsNot Nothing Then
                If rootNode.Flags <= Me.DisplayLevel Then
                    Dim nextValue As AccessFlags = rootNode.Flags
                    Select Case nextValue
                        Case AccessFlags.Option2
                            Me.HandleSiteNode(rootNode)
                            Exit Select
                        Case AccessFlags.Option4
                            Me.HandleRootNode(rootNode)
                            Exit Select
                        Case AccessFlags.Option8
                            Me.HandleWebNode(rootNode)
                            Exit Select
                        Case AccessFlags.Option16
                            Me.LoadListNodes(rootNode)
                            Exit Select
                        Case AccessFlags.Option32, AccessFlags.Option64
                            Me.LoadFolderNodes(rootNode)
                            Exit Select
                        Case AccessFlags.Option128, AccessFlags.Option256
                            Me.LoadItemNodes(rootNode, False)
                            Exit Select
                    End Select
                End If
            End If
        End Sub
        Protected Overrides Sub OnAfterExpand(ByVal e As System.Windows.Forms.TreeViewEventArgs)
            Try
                Dim currentNode As SiteNode = CType(e.Node, SiteNode)
                ' Results mirroring stays on only when the expanded node is also the selected one;
                ' expanding any other node only fetches its children.
                Me._expandState = Me._resultsAttached AndAlso currentNode Is SelectedNode
                ' When the expanded node is the selected one and a view is attached, nothing is
                ' loaded here; the selection handler does the loading.
                If Not Me._expandState Then
                    LoadNode(currentNode)
                Else
                    If Not Me._resultsAttached Then
                        LoadNode(currentNode)
                    End If
                End If
            Catch exp As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.xk(), exp.Message)
            Finally
                MyBase.OnAfterExpand(e)
            End Try
        End Sub
        ''' <summary>
        ''' Turns a selection into a load. Keyboard, mouse and unknown actions load only while a
        ''' results view is attached. Expand and collapse actions always load. Each selection also
        ''' clears the cancel flag.
        ''' </summary>
        Protected Overrides Sub OnAfterSelect(ByVal e As System.Windows.Forms.TreeViewEventArgs)
            Dim currentNode As SiteNode = CType(e.Node, SiteNode)
            Try
                Me._expandState = Me._resultsAttached
                Me._isCancelled = False
                Select Case e.Action
                    Case System.Windows.Forms.TreeViewAction.Unknown
                        If Me.IsResultsActive Then
                            LoadNode(currentNode)
                        End If
                    Case System.Windows.Forms.TreeViewAction.Expand, System.Windows.Forms.TreeViewAction.Collapse
                        LoadNode(currentNode)
                    Case System.Windows.Forms.TreeViewAction.ByKeyboard
                        If Me.IsResultsActive Then
                            LoadNode(currentNode)
                        End If
                    Case System.Windows.Forms.TreeViewAction.ByMouse
                        If Me.IsResultsActive Then
                            ' With HotTracking, a mouse selection expands a collapsed node first;
                            ' OnAfterExpand then does nothing because the node is already
                            ' selected.
                            If HotTracking And Not currentNode.IsExpanded Then
                                currentNode.Expand()
                            End If
                            LoadNode(currentNode)
                        End If
                End Select
            Catch exp As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.xj(), exp.Message)
            Finally
                MyBase.OnAfterSelect(e)
            End Try
        End Sub
        Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
            Dim currentNode As SiteNode
            Try
                currentNode = CType(GetNodeAt(e.X, e.Y), SiteNode)
                ' The tooltip is set only when the node under the pointer has different text, so
                ' moving within one node does not keep resetting it.
                If currentNode IsNot Nothing AndAlso currentNode.ToolTipText <> ToolTipProvider.GetToolTip(Me) Then
                    ToolTipProvider.SetToolTip(Me, currentNode.ToolTipText)
                End If
            Catch exp As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.xi(), exp.Message)
            Finally
                MyBase.OnMouseMove(e)
            End Try
        End Sub
        Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
            Try

            Catch exp As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.xh(), exp.Message)
            Finally
                MyBase.OnMouseLeave(e)
            End Try
        End Sub
        ''' <summary>
        ''' F5 reloads the selected node from the server through ReloadNode.
        ''' </summary>
        Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
            Try
                Select Case e.KeyCode
                    Case Keys.F5
                        Me.ReloadNode(CType(SelectedNode, SiteNode))
                End Select
            Catch exp As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.xg(), exp.Message)
            Finally
                MyBase.OnKeyUp(e)
            End Try
        End Sub

        ''' <summary>
        ''' Common entry for selection, expansion and reload. A node whose first child is the
        ''' Option1 placeholder is fetched and loses the placeholder afterwards. Otherwise the node
        ''' is replayed into the results view, but only while that view is active. The cursor is
        ''' reset in all cases.
        ''' </summary>
        Private Sub LoadNode(ByVal rootNode As SiteNode)
            If rootNode IsNot Nothing Then
                If Me.IsResultsActive AndAlso Not _isCancelled Then
                    ResultsView.ReloadView()
                End If
                Try
                    Dim firstChild As SiteNode = CType(rootNode.FirstNode, SiteNode)
                    If firstChild IsNot Nothing Then
                        If firstChild.Flags = AccessFlags.Option1 Then
                            _loadPending = True
                            RunWithStatus(rootNode, "")
                            ' The placeholder is removed only after RunWithStatus returns, so the
                            ' node stays expandable until the fetch has run.
                            firstChild.Remove()
                        Else
                            If Me.IsResultsActive Then
                                _loadPending = False
                                RunWithStatus(rootNode, "")
                            End If
                        End If
                    Else
                        If Me.IsResultsActive Then
                            _loadPending = False
                            RunWithStatus(rootNode, "")
                        End If
                    End If
                Catch exp As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.xf(), exp.Message, rootNode.Url, rootNode.Flags)
                Finally
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                End Try
            End If
        End Sub
        ''' <summary>
        ''' Creates a fresh busy indicator for each load and starts it on the owning form with the
        ''' node and keyword, whose DoWork event reaches HandleProcessRequest.
        ''' </summary>
        Private Sub RunWithStatus(ByVal rootNode As SiteNode, Optional ByVal Keyword As String = "")
            Dim currentForm As Form = FindForm()
            processStatusUpdater = New Wizard.BusyIndicator(True, CType(1, Pelvera.Office.Application.UI.ProcessStartThreadUsage))
            currentForm.Refresh()
            processStatusUpdater.Start(currentForm, Keyword, rootNode)
            ' Collectors and loaders reach the indicator through this field, so it is only set
            ' while Start is running.
            processStatusUpdater = Nothing
        End Sub
        ''' <summary>
        ''' Returns the formatted domain and user name of the client's credentials, or the default
        ''' text when they are not a NetworkCredential, are missing or equal the compared text.
        ''' </summary>
        Private Function GetCurrentUserName() As String
            Dim loggedOnUserName As String = App.Login.Strings.xd()
            Dim credObject As Net.NetworkCredential = Nothing
            Try
                ' CType fails on credentials of another type and yields Nothing for none; either
                ' way the catch below returns the default name.
                credObject = CType(Remote.Credentials, Net.NetworkCredential)
                loggedOnUserName = App.Text.TextEncoder.FormatValue(credObject.Domain & App.Login.Strings.qn() & credObject.UserName)
                ' The comparison ignores case and uses the invariant culture.
                If String.Compare(loggedOnUserName, App.Login.Strings.xe(), True, Globalization.CultureInfo.InvariantCulture) = 0 Then
                    loggedOnUserName = App.Login.Strings.xd()
                End If
            Catch ignoreExp As Exception
                loggedOnUserName = App.Login.Strings.xd()
            End Try
            Return loggedOnUserName
        End Function

        ''' <summary>
        ''' True only while a results view is attached and the current action allows mirroring; And
        ''' evaluates both fields.
        ''' </summary>
        Private ReadOnly Property IsResultsActive() As Boolean
            Get
                Return _resultsAttached And _expandState
            End Get
        End Property
        ''' <summary>
        ''' Declared WithEvents so HandleProcessRequest and HandleProcessCancel are bound to
        ''' whichever indicator RunWithStatus assigns.
        ''' </summary>
        Private WithEvents processStatusUpdater As Wizard.BusyIndicator

        ''' <summary>
        ''' Search callback: it receives one result per OnCollect call and writes each one as a row
        ''' into the owner's results view. It also supplies the query, service type and Url that the
        ''' search request reads through ISearchService.
        ''' </summary>
        Private Class SearchResultCollector
            Implements ISearchService
            Private _searchQuery As Global.SharePoint.Search.SearchQueryBase
            Private _url As String = String.Empty
            Private _owner As SharePointTreeView
            Private _firstBatch As Boolean = True
            Private _rootNode As SiteNode
            Private _rowIndex As Integer = 1
            Private _serviceType As Pelvera.Office.SharePoint.Remoting.Search.SearchServiceType
            ''' <summary>
            ''' theKeyWord is the site Url passed by RunSearch and is returned by the Url property.
            ''' The owner's busy indicator must exist, because the constructor switches it out of
            ''' marquee mode and enables cancel.
            ''' </summary>
            Public Sub New(ByVal theTreeViewObject As SharePointTreeView, ByVal theKeyWord As String, ByVal Stree As Global.SharePoint.Search.SearchQueryBase, ByVal stype As Pelvera.Office.SharePoint.Remoting.Search.SearchServiceType)
                _url = theKeyWord
                Me._searchQuery = Stree
                _owner = theTreeViewObject
                _serviceType = stype
                _owner.processStatusUpdater.ShowMarqueeProgress(False)
                _owner.processStatusUpdater.SetCancelEnabled(True)
                _rootNode = New SiteNode(AccessFlags.Option1, App.Login.Strings.wk())
            End Sub
            ''' <summary>
            ''' The first row with an active view resets the view to four sortable columns. Rows
            ''' with a Rank above zero are typed by the prefix of their Description. Rows matching
            ''' no prefix are dropped without advancing the row counter.
            ''' </summary>
            Public Sub OnCollect(ByVal result As CollectResult) Implements ISearchService.OnCollect
                Dim searchItem As Global.SharePoint.Search.DatedSearchResult = CType(result, Global.SharePoint.Search.DatedSearchResult)
                Dim totalRowCount As Long = searchItem.Rank
                If _owner.IsResultsActive And _firstBatch Then
                    _firstBatch = False
                    _owner.ResultsView.Columns.Clear()
                    _owner.ResultsView.Items.Clear()
                    _owner.ResultsView.AddColumn(New SortableColumnHeader(App.Login.Strings.rb(), 150, SortMode.Descending))
                    _owner.ResultsView.AddColumn(New SortableColumnHeader(App.Login.Strings.vl(), 150, SortMode.Descending))
                    _owner.ResultsView.AddColumn(New SortableColumnHeader(App.Login.Strings.vm(), 150, SortMode.Descending))
                    _owner.ResultsView.AddColumn(New SortableColumnHeader(App.Login.Strings.vn(), 150, SortMode.Descending))
                End If
                Dim resultNode As SiteNode = Nothing
                Try
                    If totalRowCount > 0 Then
                        If searchItem.Description.StartsWith(App.Login.Strings.vo()) Then
                            resultNode = New SiteNode(AccessFlags.Option32, searchItem.Title)
                            resultNode.SetNodeType(AccessFlags.Option32)
                            _rootNode.Nodes.Add(New SiteNode(AccessFlags.Option1, App.Login.Strings.vp()))
                        ElseIf searchItem.Description.StartsWith(App.Login.Strings.vq()) Then
                            resultNode = New SiteNode(AccessFlags.Option64, searchItem.Title)
                            resultNode.SetNodeType(AccessFlags.Option64)
                            _rootNode.Nodes.Add(New SiteNode(AccessFlags.Option1, App.Login.Strings.vp()))
                        ElseIf searchItem.Description.StartsWith(App.Login.Strings.vr()) And Not searchItem.Description.StartsWith(App.Login.Strings.vs()) Then
                            resultNode = New SiteNode(AccessFlags.Option128, searchItem.Title)
                            ' The first matching suffix sets the node's image type; a description
                            ' matching none keeps the default type.
                            If searchItem.Description.EndsWith(App.Login.Strings.vt()) Then
                                resultNode.SetNodeType(100, -1)
                            ElseIf searchItem.Description.EndsWith(App.Login.Strings.vu()) Then
                                resultNode.SetNodeType(105, -1)
                            ElseIf searchItem.Description.EndsWith(App.Login.Strings.vv()) Then
                                resultNode.SetNodeType(104, -1)
                            ElseIf searchItem.Description.EndsWith(App.Login.Strings.vw()) Then
                                resultNode.SetNodeType(107, -1)
                            ElseIf searchItem.Description.EndsWith(App.Login.Strings.vx()) Then
                                resultNode.SetNodeType(106, -1)
                            ElseIf searchItem.Description.EndsWith(App.Login.Strings.vy()) Then
                                resultNode.SetNodeType(119, -1)
                            ElseIf searchItem.Description.EndsWith(App.Login.Strings.vz()) Then
                                resultNode.SetNodeType(103, -1)
                            ElseIf searchItem.Description.EndsWith(App.Login.Strings.wa()) Then
                                resultNode.SetNodeType(102, -1)
                            ElseIf searchItem.Description.EndsWith(App.Login.Strings.wb()) Then
                                resultNode.SetNodeType(100, -1)
                            ElseIf searchItem.Description.EndsWith(App.Login.Strings.wc()) Then
                                resultNode.SetNodeType(100, -1)
                            ElseIf searchItem.Description.EndsWith(App.Login.Strings.wd()) Then
                                resultNode.SetNodeType(108, -1)
                            ElseIf searchItem.Description.EndsWith(App.Login.Strings.we()) Then
                                resultNode.SetNodeType(109, -1)
                            ElseIf searchItem.Description.EndsWith(App.Login.Strings.wf()) Then
                                resultNode.SetNodeType(301, -1)
                            End If
                            _rootNode.Nodes.Add(New SiteNode(AccessFlags.Option1, App.Login.Strings.vp()))
                        ElseIf searchItem.Description.StartsWith(App.Login.Strings.vs()) Then
                            resultNode = New SiteNode(AccessFlags.Option512, searchItem.Title)
                            resultNode.SetNodeType(AccessFlags.Option512)
                        End If
                        If resultNode IsNot Nothing Then
                            resultNode.ItemName = ""
                            resultNode.Url = searchItem.Url
                            ' The percent equals the row counter, so the fifth shown row reports
                            ' 5.
                            _owner.processStatusUpdater.UpdateStatus(App.Login.Strings.wg(), CInt(_rowIndex / 100 * 100))
                            resultNode.Nodes.Add(1, App.Login.Strings.wh())
                            ' Rows are added whenever a view is attached, even if the header reset
                            ' above was skipped because the view was not active.
                            If _owner._resultsAttached Then
                                _owner.ResultsView.AddSite(resultNode, New String() {searchItem.Url, CStr(searchItem.Created), CStr(searchItem.Modified)})
                            End If
                            If _owner.processStatusUpdater.NeedUpdateProgress Then
                                _owner.processStatusUpdater.VisualizeProcessStatus()
                            End If
                            _rowIndex += 1
                        End If
                    End If
                Catch ex As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.wj(), ex.Message)
                End Try
            End Sub
            Public ReadOnly Property SearchQuery() As Global.SharePoint.Search.SearchQueryBase Implements ISearchService.SearchQuery
                Get
                    Return Me._searchQuery
                End Get
            End Property
            Public ReadOnly Property SearchServiceType() As Pelvera.Office.SharePoint.Remoting.Search.SearchServiceType Implements ISearchService.SearchServiceType
                Get
                    Return _serviceType
                End Get
            End Property
            Public ReadOnly Property Url() As String Implements ISearchService.Url
                Get
                    Return _url
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Signature of the ItemSelecting event.
        ''' </summary>
        Public Delegate Sub NodeSelectingHandler(ByVal sender As Object, ByVal e As SelectingEventArgs)
        ''' <summary>
        ''' Matches TreeNodeCollection.Add so nodes can be added through Invoke.
        ''' </summary>
        Private Delegate Function AddNodeHandler(ByVal node As TreeNode) As Integer
        ''' <summary>
        ''' Matches ClearChildNodes so it can re-invoke itself on the UI thread.
        ''' </summary>
        Private Delegate Sub ClearNodesHandler(ByVal rootNode As SiteNode)

    End Class
End Namespace
