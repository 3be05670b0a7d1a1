' These classes implement collector interfaces whose OnCollect receives one CollectResult per
' call. The four classes nested in SharePointTreeView turn site, web, list and folder-item results
' into SiteNode children of the node they were built with. Each reports a percentage of
' _progressTotal to processStatusUpdater, adds the node through Invoke, and copies it to
' ResultsView when the results view is active. The two classes nested in ListCollectionFactory
' build a paged, ordered query once. For each result they raise ColumnValueChanged, send
' notifications or release the request, depending on the factory's _settings. OnPrepareCollect
' resets the running index before each pass.
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement

Namespace Menus

    Partial Public Class SharePointTreeView
        Inherits TreeView

        Private Class PageCollector
            Implements ICollectTarget

            ''' <summary>
            ''' The counter starts at the browser's _progressCount, so percentages continue from the
            ''' count the browser already holds rather than from zero.
            ''' </summary>
            Public Sub New(ByVal browser As SharePointTreeView, ByVal parentItem As SiteNode)
                m_browser = browser
                m_parentItem = parentItem
                m_nodeIndex = m_browser._progressCount
            End Sub

            Public Sub OnCollect(ByVal result As CollectResult) Implements ICollectTarget.OnCollect
                Dim areasResult As AreaInfo
                ' The result is cast to AreaInfo outside the Try, so a cast failure leaves
                ' OnCollect instead of reaching the message box below.
                areasResult = result
                ' The inner Try reports failures in a message box. The outer Finally still
                ' refreshes the status display and clears m_currentNode whether or not that
                ' happened.
                Try
                    Try
                        ' The counter is incremented before the percentage is computed. With
                        ' _progressCount 3 and _progressTotal 10, the first site reports 4 / 10 *
                        ' 100 = 40.
                        m_nodeIndex = (m_nodeIndex + 1)
                        m_browser.processStatusUpdater.SetCancelEnabled(True)
                        ' If _progressTotal is zero, the quotient is infinite or NaN and CInt
                        ' throws OverflowException, which the Catch below shows to the user.
                        m_browser.processStatusUpdater.UpdateStatus((App.Login.Strings.LoadingSiteStatus + (areasResult.Title + App.Login.Strings.StatusSuffix)), CInt(((CType(m_nodeIndex, Double) _
                                                        / CType(m_browser._progressTotal, Double)) _
                                                        * 100)))
                        ' IIf returns Object and evaluates both branches, hence the CType. The
                        ' node shows the title when UseDisplayName is set and the URL otherwise,
                        ' and it keeps the area's Id and Url.
                        m_currentNode = New SiteNode(AccessFlags.Web, CType(IIf(m_browser.UseDisplayName, areasResult.Title, areasResult.Url), String), areasResult.Id, areasResult.Url, App.Login.Strings.PathSeparator, App.Login.Strings.PathSeparator)
                        ' A placeholder child makes the TreeView draw an expand button for the new
                        ' site before its own children are loaded.
                        m_currentNode.Nodes.Add(New SiteNode(AccessFlags.TmpNode, App.Login.Strings.TemporaryNodeText))
                        m_currentNode.ToolTipText = (App.Login.Strings.ToolTipTitleLabel + (areasResult.Url + (App.Login.Strings.ToolTipNameLabel + (areasResult.Title + (App.Login.Strings.ToolTipUrlLabel + areasResult.Url)))))
                        ' Control.Invoke runs Nodes.Add on the thread that owns the tree's handle
                        ' and waits for it, so the node is in the tree before it is passed to the
                        ' results view.
                        m_browser.Invoke(New AddNodeHandler(AddressOf m_parentItem.Nodes.Add), New Object() {m_currentNode})
                        If m_browser.IsResultsActive Then
                            m_browser.ResultsView.AddSite(m_currentNode)
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, Global.Logging.LogManager.GetInstance().ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                Finally
                    ' Progress is redrawn only when the updater reports it is needed, and this
                    ' runs even after a failed add.
                    If m_browser.processStatusUpdater.NeedUpdateProgress Then
                        m_browser.processStatusUpdater.VisualizeProcessStatus()
                    End If
                    ' m_currentNode holds a node only during one OnCollect. Clearing it keeps no
                    ' node alive between callbacks.
                    m_currentNode = Nothing
                End Try
            End Sub

            ''' <summary>
            ''' The request for child areas is addressed by the parent node's GUID and URL.
            ''' </summary>
            ReadOnly Property AreaGuid() As Guid Implements ICollectTarget.AreaGuid
                Get
                    Return m_parentItem.ObjectGuid
                End Get
            End Property

            ReadOnly Property Url() As String Implements ICollectTarget.Url
                Get
                    Return m_parentItem.Url
                End Get
            End Property

            Private m_browser As SharePointTreeView

            Private m_parentItem As SiteNode

            Private m_currentNode As SiteNode

            Private m_nodeIndex As Integer = 0
        End Class

        Private Class FolderLoader
            Implements ICollector

            Public Sub New(ByVal browser As SharePointTreeView, ByVal parentItem As SiteNode)
                m_browser = browser
                m_parentItem = parentItem
                ' Progress continues from the browser's _progressCount, as in PageCollector.
                m_nodeIndex = m_browser._progressCount
            End Sub

            Public Sub OnCollect(ByVal result As CollectResult) Implements ICollector.OnCollect
                Dim titleResult As ScrapeResult
                titleResult = result
                Try
                    Try
                        m_webTitle = titleResult.Name
                        m_webUrl = titleResult.Value
                        ' Name is the web's title and Value its URL, as ResultCollection reads them,
                        ' so the node text is the title when UseDisplayName is set and the URL otherwise.
                        m_relativeUrl = m_webUrl
                        ' The progress text names the web's URL, not its title.
                        m_nodeIndex = (m_nodeIndex + 1)
                        m_browser.processStatusUpdater.SetCancelEnabled(True)
                        m_browser.processStatusUpdater.UpdateStatus((App.Login.Strings.LoadingFolderStatus + (m_webUrl + App.Login.Strings.StatusSuffix)), CInt(((CType(m_nodeIndex, Double) _
                                                        / CType(m_browser._progressTotal, Double)) _
                                                        * 100)))
                        ' Unlike the site nodes, this node is built from only a type, its text and
                        ' the web URL.
                        m_currentNode = New SiteNode(AccessFlags.Title, CType(IIf(m_browser.UseDisplayName, m_webTitle, m_relativeUrl), String), m_webUrl)
                        m_currentNode.Nodes.Add(New SiteNode(AccessFlags.TmpNode, App.Login.Strings.TemporaryNodeText))
                        ' The text after ToolTipTitleLabel is the URL, and the text after
                        ' ToolTipUrlLabel is m_relativeUrl, which equals m_webUrl here, so the URL
                        ' appears twice.
                        m_currentNode.ToolTipText = (App.Login.Strings.ToolTipTitleLabel + (m_webUrl + (App.Login.Strings.ToolTipNameLabel + (m_webTitle + (App.Login.Strings.ToolTipUrlLabel + m_relativeUrl)))))
                        ' SetNodeType receives the same Title flag that was passed to the
                        ' constructor.
                        m_currentNode.SetNodeType(AccessFlags.Title)
                        m_browser.Invoke(New AddNodeHandler(AddressOf m_parentItem.Nodes.Add), New Object() {m_currentNode})
                        If m_browser.IsResultsActive Then
                            m_browser.ResultsView.AddSite(m_currentNode)
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, Global.Logging.LogManager.GetInstance().ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                Finally
                    ' Status is refreshed in the Finally, so it also runs when the add above
                    ' failed.
                    If m_browser.processStatusUpdater.NeedUpdateProgress Then
                        m_browser.processStatusUpdater.VisualizeProcessStatus()
                    End If
                    m_currentNode = Nothing
                End Try
            End Sub

            ''' <summary>
            ''' Only the parent's URL is exposed; this interface asks for no GUID.
            ''' </summary>
            ReadOnly Property Url() As String Implements ICollector.Url
                Get
                    Return m_parentItem.Url
                End Get
            End Property

            Private m_browser As SharePointTreeView

            Private m_parentItem As SiteNode

            Private m_currentNode As SiteNode

            Private m_nodeIndex As Integer = 0

            Private m_webTitle As String

            Private m_webUrl As String

            Private m_relativeUrl As String
        End Class

        Private Class DocumentLoader
            Implements ICollectHandler

            Public Sub New(ByVal browser As SharePointTreeView, ByVal parentItem As SiteNode)
                m_browser = browser
                m_parentItem = parentItem
                ' Progress continues from the browser's _progressCount, like the other tree
                ' collectors.
                m_nodeIndex = m_browser._progressCount
            End Sub

            ''' <summary>
            ''' Turns each list of the site into a list node under the parent node, the way
            ''' PageCollector does for sites.
            ''' </summary>
            Public Sub OnCollect(ByVal result As CollectResult) Implements ICollectHandler.OnCollect
                Dim list As ListInfo = result
                Try
                    m_nodeIndex = (m_nodeIndex + 1)
                    ' VB's / on two Integers yields a Double, so this gives the same percentage as
                    ' the explicit casts elsewhere. There is no SetCancelEnabled call and no
                    ' Finally, so the status display is not redrawn here.
                    m_browser.processStatusUpdater.UpdateStatus((App.Login.Strings.LoadingFolderStatus + (list.Title + App.Login.Strings.StatusSuffix)), CInt(m_nodeIndex / m_browser._progressTotal * 100))
                    ' Option128 is the flag used for list nodes. The node keeps the list Id, the
                    ' parent site's URL, the list's RootFolder and its own URL.
                    Dim listNode As New SiteNode(AccessFlags.Option128, CType(IIf(m_browser.UseDisplayName, list.Title, list.Url), String), list.Id, m_parentItem.Url, list.RootFolder, list.Url)
                    listNode.Nodes.Add(New SiteNode(AccessFlags.TmpNode, App.Login.Strings.TemporaryNodeText))
                    listNode.ToolTipText = (App.Login.Strings.ToolTipTitleLabel + (list.Title + (App.Login.Strings.ToolTipUrlLabel + list.Url)))
                    ' The node type is set to the same Option128 flag it was built with.
                    listNode.SetNodeType(AccessFlags.Option128)
                    m_browser.Invoke(New AddNodeHandler(AddressOf m_parentItem.Nodes.Add), New Object() {listNode})
                    If m_browser.IsResultsActive Then
                        m_browser.ResultsView.AddSite(listNode)
                    End If
                Catch ex As Exception
                    ' Errors are caught per call and shown in a message box instead of propagating
                    ' to the caller.
                    MessageBox.Show(ex.Message, Global.Logging.LogManager.GetInstance().ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End Sub

            ReadOnly Property CollectLibrariesOnly() As Boolean Implements ICollectHandler.CollectLibrariesOnly
                Get
                    ' Whether only libraries are collected follows the browser's _isRefreshEnabled
                    ' field.
                    Return m_browser._isRefreshEnabled
                End Get
            End Property

            ReadOnly Property Url() As String Implements ICollectHandler.Url
                Get
                    Return m_parentItem.Url
                End Get
            End Property

            Private m_browser As SharePointTreeView

            Private m_parentItem As SiteNode

            Private m_nodeIndex As Integer = 0

            Private m_dir As Object = Nothing
        End Class

        Private Class ListViewCollector
            Implements IPrepareCollectable

            Public Sub New(ByVal browser As SharePointTreeView, ByVal parentItem As SiteNode)
                m_browser = browser
                m_parentItem = parentItem
                ' This counter starts at zero, unlike the other collectors, which start from
                ' _progressCount.
                m_startSeachIndex = 0
            End Sub

            Public Sub OnPrepareCollect() Implements IPrepareCollectable.OnPrepareCollect
                ' The counter is reset before each collect pass, so a second pass does not
                ' continue the first pass's percentage.
                m_startSeachIndex = 0
            End Sub

            ''' <summary>
            ''' One call per item of the list or folder: a folder becomes a folder node that can be
            ''' expanded, anything else an item node; both are listed in the results view.
            ''' </summary>
            Public Sub OnCollect(ByVal result As CollectResult) Implements IPrepareCollectable.OnCollect
                Dim item As FolderResult = result
                Dim itemNode As SiteNode
                Try
                    m_startSeachIndex += 1
                    m_isSeachingComplete = Not item.HasMorePages
                    ' With _progressTotal 50, the tenth item reports 10 / 50 * 100 = 20.
                    m_browser.processStatusUpdater.UpdateStatus((App.Login.Strings.LoadingFolderStatus + (item.FolderName + App.Login.Strings.StatusSuffix)), CInt(m_startSeachIndex / m_browser._progressTotal * 100))
                    ' A folder node takes the parent's GUID, URL and ItemName with its own
                    ' FolderUrl, and gets a placeholder child. Other items become Option512 nodes
                    ' holding only their name and ParentUrl.
                    If item.IsRoot Then
                        itemNode = New SiteNode(AccessFlags.Folder, item.FolderName, m_parentItem.ObjectGuid, m_parentItem.Url, item.FolderUrl, m_parentItem.ItemName)
                        itemNode.Nodes.Add(New SiteNode(AccessFlags.TmpNode, App.Login.Strings.TemporaryNodeText))
                    Else
                        itemNode = New SiteNode(AccessFlags.Option512, item.FolderName, item.ParentUrl)
                    End If
                    ' Each node's type is set from the flags it was built with, either Folder or
                    ' Option512.
                    itemNode.SetNodeType(itemNode.Flags)
                    m_browser.Invoke(New AddNodeHandler(AddressOf m_parentItem.Nodes.Add), New Object() {itemNode})
                    If m_browser.IsResultsActive Then
                        m_browser.ResultsView.AddSite(itemNode)
                    End If
                Catch ex As Exception
                    ' Failures here are written to the log rather than shown in a message box.
                    Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.wi(), App.Login.Strings.xp(), ex.Message)
                End Try
            End Sub

            ReadOnly Property RelativeUrl() As String Implements IPrepareCollectable.RelativeUrl
                Get
                    Return m_parentItem.RelativeUrl
                End Get
            End Property

            ReadOnly Property Url() As String Implements IPrepareCollectable.Url
                Get
                    Return m_parentItem.Url
                End Get
            End Property

            ReadOnly Property ListGuid() As Guid Implements IPrepareCollectable.ListGuid
                Get
                    Return m_parentItem.ObjectGuid
                End Get
            End Property

            ReadOnly Property ViewGuid() As Guid Implements IPrepareCollectable.ViewGuid
                Get
                    ' The view GUID is read from the browser's LastResultId each time.
                    Return m_browser.LastResultId
                End Get
            End Property

            ReadOnly Property ViewQuery() As App.VersionHistory.HistoryOptions Implements IPrepareCollectable.ViewQuery
                Get
                    Dim camlQr As App.VersionHistory.HistoryOptions
                    ' A new query object is built on every read. ViewFields come from the
                    ' browser's ResultHandled, while page size and Label come from the
                    ' DefaultRowLimit and DefaultOrderBy strings.
                    camlQr = New App.VersionHistory.HistoryOptions
                    camlQr.ViewFields = m_browser.ResultHandled
                    camlQr.RecursiveAll = False
                    camlQr.PageSize = App.Login.Strings.DefaultRowLimit
                    camlQr.Label = App.Login.Strings.DefaultOrderBy
                    camlQr.ShowPath = True
                    Return camlQr
                End Get
            End Property

            ReadOnly Property CollectFolderOnly() As Boolean Implements IPrepareCollectable.CollectFolderOnly
                Get
                    ' Only folders are collected when the browser's DisplayLevel is Folder.
                    Return (m_browser.DisplayLevel = AccessFlags.Folder)
                End Get
            End Property

            Private m_browser As SharePointTreeView

            Private m_parentItem As SiteNode

            Private m_startSeachIndex As Integer

            Private m_isSeachingComplete As Boolean = True
        End Class
    End Class
