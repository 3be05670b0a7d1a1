Imports System.Collections
Imports System.Net
Imports System.Reflection
Imports System.Runtime.Serialization
Imports App.SharePoint.Sync
Imports App.VersionHistory
Imports Pelvera.Office.SharePoint.Remoting.PeopleManagement
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement
Imports Xunit

''' <summary>
''' Part 006 jobs against a local SOAP endpoint. The library's string table has no blob, so a
''' job stops where the code first reads one of its texts (an XML name, a log source, an RPC
''' envelope, an operation name); each test says where.
''' </summary>
Public Class Part006Tests

    ''' <summary>
    ''' Default XML namespace of the canned SharePoint web service responses below; the portal area
    ''' replies in the sub-area test use their own namespace instead.
    ''' </summary>
    Private Const Sp As String = "http://schemas.microsoft.com/sharepoint/soap/"

    ''' <summary>
    ''' Each call builds a new client instance, so no client object is shared between tests or
    ''' between the requests of one test, except where a test keeps one on purpose.
    ''' </summary>
    Private Shared Function NewClient() As SharePointRequestClient
        Return New SharePointRequestClient(New NetworkCredential("jdoe", "secret", "DOM"), "tests")
    End Function

    ''' <summary>
    ''' Records what a collect request hands back.
    ''' </summary>
    Private Class Collector
        Implements ICollector, ICollectBase, ICollectTarget, ListItemBase, IPrincipalSearchCriteria, IItemCollection

        ''' <summary>
        ''' Every result handed to OnCollect, in arrival order; tests cast each entry to the
        ''' concrete type their request kind produces, such as PrincipalResult, FolderData, AreaInfo
        ''' or AttachmentInfo.
        ''' </summary>
        Public ReadOnly Results As New List(Of CollectResult)
        ''' <summary>
        ''' Returned as Url for every implemented interface; its path becomes the prefix of the
        ''' recorded request, e.g. Root &amp; "/sites/team" gives
        ''' "/sites/team/_vti_bin/people.asmx".
        ''' </summary>
        Public Address As String
        ''' <summary>
        ''' Left at Guid.Empty, CollectSubArea only resolves the site collection, as the second half
        ''' of the sub-area test checks.
        ''' </summary>
        Public Area As Guid
        ''' <summary>
        ''' Exposed both as a Guid and as text, so the one value serves every interface that asks
        ''' for a list id.
        ''' </summary>
        Public List As Guid

        ''' <summary>
        ''' One method implements OnCollect for five interfaces, so the same object can be passed as
        ''' the target of any request kind used here.
        ''' </summary>
        Public Sub OnCollect(ByVal result As CollectResult) Implements ICollector.OnCollect, ICollectBase.OnCollect, ICollectTarget.OnCollect, ListItemBase.OnCollect, IItemCollection.OnCollect
            Results.Add(result)
        End Sub

        Public ReadOnly Property Url() As String Implements ICollector.Url, ICollectBase.Url, ICollectTarget.Url, ListItemBase.Url, IItemCollection.Url
            Get
                Return Address
            End Get
        End Property

        ''' <summary>
        ''' Only ICollectTarget asks for an area, and only the sub-area test sets one.
        ''' </summary>
        Public ReadOnly Property AreaGuid() As Guid Implements ICollectTarget.AreaGuid
            Get
                Return Area
            End Get
        End Property

        Public ReadOnly Property ListGuid() As Guid Implements ICollectBase.ListGuid, IItemCollection.ListGuid
            Get
                Return List
            End Get
        End Property

        ''' <summary>
        ''' ListItemBase wants the list id as a string, so the Guid is formatted with ToString(),
        ''' the default hyphenated form without braces.
        ''' </summary>
        Public ReadOnly Property ListGuidText() As String Implements ListItemBase.ListGuid
            Get
                Return List.ToString()
            End Get
        End Property

        ''' <summary>
        ''' The text form of ItemID; the attachments test expects it verbatim in listItemID.
        ''' </summary>
        Public ReadOnly Property ListItemID() As String Implements ListItemBase.ListItemID
            Get
                Return "7"
            End Get
        End Property

        ''' <summary>
        ''' The people test expects this value in the searchText element of the request body.
        ''' </summary>
        Public ReadOnly Property SearchText() As String Implements IPrincipalSearchCriteria.SearchText
            Get
                Return "doe"
            End Get
        End Property

        Public ReadOnly Property PrincipalType() As SPPrincipalType Implements IPrincipalSearchCriteria.PrincipalType
            Get
                Return SPPrincipalType.User
            End Get
        End Property

        ''' <summary>
        ''' The people test expects this value in the maxResults element of the request body.
        ''' </summary>
        Public ReadOnly Property MaxSearchResult() As Integer Implements IPrincipalSearchCriteria.MaxSearchResult
            Get
                Return 10
            End Get
        End Property

        ''' <summary>
        ''' The versions test expects this path as the fileName of the GetVersions request.
        ''' </summary>
        Public ReadOnly Property RelativeUrl() As String Implements IItemCollection.RelativeUrl
            Get
                Return "Shared Documents/a.doc"
            End Get
        End Property

        Public ReadOnly Property ServerRelativeUrl() As String Implements IItemCollection.ServerRelativeUrl
            Get
                Return "/sites/team"
            End Get
        End Property

        ''' <summary>
        ''' Kept equal to ListItemID, so both forms name the same item.
        ''' </summary>
        Public ReadOnly Property ItemID() As Integer Implements IItemCollection.ItemID
            Get
                Return 7
            End Get
        End Property
    End Class

    ' The web and the site collection of a page, through webs.asmx and sitedata.asmx.
    <Fact>
    Public Sub UrlHelpersResolveWebSiteAndRelativePath()
        Using server As New Part006SoapServer()
            ' The web is reported as "/sites/team/sub", one level below the site collection that
            ' GetSiteAndWeb reports.
            server.Answer("WebUrlFromPageUrl", "<WebUrlFromPageUrlResponse xmlns=""" & Sp & """><WebUrlFromPageUrlResult>" & server.Root & "/sites/team/sub</WebUrlFromPageUrlResult></WebUrlFromPageUrlResponse>")
            server.Answer("GetSiteAndWeb", "<GetSiteAndWebResponse xmlns=""" & Sp & """><GetSiteAndWebResult>0</GetSiteAndWebResult><strSite>" & server.Root & "/sites/team</strSite><strWeb>" & server.Root & "/sites/team/sub</strWeb></GetSiteAndWebResponse>")
            Dim client As SharePointRequestClient = NewClient()
            Dim page As String = server.Root & "/sites/team/sub/Pages/home.aspx"

            ' Root is read from the server after it starts, so the canned answers carry absolute
            ' URLs on the same random port the client calls.
            Assert.Equal(server.Root & "/sites/team/sub", SiteUrlHelper.ResolveWebUrl(page, client))
            Assert.Equal(server.Root & "/sites/team", SiteUrlHelper.ResolveSiteUrl(page, client))
            ' Worked example: the web "/sites/team/sub" taken relative to the site "/sites/team"
            ' leaves "/sub", keeping its leading slash.
            Assert.Equal("/sub", SiteUrlHelper.ResolveRelativePath(page, client))
            ' Each service is addressed below the given address, with the path of its settings URL.
            Assert.Equal("/sites/team/sub/Pages/home.aspx/_vti_bin/webs.asmx WebUrlFromPageUrl", server.Asked()(0))
            ' Only the first two recorded requests are checked: the webs call comes before the
            ' sitedata call.
            Assert.Equal("/sites/team/sub/Pages/home.aspx/_vti_bin/sitedata.asmx GetSiteAndWeb", server.Asked()(1))
        End Using
    End Sub

    ' People search; every principal carries the number found.
    <Fact>
    Public Sub PeopleSearchReportsEachPrincipalWithTheTotal()
        Using server As New Part006SoapServer()
            ' Two principals are returned, so the total carried by each result should be 2.
            server.Answer("SearchPrincipals", "<SearchPrincipalsResponse xmlns=""" & Sp & """><SearchPrincipalsResult>" &
                "<PrincipalInfo><AccountName>DOM\jdoe</AccountName><UserInfoID>5</UserInfoID><DisplayName>John Doe</DisplayName><IsResolved>true</IsResolved><PrincipalType>User</PrincipalType></PrincipalInfo>" &
                "<PrincipalInfo><AccountName>DOM\adoe</AccountName><UserInfoID>6</UserInfoID><DisplayName>Ann Doe</DisplayName><IsResolved>true</IsResolved><PrincipalType>User</PrincipalType></PrincipalInfo>" &
                "</SearchPrincipalsResult></SearchPrincipalsResponse>")
            Dim search As New Collector With {.Address = server.Root & "/sites/team"}

            NewClient().ExecuteRequest(RequestType.SearchPrincipals, search, False)

            ' One result is reported per PrincipalInfo element, and TotalCount repeats the number
            ' of elements found in the same reply.
            Assert.Equal(2, search.Results.Count)
            Dim first = CType(search.Results(0), PrincipalResult)
            Assert.Equal("DOM\jdoe", first.Principal.AccountName)
            Assert.Equal(2, first.TotalCount)
            Assert.Equal(1, first.ResultKind)
            ' The search text and the maximum come from the Collector's IPrincipalSearchCriteria
            ' members.
            Assert.Contains("<searchText>doe</searchText>", server.Bodies(0))
            Assert.Contains("<maxResults>10</maxResults>", server.Bodies(0))
            ' The people service is addressed below the collector's "/sites/team" path.
            Assert.Equal("/sites/team/_vti_bin/people.asmx SearchPrincipals", server.Asked()(0))
        End Using
    End Sub

    ' Opening a session resolves the web of the address over the wire, then asks the
    ' server's version by RPC, whose envelope, method and tag names are hidden strings: the job
    ' stops there (String.Format gets no format). The jobs that start from an opened web (find
    ' by URL, folder contents, documents, list items, lists, sub-webs, profiles) stop at the
    ' same point. Forms sign-in is skipped: the authentication proxy's operation names are
    ' hidden too.
    <Fact>
    Public Sub OpenSessionResolvesTheWebThenStopsAtTheHiddenVersionRequest()
        Using server As New Part006SoapServer()
            server.Answer("WebUrlFromPageUrl", "<WebUrlFromPageUrlResponse xmlns=""" & Sp & """><WebUrlFromPageUrlResult>" & server.Root & "/sites/team</WebUrlFromPageUrlResult></WebUrlFromPageUrlResponse>")
            ' Starts as Nothing; OpenSession fills this ByRef argument before the exception, which
            ' the assertion after the throw relies on.
            Dim relativeUrl As String = Nothing

            Dim stop1 = Assert.Throws(Of ArgumentNullException)(Sub() NewClient().OpenSession(server.Root & "/sites/team/Docs", relativeUrl))

            ' Checking the stack trace pins the stop to this exact read, so an
            ' ArgumentNullException raised anywhere else would fail the test.
            Assert.Contains("ServiceClient.ReadRectangle", stop1.StackTrace)
            ' Worked example: the address "/sites/team/Docs" minus the web "/sites/team" leaves
            ' "Docs", without the leading slash that ResolveRelativePath keeps.
            Assert.Equal("Docs", relativeUrl)
            ' Exactly one request is expected, so nothing after resolving the web may reach the
            ' server.
            Assert.Equal({"/sites/team/Docs/_vti_bin/webs.asmx WebUrlFromPageUrl"}, server.Asked())
        End Using
    End Sub

    ' The views of a list, each as its raw view element.
    <Fact>
    Public Sub ViewCollectionReportsEveryViewElement()
        Using server As New Part006SoapServer()
            ' The second view carries Hidden="TRUE", and the count check below shows it is still
            ' reported.
            server.Answer("GetViewCollection", "<GetViewCollectionResponse xmlns=""" & Sp & """><GetViewCollectionResult><Views>" &
                "<View Name=""{11111111-1111-1111-1111-111111111111}"" DisplayName=""All Documents"" DefaultView=""TRUE"" />" &
                "<View Name=""{22222222-2222-2222-2222-222222222222}"" DisplayName=""Hidden"" Hidden=""TRUE"" />" &
                "</Views></GetViewCollectionResult></GetViewCollectionResponse>")
            ' A fresh Guid each run, so the listName assertion cannot pass against a fixed value.
            Dim views As New Collector With {.Address = server.Root & "/sites/team", .List = Guid.NewGuid()}

            NewClient().ExecuteRequest(RequestType.CollectViewWithXmlResult, views, False)

            Assert.Equal(2, views.Results.Count)
            ' FolderData.Node exposes the raw View element, so attributes are read straight from
            ' the server's XML.
            Assert.Equal("All Documents", CType(views.Results(0), FolderData).Node.GetAttribute("DisplayName"))
            ' The list id is sent in the same ToString() form that ListGuidText returns.
            Assert.Contains("<listName>" & views.List.ToString() & "</listName>", server.Bodies(0))
            Assert.Equal("/sites/team/_vti_bin/views.asmx GetViewCollection", server.Asked()(0))
        End Using
    End Sub

    ' File versions. GetVersions goes out; matching the versions to the RPC records starts
    ' with a hidden path prefix, and the failure is logged under a hidden log source: stops there.
    <Fact>
    Public Sub FileVersionsStopAfterGetVersionsAtAHiddenPrefix()
        Using server As New Part006SoapServer()
            server.Answer("GetVersions", "<GetVersionsResponse xmlns=""" & Sp & """><GetVersionsResult><results><result version=""1.0"" /></results></GetVersionsResult></GetVersionsResponse>")
            Dim versions As New Collector With {.Address = server.Root & "/sites/team"}

            ' The GetVersions call completes first, so the NullReferenceException comes from the
            ' processing that follows it.
            Dim stop7 = Assert.Throws(Of NullReferenceException)(Sub() NewClient().ExecuteRequest(RequestType.CollectFileVersions, versions, False))

            ' The stack-trace check tells this stop apart from any other null reference in the
            ' job.
            Assert.Contains("Decompressor.TextAt11648Len36", stop7.StackTrace)

            ' No version is reported, because the job stops before any result is handed back.
            Assert.Empty(versions.Results)
            ' The file name sent is the Collector's RelativeUrl.
            Assert.Contains("<fileName>Shared Documents/a.doc</fileName>", server.Bodies(0))
            Assert.Equal("/sites/team/_vti_bin/versions.asmx GetVersions", server.Asked()(0))
        End Using
    End Sub

    ' The users of a web. The user and group proxy invokes its operations by hidden names,
    ' so nothing reaches the server.
    <Fact>
    Public Sub GroupUsersStopBeforeTheWireAtHiddenOperationNames()
        Using server As New Part006SoapServer()
            ' GroupUserScope is a separate interface, so this test uses its own small target class
            ' rather than Collector.
            Dim scope As New UserScope With {.Address = server.Root & "/sites/team"}

            ' ThrowsAny leaves the exception type open; only the method in the stack trace is
            ' pinned.
            Dim stop8 = Assert.ThrowsAny(Of Exception)(Sub() NewClient().ExecuteRequest(RequestType.CollectGroupUsers, scope, False))

            Assert.Contains("UserGroup.GetUserCollectionFromWeb", stop8.StackTrace)

            ' An empty request log proves that the stop happens before any HTTP call is made.
            Assert.Empty(server.Asked())
        End Using
    End Sub

    ''' <summary>
    ''' A minimal GroupUserScope: results are dropped, the name is empty, and the scope is a web of
    ''' the 2007 family.
    ''' </summary>
    Private Class UserScope
        Implements GroupUserScope

        Public Address As String

        ''' <summary>
        ''' Results are discarded, because the test expects the job to stop before anything is
        ''' collected.
        ''' </summary>
        Public Sub OnCollect(ByVal result As CollectResult) Implements GroupUserScope.OnCollect
        End Sub

        Public ReadOnly Property Url() As String Implements GroupUserScope.Url
            Get
                Return Address
            End Get
        End Property

        Public ReadOnly Property Name() As String Implements GroupUserScope.Name
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property Type() As PageSearcher.DefinitionType Implements GroupUserScope.Type
            Get
                Return PageSearcher.DefinitionType.Web
            End Get
        End Property

        Public ReadOnly Property Family() As Pelvera.Office.SharePoint.Remoting.SPVersionFamily Implements GroupUserScope.Family
            Get
                Return Pelvera.Office.SharePoint.Remoting.SPVersionFamily.SharePoint2007
            End Get
        End Property
    End Class

    ' A SharePoint 2003 role's rights become base permissions for the copy: the full mask
    ' stays full, and otherwise each right that is wholly present adds its permissions.
    <Fact>
    Public Sub RightsMapToBasePermissions()
        ' The full mask is checked on its own, separately from the right-by-right mapping.
        Assert.Equal(Pelvera.Office.SharePoint.Remoting.SPBasePermissions.FullMask, PermissionParser.ToBasePermissions(Pelvera.Office.SharePoint.Remoting.SPRights.FullMask))
        Assert.Equal(Pelvera.Office.SharePoint.Remoting.SPBasePermissions.EmptyMask, PermissionParser.ToBasePermissions(Pelvera.Office.SharePoint.Remoting.SPRights.EmptyMask))
        Dim both As Pelvera.Office.SharePoint.Remoting.SPRights = Pelvera.Office.SharePoint.Remoting.SPRights.AddListItems Or Pelvera.Office.SharePoint.Remoting.SPRights.ApplyStyleSheets
        ' Worked example: AddListItems Or ApplyStyleSheets maps to the same two base permissions,
        ' combined with Or.
        Assert.Equal(Pelvera.Office.SharePoint.Remoting.SPBasePermissions.AddListItems Or Pelvera.Office.SharePoint.Remoting.SPBasePermissions.ApplyStyleSheets, PermissionParser.ToBasePermissions(both))
    End Sub

    ' Copying a list: a column's update schema carries the source's definition (a safe copy keeps
    ' the target's own), and the list version that an update returns is kept as a number.
    <Fact>
    Public Sub ColumnCopiesAndListUpdatesKeepTheirValues()
        Dim target As SharePointField = Column("Old"), source As SharePointField = Column("New")
        ' Equivalent copy: the schema takes the source's display name "New" and its choices.
        Dim update As Pelvera.Office.SharePoint.Remoting.Schema.FieldUpdateSchema = target.GetUpdateSchema(source, RemoteObjectCopyType.Equivalent)
        Assert.Equal("New", update.DisplayName)
        Assert.Equal({"A"}, update.Choices)
        ' DataLossSafe keeps the target's "Old".
        Assert.Equal("Old", target.GetUpdateSchema(source, RemoteObjectCopyType.DataLossSafe).DisplayName)

        ' GetUninitializedObject skips every constructor, so no connection is needed and all
        ' fields start at their defaults.
        Dim list = CType(FormatterServices.GetUninitializedObject(GetType(SharePointList)), SharePointList)
        ' The private ApplyListProperties is invoked by reflection with Version given as the
        ' string "3".
        GetType(SharePointList).GetMethod("ApplyListProperties", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {New Pelvera.Office.SharePoint.Remoting.Schema.ListPropertiesSchema With {.Version = "3"}})
        ' The string "3" is kept as the integer 3.
        Assert.Equal(3, list.Version)
    End Sub

    ''' <summary>
    ''' Builds a field without running its constructor and sets three private fields by name. If a
    ''' field is renamed, GetField returns Nothing and SetValue then fails with a
    ''' NullReferenceException.
    ''' </summary>
    Private Shared Function Column(ByVal displayName As String) As SharePointField
        Dim field = CType(FormatterServices.GetUninitializedObject(GetType(SharePointField)), SharePointField)
        GetType(SharePointField).GetField("m_strFieldInternalName", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(field, "Col")
        GetType(SharePointField).GetField("m_strFieldDisplayName", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(field, displayName)
        GetType(SharePointField).GetField("m_strChoices", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(field, New Specialized.StringCollection From {"A"})
        Return field
    End Function

    ' The sub-areas of a portal area, each with its web address below the site collection.
    <Fact>
    Public Sub SubAreasAreCollectedBelowTheSiteCollection()
        Using server As New Part006SoapServer()
            ' Namespace of the portal area service responses, used in place of Sp.
            Const Area As String = "http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/"
            ' A fixed id, so the reported area can be compared with it.
            Dim child As New Guid("33333333-3333-3333-3333-333333333333")
            ' Site and web are both Root, so area URLs are joined directly under the server root.
            server.Answer("GetSiteAndWeb", "<GetSiteAndWebResponse xmlns=""" & Sp & """><GetSiteAndWebResult>0</GetSiteAndWebResult><strSite>" & server.Root & "</strSite><strWeb>" & server.Root & "</strWeb></GetSiteAndWebResponse>")
            server.Answer("GetSubAreas", "<GetSubAreasResponse xmlns=""" & Area & """><GetSubAreasResult><guid>" & child.ToString() & "</guid></GetSubAreasResult></GetSubAreasResponse>")
            server.Answer("GetAreaData", "<GetAreaDataResponse xmlns=""" & Area & """><GetAreaDataResult><AreaID>" & child.ToString() & "</AreaID><AreaName>News</AreaName><WebUrl>/News</WebUrl></GetAreaDataResult></GetAreaDataResponse>")
            ' A non-empty area id makes the job go past resolving the site collection.
            Dim areas As New Collector With {.Address = server.Root, .Area = Guid.NewGuid()}

            NewClient().ExecuteRequest(RequestType.CollectSubArea, areas, False)

            ' Assert.Single requires exactly one reported area, matching the one guid in
            ' GetSubAreas.
            Dim news = CType(Assert.Single(areas.Results), AreaInfo)
            Assert.Equal(child, news.Id)
            Assert.Equal("News", news.Title)
            ' Worked example: the relative WebUrl "/News" joined under the site collection Root
            ' gives Root & "/News".
            Assert.Equal(server.Root & "/News", news.Url)

            ' Without an area id only the site collection is resolved.
            Dim none As New Collector With {.Address = server.Root}
            NewClient().ExecuteRequest(RequestType.CollectSubArea, none, False)
            Assert.Empty(none.Results)
            ' Worked count: the second run adds a single GetSiteAndWeb request, so 4 in total
            ' means the first run made 3 requests.
            Assert.Equal(4, server.Asked().Length)
        End Using
    End Sub

    ' Search. The search services' addresses below a web are hidden strings (and so is the
    ' log source the failure is written under), so a scope request stops before the wire; a
    ' search request that starts cancelled does not run.
    <Fact>
    Public Sub SearchStopsAtTheHiddenServicePathAndACancelledSearchDoesNotRun()
        Using server As New Part006SoapServer()
            ' One client is shared by both requests, so the cancelled search runs right after the
            ' failed scope request.
            Dim client As SharePointRequestClient = NewClient()
            Dim scopes As New Scopes With {.Address = server.Root}

            Dim stop14 = Assert.Throws(Of NullReferenceException)(Sub() client.ExecuteRequest(RequestType.CollectScope, scopes, False))
            ' Pins the stop to this method rather than to any other null reference.
            Assert.Contains("PageSearcher.CollectRoles", stop14.StackTrace)
            ' With True passed, the call must return quietly; SearchRequest.OnCollect throws, so
            ' any reported result would fail the test.
            client.ExecuteRequest(RequestType.CollectSearchResults, New SearchRequest(), True)

            ' Neither request reached the local server.
            Assert.Empty(server.Asked())
        End Using
    End Sub

    Private Class Scopes
        Implements IPropertyCollector

        Public Address As String

        Public Sub OnCollect(ByVal result As CollectResult) Implements IPropertyCollector.OnCollect
        End Sub

        Public ReadOnly Property Url() As String Implements IPropertyCollector.Url
            Get
                Return Address
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Its OnCollect throws, and it supplies no query and an address away from the local server, so
    ''' it only passes if nothing runs.
    ''' </summary>
    Private Class SearchRequest
        Implements ISearchService

        ''' <summary>
        ''' Throws so that a result reported by a cancelled search fails the test.
        ''' </summary>
        Public Sub OnCollect(ByVal result As CollectResult) Implements ISearchService.OnCollect
            Throw New InvalidOperationException("a cancelled search reported a result")
        End Sub

        Public ReadOnly Property Url() As String Implements ISearchService.Url
            Get
                Return "http://127.0.0.1:1/"
            End Get
        End Property

        Public ReadOnly Property SearchServiceType() As Pelvera.Office.SharePoint.Remoting.Search.SearchServiceType Implements ISearchService.SearchServiceType
            Get
                Return Pelvera.Office.SharePoint.Remoting.Search.SearchServiceType.EnterpriseSearch
            End Get
        End Property

        Public ReadOnly Property SearchQuery() As SharePoint.Search.SearchQueryBase Implements ISearchService.SearchQuery
            Get
                ' Left as Nothing, so a search that did run would have no query.
                Return Nothing
            End Get
        End Property
    End Class

    ' The attachments of a list item, one URL each.
    <Fact>
    Public Sub AttachmentsAreReportedByUrl()
        Using server As New Part006SoapServer()
            server.Answer("GetAttachmentCollection", "<GetAttachmentCollectionResponse xmlns=""" & Sp & """><GetAttachmentCollectionResult><Attachments>" &
                "<Attachment>" & server.Root & "/Lists/Tasks/Attachments/7/a.txt</Attachment><Attachment>" & server.Root & "/Lists/Tasks/Attachments/7/b.txt</Attachment>" &
                "</Attachments></GetAttachmentCollectionResult></GetAttachmentCollectionResponse>")
            ' The item is identified by the Collector's ListItemID "7" and a fresh list id.
            Dim item As New Collector With {.Address = server.Root, .List = Guid.NewGuid()}

            NewClient().ExecuteRequest(RequestType.CollectAttachments, item, False)

            ' Both URLs come back unchanged and in the order the server listed them.
            Assert.Equal({server.Root & "/Lists/Tasks/Attachments/7/a.txt", server.Root & "/Lists/Tasks/Attachments/7/b.txt"},
                         item.Results.Select(Function(r) CType(r, AttachmentInfo).Url).ToArray())
            ' The item id is sent as the text "7" from ListItemID.
            Assert.Contains("<listItemID>7</listItemID>", server.Bodies(0))
        End Using
    End Sub

End Class
