' Walks SharePoint site structure through the SOAP management services (areas, sub-webs, lists,
' views and list items) and passes each entry it finds to the request object's OnCollect callback.
' Each Collect method follows one pattern: build a service proxy, point it at the management URL
' derived from the request's Url, apply Me.Credentials and the cookie from _clientHelper, call the
' service, and dispose the proxy in Finally. A SoapException is logged and rethrown as
' AreaException. Other exceptions are logged and swallowed, except in CollectWebs, which rethrows
' them as well. BeginItemLoad instead hands list-item loading to a ListItemCollector and honours
' _clientHelper.Cancelled.
Imports System.Xml
Imports Pelvera.Office.SharePoint.Remoting
Imports App.Resources
Imports App.Text

Namespace App.SharePoint.Sync
Partial Public Class PageSearcher

#Region "2003 Methods Code"

    ''' <summary>
    ''' Reports each direct child of ReqObj.AreaGuid as an AreaInfo. Nothing is reported when the
    ''' guid is empty. There is no per-child Try, so a failure on one child ends the walk through
    ''' the general catch, and the children already reported stay reported.
    ''' </summary>
    Friend Sub CollectAreas(ByVal ReqObj As ICollectTarget)
        Dim vwssvc As AreaManagement.AreaService = Nothing

        Try
            vwssvc = New AreaManagement.AreaService()
            vwssvc.Url = SharePointRequestClient.BuildManagementUrl(ReqObj.Url, SharePointRequestClient.ManagementType.Area)
            vwssvc.Credentials = Me.Credentials
            Me._clientHelper.AttachCookie(vwssvc)
            ' The site URL is resolved once, before the loop, and every child's WebUrl is appended
            ' to it.
            Dim siteUrl As String = App.VersionHistory.SiteUrlHelper.ResolveSiteUrl(ReqObj.Url, Me._clientHelper)

            ' The empty-guid check comes after the proxy and site URL are set up. Returning here
            ' still runs Finally, so the proxy is disposed.
            If ReqObj.AreaGuid.Equals(Guid.Empty) Then
                Return
            End If

            ' GetSubAreas returns only guids, so each child costs one more GetAreaData round trip
            ' to get its name and web URL.
            Dim objectGuids() As Guid = vwssvc.GetSubAreas(ReqObj.AreaGuid)
            Dim objectGuid As Guid
            For Each objectGuid In objectGuids
                Dim childArea As AreaManagement.AreaData = vwssvc.GetAreaData(objectGuid)
                ' This is plain string concatenation with no separator added. For example, a site
                ' URL of "base" and a WebUrl of "/news" give "base/news".
                Dim childUrl As String = siteUrl & childArea.WebUrl

                ReqObj.OnCollect(New AreaInfo(objectGuid, childArea.AreaName, childUrl))
            Next

        Catch ex As System.Web.Services.Protocols.SoapException
            ' ex.Detail carries the SOAP fault detail. It is logged together with the request URL
            ' and the area guid before being wrapped as AreaException.
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cec(), ex.Message, ex.Detail.InnerText, ReqObj.Url, ReqObj.AreaGuid)
            Throw New App.VersionHistory.AreaException(Decompressor.ced(), ex)
        Catch ex As Exception
            ' Non-SOAP failures, such as a failed GetAreaData or a null AreaData, end the walk
            ' quietly. The caller then sees only the areas reported so far.
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cec(), ex.Message, ReqObj.Url, ReqObj.AreaGuid)
            Return
        Finally
            If vwssvc IsNot Nothing Then
                vwssvc.Dispose()
                vwssvc = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reports each web returned by GetWebCollection as a ScrapeResult built from two attributes of
    ''' its XML node. A null collection reports nothing and returns normally.
    ''' </summary>
    Friend Sub CollectWebs(ByVal ReqObj As ICollector)
        Dim oWebService As WebManagement.Webs = Nothing
        Dim oXmlWebs As XmlNode = Nothing
        Try
            oWebService = New WebManagement.Webs()
            oWebService.Url = SharePointRequestClient.BuildManagementUrl(ReqObj.Url, SharePointRequestClient.ManagementType.Web)
            oWebService.Credentials = Me.Credentials
            Me._clientHelper.AttachCookie(oWebService)

            oXmlWebs = oWebService.GetWebCollection()
            If Not oXmlWebs Is Nothing Then
                For Each oXmlWeb As XmlNode In oXmlWebs
                    Try
                        ' If either attribute is missing, .Value throws on Nothing. That web is
                        ' logged with its raw XML and skipped, and the loop continues with the
                        ' next one.
                        ReqObj.OnCollect(New ScrapeResult(oXmlWeb.Attributes(Decompressor.azu()).Value, oXmlWeb.Attributes(Decompressor.azv()).Value))
                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cdz(), ex.Message, oXmlWeb.OuterXml)
                        Continue For
                    End Try
                Next oXmlWeb
            End If

            Return
        Catch ex As System.Web.Services.Protocols.SoapException
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cea(), ex.Message, ex.Detail.InnerText, ReqObj.Url)
            Throw New App.VersionHistory.AreaException(Decompressor.ceb(), ex)
        Catch ex As Exception
            ' Unlike the other Collect methods, CollectWebs turns general failures into
            ' AreaException too, so callers must be ready for it on any error.
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cea(), ex.Message, ReqObj.Url)
            Throw New App.VersionHistory.AreaException(Decompressor.ceb(), ex)
        Finally
            If oWebService IsNot Nothing Then
                oWebService.Dispose()
                oWebService = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reports the lists of ReqObj.Url. With bCollectAll set, every list node is wrapped as-is in a
    ''' ListNode. Otherwise, each list's element from GetListElement is looked up and a ListInfo is
    ''' built from it, filtered by CollectLibrariesOnly and stopped early on cancellation.
    ''' </summary>
    Friend Sub CollectLists(ByVal ReqObj As ICollectHandler, Optional ByVal bCollectAll As Boolean = False)

        Dim oWebService As ListManagement.Lists = Nothing

        Try
            oWebService = New ListManagement.Lists()

            oWebService.Url = SharePointRequestClient.BuildManagementUrl(ReqObj.Url, SharePointRequestClient.ManagementType.List)
            oWebService.Credentials = Me.Credentials
            Me._clientHelper.AttachCookie(oWebService)
            Dim listsNode As XmlNode = oWebService.GetListCollection()

            ' The collect-all branch skips the cancellation check, the library filter and the
            ' per-list GetListElement calls, so it needs only the single GetListCollection
            ' request.
            If bCollectAll Then
                Try
                    For Each currentListNode As XmlNode In listsNode

                        Try
                            ' templateId is parsed but not used in this branch. A node whose
                            ' attribute is missing or not numeric therefore throws, gets logged
                            ' and is left out.
                            Dim templateId As Integer = CInt(currentListNode.Attributes(Decompressor.TextAt34838Len28()).Value)
                            ReqObj.OnCollect(New ListNode(currentListNode))
                        Catch ex As Exception
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cds(), Decompressor.cdt(), ex.Message)
                        End Try

                    Next
                Catch ex As Exception
                    ' Reached only if enumerating listsNode itself fails, for example when
                    ' GetListCollection returned Nothing. The method still returns normally.
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cdu(), ex.Message)
                End Try
                Return
            End If


            For Each currentListNode As XmlNode In listsNode

                Try

                    ' Cancellation is checked before each list. Exit For stops the walk and the
                    ' method returns normally, with the lists reported so far kept.
                    If Me._clientHelper.Cancelled Then
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cdv(), Decompressor.cdw())
                        Exit For
                    End If

                    Dim templateId As Integer = CInt(currentListNode.Attributes(Decompressor.TextAt34838Len28()).Value())

                    ' baseTemplate decides two things: whether the list passes the
                    ' CollectLibrariesOnly filter (value 1), and the library flag passed to
                    ' ListInfo.
                    Dim baseTemplate As Integer = CInt(currentListNode.Attributes(Decompressor.TextAt17132Len16()).Value)

                    Dim hiddenList As Boolean
                    ' The CBool conversion throws when the attribute is absent or not boolean,
                    ' which sends the node to the per-list catch and skips it.
                    hiddenList = CBool(currentListNode.Attributes(Decompressor.bbm()).Value)

                    ' When CollectLibrariesOnly is False, every list passes. When it is True, only
                    ' lists whose baseTemplate is 1 go on to the lookup.
                    If (Not ReqObj.CollectLibrariesOnly) OrElse (baseTemplate = 1) Then

                        Dim listElement As XmlElement = Nothing

                        Try
                            ' Each list costs an extra GetListElement call keyed by the guid in
                            ' its node. A failed lookup is logged, including the inner message if
                            ' there is one, and leaves listElement as Nothing, so the list is
                            ' skipped without aborting the walk.
                            listElement = Me.GetListElement(ReqObj.Url, New Guid(currentListNode.Attributes(Decompressor.axl()).Value()))
                        Catch ex As Exception
                            listElement = Nothing
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cdx(), ex.Message)
                            If ex.InnerException IsNot Nothing Then
                                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cdx(), ex.InnerException.Message)
                            End If
                        End Try

                        If listElement IsNot Nothing Then

                            Dim listUrl As String = Decompressor.ayd()
                            ' The list URL comes from the element's own attribute when it is
                            ' present. Otherwise it is derived by trimming the trailing path
                            ' segment off the other URL attribute, which is also passed separately
                            ' to ListInfo.
                            If listElement.HasAttribute(Decompressor.TextAt28644Len20()) Then
                                listUrl = listElement.Attributes(Decompressor.TextAt28644Len20()).Value
                            Else
                                listUrl = SharePointRequestClient.TrimTrailingPath(listElement.Attributes(Decompressor.TextAt14426Len20()).Value)
                            End If

                            ' Values come from two sources: the name and guid from the collection
                            ' node, and the remaining attributes from the fuller element returned
                            ' by GetListElement.
                            ReqObj.OnCollect(New ListInfo(currentListNode.Attributes(Decompressor.azu()).Value, currentListNode.Attributes(Decompressor.axl()).Value, listElement.Attributes(Decompressor.axp()).Value, listElement.Attributes(Decompressor.TextAt14426Len20()).Value, listUrl, baseTemplate = 1, templateId))
                        End If
                    End If
                Catch ex As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cdv(), Decompressor.ccy(), ex.Message, currentListNode.OuterXml)
                    Continue For
                End Try
            Next currentListNode

            Return
        Catch ex As System.Web.Services.Protocols.SoapException
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cdv(), ex.Message, ex.Detail.InnerText)
            Throw New App.VersionHistory.AreaException(Decompressor.cdy(), ex)
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cdv(), ex.Message)
            Return
        Finally
            If oWebService IsNot Nothing Then
                oWebService.Dispose()
                oWebService = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reports the views of ReqObj.ListGuid. With bCollectAll set, each view element is wrapped in
    ''' FolderData. Otherwise, hidden views are filtered out and a ListData is built from selected
    ''' attributes.
    ''' </summary>
    Friend Sub CollectViews(ByVal ReqObj As ICollectBase, Optional ByVal bCollectAll As Boolean = False)

        Dim oWebService As ViewManagement.Views = Nothing

        Dim oXmlViews As XmlNode = Nothing


        Try
            oWebService = New ViewManagement.Views()
            oWebService.Url = SharePointRequestClient.BuildManagementUrl(ReqObj.Url, SharePointRequestClient.ManagementType.View)
            oWebService.Credentials = Me.Credentials
            Me._clientHelper.AttachCookie(oWebService)

            oXmlViews = oWebService.GetViewCollection(ReqObj.ListGuid.ToString())

            If bCollectAll Then

                ' The loop variable is typed XmlElement, so a child node of any other kind fails
                ' the cast outside the inner Try. That ends the whole walk through the outer
                ' catch.
                For Each oXmlView As XmlElement In oXmlViews

                    Try
                        ReqObj.OnCollect(New FolderData(oXmlView))
                    Catch ex As Exception

                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cdp(), Decompressor.cdq(), ex.Message)
                        Continue For
                    End Try

                Next oXmlView
                Return
            End If


            For Each oXmlView As XmlElement In oXmlViews
                Try

                    ' This is the same attribute CollectLists reads as hiddenList. A view is kept
                    ' when the attribute is absent or converts to False.
                    If Not oXmlView.HasAttribute(Decompressor.bbm()) OrElse Not CBool(oXmlView.Attributes(Decompressor.bbm()).Value()) Then

                        Dim isTitle As Boolean = False

                        ' isTitle stays False unless the attribute exists and exactly equals the
                        ' comparison text.
                        If oXmlView.HasAttribute(Decompressor.bbo()) Then
                            isTitle = (oXmlView.Attributes(Decompressor.bbo()).Value = Decompressor.bbp())
                        End If

                        ' The third argument records only whether the attribute is present, not
                        ' its value. A missing name or id attribute throws and skips just this
                        ' view.
                        ReqObj.OnCollect(New ListData(oXmlView.Attributes(Decompressor.bbl()).Value, oXmlView.Attributes(Decompressor.axm()).Value, oXmlView.HasAttribute(Decompressor.bbn()), isTitle))
                    End If

                Catch ex As Exception

                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cdp(), Decompressor.ccy(), ex.Message)
                    Continue For
                End Try
            Next oXmlView

            Return
        Catch ex As System.Web.Services.Protocols.SoapException
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cdp(), ex.Message, ex.Detail.InnerText)
            Throw New App.VersionHistory.AreaException(Decompressor.cdr(), ex)
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cdp(), ex.Message)
            Return
        Finally
            If oWebService IsNot Nothing Then
                oWebService.Dispose()
                oWebService = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Hands list-item loading to a ListItemCollector bound to _clientHelper and reqObj. The
    ''' collector is stored in _currentLoader before it is started, and it is started only when no
    ''' cancellation is pending. bCollectAll is not read here.
    ''' </summary>
    Friend Sub BeginItemLoad(ByVal reqObj As IPrepareCollectable, Optional ByVal bCacheListItems As Boolean = True, Optional ByVal bCollectAll As Boolean = False)

        Dim results As ListItemCollector = Nothing

        Try
            results = New ListItemCollector(Me._clientHelper, reqObj, bCacheListItems)
            ' The collector is published before Start, so _currentLoader refers to it while Start
            ' is running.
            Me._currentLoader = results

            If Not Me._clientHelper.Cancelled Then

                results.Start()
            End If

        Catch ex As System.Exception
            ' Failures are logged, including the inner exception's message and stack trace, and
            ' are not rethrown. The caller gets no signal that loading failed.
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt6576Len30(), ex.Message, If(ex.InnerException IsNot Nothing, ex.InnerException.Message, String.Empty), If(ex.InnerException IsNot Nothing, ex.InnerException.StackTrace, String.Empty))
        Finally
            ' The collector is disposed as soon as Start returns or throws, but _currentLoader is
            ' not cleared.
            If results IsNot Nothing Then
                results.Dispose()
                results = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Pages through GetListItems for ReqObj.ListGuid, following the paging attribute until it
    ''' disappears. Each page's rows are copied into batch elements, and the page counts are summed
    ''' into overallRowLimit. At the end, one CollectItem is reported, built from the first row of
    ''' the first batch and stamped with the total.
    ''' </summary>
    Friend Sub CollectListItems(ByVal ReqObj As IPrepareCollectable)

        Dim relativeUrl As String = Nothing
        Dim xnViewQuery As XmlElement = Nothing
        Dim overallRowLimit As Integer
        Dim ListService As ListManagement.Lists = Nothing
        Dim retXmlDoc As XmlDocument
        Dim ndListQuery As XmlElement
        Dim zXmlDoc As XmlDocument
        Dim oList_ As XmlElement
        Dim retCamlDoc As XmlDocument
        Dim rowLimitNode As XmlElement
        Dim oResult As SiteDataManagement.SiteData = Nothing
        Dim denyFilter As XmlElement = Nothing
        Dim ViewService As ViewManagement.Views = Nothing
        Dim vCamlSection As XmlElement
        Dim oBatch As XmlElement
        Dim nextExists As Boolean
        Dim viewGuid As String

        retXmlDoc = New XmlDocument
        ndListQuery = retXmlDoc.CreateElement(Decompressor.TextAt21824Len24())
        zXmlDoc = New XmlDocument
        retCamlDoc = New XmlDocument
        ' retCamlDoc only serves as an owner document for rowLimitNode and the batch elements.
        ' rowLimitNode is never added to that document's tree.
        retCamlDoc.LoadXml(Decompressor.TextAt5266Len106())
        rowLimitNode = retCamlDoc.CreateElement(Decompressor.TextAt5346Len22())

        Try
            ListService = New ListManagement.Lists()

            ListService.Url = SharePointRequestClient.BuildManagementUrl(ReqObj.Url, SharePointRequestClient.ManagementType.List)

            ListService.Credentials = Me.Credentials
            Me._clientHelper.AttachCookie(ListService)

            ' An empty RelativeUrl is resolved through the collector's GetListElement, which costs
            ' one extra request before paging starts.
            If ReqObj.RelativeUrl = String.Empty Then
                relativeUrl = Me._clientHelper.Collector.GetListElement(ReqObj.Url, ReqObj.ListGuid).Attributes(Decompressor.TextAt14426Len20()).Value
            Else
                relativeUrl = ReqObj.RelativeUrl
            End If

            ' Without a ViewQuery, the query and view-field arguments stay Nothing. The filter
            ' text is then not added to the query options.
            If Not ReqObj.ViewQuery Is Nothing Then

                xnViewQuery = retXmlDoc.CreateElement(Decompressor.ave())
                ' A blank label falls back to a fixed query fragment, so the query element always
                ' gets content when a ViewQuery exists.
                If ReqObj.ViewQuery.Label.Trim = String.Empty Then
                    xnViewQuery.InnerXml = Decompressor.cdj()
                Else
                    xnViewQuery.InnerXml = ReqObj.ViewQuery.Label
                End If

                ' A non-blank SortField becomes the element passed in the view-fields slot of
                ' GetListItems.
                If ReqObj.ViewQuery.SortField.Trim() <> String.Empty Then
                    denyFilter = retXmlDoc.CreateElement(Decompressor.bbs())
                    denyFilter.InnerXml = ReqObj.ViewQuery.SortField
                End If

                If ReqObj.ViewQuery.FilterText.Trim() <> String.Empty Then
                    ndListQuery.InnerXml &= Decompressor.cdk() & ReqObj.ViewQuery.FilterText.Trim() & Decompressor.cdl()
                End If

            Else
                xnViewQuery = Nothing

            End If

            nextExists = True

            viewGuid = ""

            overallRowLimit = 0
            ' viewGuid is computed here but not passed to GetListItems, which receives Nothing for
            ' the view name.
            If Object.Equals(ReqObj.ViewGuid, Guid.Empty) Then
                viewGuid = String.Empty
            Else
                viewGuid = ReqObj.ViewGuid.ToString()
            End If

            Do While (nextExists)
                ' Each pass appends the URL fragment to whatever the query options already hold.
                ' That is the filter fragment on the first pass and the paging fragment on later
                ' passes.
                ndListQuery.InnerXml &= Decompressor.TextAt13618Len16() & relativeUrl & Decompressor.cdm()

                ' The arguments are, in order: list guid, view name, query, view fields, row
                ' limit, query options and web id. Only the list, query, view-field and option
                ' arguments are supplied.
                oList_ = ListService.GetListItems(ReqObj.ListGuid.ToString(), Nothing, xnViewQuery, denyFilter, Nothing, ndListQuery, Nothing)

                ' The returned element is reparsed into zXmlDoc behind a fixed prefix, so its data
                ' section can be read as a child of the document element.
                zXmlDoc.LoadXml(Decompressor.TextAt5266Len78() & oList_.OuterXml)

                vCamlSection = zXmlDoc.DocumentElement(Decompressor.TextAt6956Len14())

                ' The page's count attribute is a string that is implicitly converted and added.
                ' For example, pages of 100, 100 and 37 rows give a total of 237.
                overallRowLimit += vCamlSection.Attributes(Decompressor.TextAt10384Len18()).Value

                oBatch = retCamlDoc.CreateElement(Decompressor.TextAt6956Len14())

                ' The rows are copied by InnerXml string rather than by node, because nodes from
                ' zXmlDoc cannot be appended to an element owned by retCamlDoc without importing
                ' them.
                oBatch.InnerXml = vCamlSection.InnerXml

                rowLimitNode.AppendChild(oBatch)

                ' A present paging attribute means more rows remain, so its token is carried into
                ' the next request. Its absence ends the loop.
                If vCamlSection.HasAttribute(Decompressor.TextAt7576Len60()) Then
                    Dim pagingInfo As String = vCamlSection.Attributes(Decompressor.TextAt7576Len60()).Value

                    ' The token is HTML-encoded before being embedded in the options markup, so
                    ' that characters such as ampersands do not break the XML when InnerXml is
                    ' parsed.
                    pagingInfo = System.Web.HttpUtility.HtmlEncode(pagingInfo)
                    pagingInfo = TextEncoder.FormatValue("" & pagingInfo & "")

                    pagingInfo = (Decompressor.TextAt8806Len78() & pagingInfo & Decompressor.ayf())

                    ' Assigning InnerXml replaces the earlier options, including any filter
                    ' fragment, with just the paging fragment.
                    ndListQuery.InnerXml = pagingInfo
                    nextExists = True
                Else
                    nextExists = False
                End If

            Loop


            ' Both loops exit after their first pass, so only one item is reported. Its ItemCount
            ' carries the total across all pages. If the first batch has no rows, nothing is
            ' reported.
            For Each oBatch In rowLimitNode.ChildNodes

                For Each oItem As XmlElement In oBatch.ChildNodes

                    Dim myItem As CollectItem = New CollectItem(oItem)
                    myItem.ItemCount = overallRowLimit
                    ReqObj.OnCollect(myItem)

                    Exit For
                Next oItem

                Exit For
            Next oBatch


            Return
        Catch ex As System.Web.Services.Protocols.SoapException

            ' The log input joins the request URL, the requested relative URL, the resolved
            ' relative URL and the view query XML, separated by a fixed delimiter, so the request
            ' can be reconstructed from the log.
            Dim logParts As String() = {ReqObj.Url, Decompressor.TextAt12544Len4(), ReqObj.RelativeUrl, Decompressor.TextAt12544Len4(), relativeUrl, Decompressor.TextAt12544Len4(), If(xnViewQuery IsNot Nothing, xnViewQuery.OuterXml, String.Empty)}
            Dim strLogInput As String = String.Concat(logParts)

            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cdn(), strLogInput, ex.Message, ex.Detail.InnerText)
            Throw New App.VersionHistory.AreaException(Decompressor.cdo(), ex)
        Catch ex As Exception

            Dim logParts As String() = {ReqObj.Url, Decompressor.TextAt12544Len4(), ReqObj.RelativeUrl, Decompressor.TextAt12544Len4(), relativeUrl, Decompressor.TextAt12544Len4(), If(xnViewQuery IsNot Nothing, xnViewQuery.OuterXml, String.Empty)}
            Dim strLogInput As String = String.Concat(logParts)

            ' Non-SOAP failures, including XML parse errors on a page, are logged and swallowed,
            ' so nothing is reported to ReqObj.
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cdn(), strLogInput, ex.Message)
            Return
        Finally
            If ListService IsNot Nothing Then
                ListService.Dispose()
                ListService = Nothing
            End If
            retXmlDoc = Nothing
            zXmlDoc = Nothing
            retCamlDoc = Nothing
            ndListQuery = Nothing
            oList_ = Nothing
            rowLimitNode = Nothing
        End Try
    End Sub
#End Region

End Class
End Namespace