End Namespace
Namespace Login

    Partial Friend Class ListCollectionFactory
        Private Class FolderCollector
            Implements IPrepareCollectable

            ''' <summary>
            ''' The query is built once here, and every ViewQuery read returns this same
            ''' HistoryOptions instance.
            ''' </summary>
            Friend Sub New(ByVal fmeToolBar As ListCollectionFactory, ByVal url As String, ByVal relativeUrl As String, ByVal folderGuid As Guid)
                MyBase.New
                Me.m_fmeToolBar = fmeToolBar
                m_url = url
                m_relativeUrl = relativeUrl
                m_folderListGuid = folderGuid
                m_viewQuery = New App.VersionHistory.HistoryOptions
                m_viewQuery.PageSize = Strings.FolderRowLimit
                ' The Label wraps the configured FieldName in OrderByPrefix and OrderBySuffix.
                ' This is the same column that OnCollect reads from the first row.
                m_viewQuery.Label = (Strings.OrderByPrefix + (m_fmeToolBar._settings.FieldName + Strings.OrderBySuffix))
                m_viewQuery.RecursiveAll = False
            End Sub

            Public Sub OnCollect(ByVal result As CollectResult) Implements IPrepareCollectable.OnCollect
                Dim icrResult As FolderResult
                icrResult = result
                Dim dr As App.VersionHistory.RemoteObject
                dr = Nothing
                ' TimeoutSeconds is set from the result's ItemCount on every call, before the Try.
                m_fmeToolBar.TimeoutSeconds = icrResult.ItemCount
                Try
                    ' When _showErrors is off, no value is read and the request is released on
                    ' _pathHelper instead.
                    If m_fmeToolBar._showErrors Then
                        ' A value is sent only when items came back and Traversal is not ItemName.
                        If (icrResult.ItemsAvailable And Not (m_fmeToolBar._settings.Traversal = StatusKind.ItemName)) Then
                            Dim currentValue As String
                            ' Only the first row's FieldName column is used. A DBNull there makes
                            ' the String conversion throw, and the Catch logs it.
                            currentValue = CType(icrResult.ItemsTable.Rows(0).Item(m_fmeToolBar._settings.FieldName), String)
                            dr = m_fmeToolBar._siteItem.GetFolder(icrResult.FolderUrl)
                            ' Absolute sends the folder's full URL. Relative sends everything
                            ' before its last PathSeparator; with no separator, LastIndexOf
                            ' returns -1 and Substring throws, which is logged. Any other
                            ' UrlOption sends nothing.
                            If (m_fmeToolBar._settings.UrlOption = CredentialSource.Absolute) Then
                                m_fmeToolBar.ColumnValueChanged.Invoke(dr.Url, currentValue)
                            ElseIf (m_fmeToolBar._settings.UrlOption = CredentialSource.Relative) Then
                                m_fmeToolBar.ColumnValueChanged.Invoke(dr.Url.Substring(0, dr.Url.LastIndexOf(Strings.PathSeparator)), currentValue)
                            End If
                        End If
                        ' Notifications go out whenever Traversal is not None, whether or not a
                        ' value was sent above.
                        If (m_fmeToolBar._settings.Traversal <> StatusKind.None) Then
                            m_fmeToolBar.SendNotifications(icrResult.FolderUrl)
                        End If
                    Else
                        m_fmeToolBar._pathHelper.ReleaseRequest(CType(6, RequestType))
                    End If
                Catch ex As System.Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Strings.FolderCollectorLogSource, Strings.FolderCollectorLogMessage, ex.Message)
                Finally
                    ' dr is set only when GetFolder ran. The Finally disposes it after success or
                    ' failure alike.
                    If (Not (dr) Is Nothing) Then
                        dr.Dispose()
                        dr = Nothing
                    End If
                End Try
            End Sub

            ReadOnly Property CollectFolderOnly() As Boolean Implements IPrepareCollectable.CollectFolderOnly
                Get
                    ' The collection is always restricted to folders.
                    Return True
                End Get
            End Property

            Public Sub OnPrepareCollect() Implements IPrepareCollectable.OnPrepareCollect
                ' m_startIndex restarts at zero for each collect pass.
                m_startIndex = 0
            End Sub

            ReadOnly Property RelativeUrl() As String Implements IPrepareCollectable.RelativeUrl
                Get
                    Return m_relativeUrl
                End Get
            End Property

            ReadOnly Property ViewGuid() As Guid Implements IPrepareCollectable.ViewGuid
                Get
                    ' No view GUID is given, so ListGuid and ViewQuery alone describe the request.
                    Return Guid.Empty
                End Get
            End Property

            ReadOnly Property ViewQuery() As App.VersionHistory.HistoryOptions Implements IPrepareCollectable.ViewQuery
                Get
                    Return m_viewQuery
                End Get
            End Property

            ReadOnly Property ListGuid() As Guid Implements IPrepareCollectable.ListGuid
                Get
                    Return m_folderListGuid
                End Get
            End Property

            ReadOnly Property Url() As String Implements IPrepareCollectable.Url
                Get
                    Return m_url
                End Get
            End Property

            Private m_fmeToolBar As ListCollectionFactory

            Private m_url As String = String.Empty

            Private m_relativeUrl As String = String.Empty

            Private m_folderListGuid As Guid = Guid.Empty

            Private m_viewQuery As App.VersionHistory.HistoryOptions = Nothing

            Private m_startIndex As Integer = 0

            Private m_itemIndex As Integer = 0
        End Class

        Private Class DocumentCollector
            Implements IPrepareCollectable

            ''' <summary>
            ''' This mirrors FolderCollector but uses the DocumentRowLimit page size and the
            ''' library's GUID.
            ''' </summary>
            Friend Sub New(ByVal fmeToolBar As ListCollectionFactory, ByVal url As String, ByVal relativeUrl As String, ByVal libraryListGuid As Guid)
                MyBase.New
                Me.m_fmeToolBar = fmeToolBar
                m_url = url
                m_relativeUrl = relativeUrl
                m_libraryListGuid = libraryListGuid
                m_viewQuery = New App.VersionHistory.HistoryOptions
                m_viewQuery.PageSize = Strings.DocumentRowLimit
                m_viewQuery.Label = (Strings.OrderByPrefix + (m_fmeToolBar._settings.FieldName + Strings.OrderBySuffix))
                m_viewQuery.RecursiveAll = False
            End Sub

            Public Sub OnCollect(ByVal result As CollectResult) Implements IPrepareCollectable.OnCollect
                Dim icrResult As FolderResult
                icrResult = result
                Dim dr As App.VersionHistory.RemoteDocument
                dr = Nothing
                m_fmeToolBar.TimeoutSeconds = icrResult.ItemCount
                Try
                    ' This gate excludes Traversal Running rather than ItemName and does not check
                    ' ItemsAvailable, so an empty ItemsTable makes Rows(0) throw and the Catch
                    ' logs it.
                    If (m_fmeToolBar._showErrors And Not (m_fmeToolBar._settings.Traversal = StatusKind.Running)) Then
                        ' The file is fetched by the result's FolderUrl.
                        dr = m_fmeToolBar._siteItem.GetFile(icrResult.FolderUrl)
                        Dim currentValue As String
                        currentValue = CType(icrResult.ItemsTable.Rows(0).Item(m_fmeToolBar._settings.FieldName), String)
                        ' Absolute sends the file's ServerUrl and Relative sends the URL of its
                        ' folder. Other UrlOption values send nothing.
                        If (m_fmeToolBar._settings.UrlOption = CredentialSource.Absolute) Then
                            m_fmeToolBar.ColumnValueChanged.Invoke(dr.ServerUrl, currentValue)
                        ElseIf (m_fmeToolBar._settings.UrlOption = CredentialSource.Relative) Then
                            m_fmeToolBar.ColumnValueChanged.Invoke(dr.Folder.Url, currentValue)
                        End If
                    Else
                        ' The request is released through _collector.RequestManager, not through
                        ' _pathHelper as FolderCollector does, and no notifications are sent.
                        m_fmeToolBar._collector.RequestManager.ReleaseRequest(CType(7, RequestType))
                    End If
                Catch ex As System.Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Strings.DocumentCollectorLogSource, Strings.DocumentCollectorLogMessage, ex.Message)
                Finally
                    ' The fetched file is disposed whether the value was sent or an exception was
                    ' logged.
                    If (Not (dr) Is Nothing) Then
                        dr.Dispose()
                        dr = Nothing
                    End If
                End Try
            End Sub

            ReadOnly Property CollectFolderOnly() As Boolean Implements IPrepareCollectable.CollectFolderOnly
                Get
                    ' Documents are collected, not only folders.
                    Return False
                End Get
            End Property

            Public Sub OnPrepareCollect() Implements IPrepareCollectable.OnPrepareCollect
                m_startIndex = 0
            End Sub

            ReadOnly Property RelativeUrl() As String Implements IPrepareCollectable.RelativeUrl
                Get
                    Return m_relativeUrl
                End Get
            End Property

            ReadOnly Property ViewGuid() As Guid Implements IPrepareCollectable.ViewGuid
                Get
                    Return Guid.Empty
                End Get
            End Property

            ReadOnly Property ViewQuery() As App.VersionHistory.HistoryOptions Implements IPrepareCollectable.ViewQuery
                Get
                    Return m_viewQuery
                End Get
            End Property

            ReadOnly Property ListGuid() As Guid Implements IPrepareCollectable.ListGuid
                Get
                    Return m_libraryListGuid
                End Get
            End Property

            ReadOnly Property Url() As String Implements IPrepareCollectable.Url
                Get
                    Return m_url
                End Get
            End Property

            Private m_fmeToolBar As ListCollectionFactory

            Private m_url As String = String.Empty

            Private m_relativeUrl As String = String.Empty

            Private m_libraryListGuid As Guid = Guid.Empty

            Private m_viewQuery As App.VersionHistory.HistoryOptions = Nothing

            Private m_startIndex As Integer = 0

            Private m_itemIndex As Integer = 0
        End Class
    End Class
End Namespace
