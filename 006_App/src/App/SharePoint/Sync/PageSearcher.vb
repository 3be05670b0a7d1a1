' Wraps remote SharePoint web-service proxies to probe search status and metadata, manage role
' definitions, groups and users, collect principals, and resolve webs, areas and remote objects.
' Most methods follow one pattern: create a proxy, point its Url at an endpoint derived from the
' given web or scope url, assign Credentials, attach the session cookie through the shared
' SharePointRequestClient, make one call, then dispose the proxy in a Finally block. Results reach
' callers either as return values or as one result object per row pushed into the scope's
' OnCollect callback. The request client given to the constructor must be set before any other
' call, because every method reads _clientHelper. Role, group and user changes log SOAP faults and
' rethrow them as AreaException, while most collection and lookup methods log failures and return
' empty or default results.
Imports System.Xml
Imports App.Resources
Imports App.VersionHistory
Imports EventHandlers
Imports Logging
Imports SharePoint.Search

Namespace App.SharePoint.Sync
Partial Public Class PageSearcher
#Region "Variables"
    ''' <summary>
    ''' Captured once from the request client in the constructor.
    ''' </summary>
    Private _credentials As System.Net.ICredentials
    ''' <summary>
    ''' Shared request client. It attaches cookies to every proxy, supplies the Cancelled flag
    ''' checked by StartSyncTask, and is handed to each SearchService, ResultParser and
    ''' SharePointWeb built here.
    ''' </summary>
    Private _clientHelper As SharePointRequestClient
    Private _currentLoader As ListItemCollector
    ''' <summary>
    ''' Latest ResultParser created by StartSyncTask. It keeps the task reachable after the method
    ''' clears its local reference.
    ''' </summary>
    Private _currentSyncTask As ResultParser
#End Region

#Region "Internal Methods"
    ''' <summary>
    ''' Gets a search agent.
    ''' </summary>
    Friend Function SearchSite(ByVal Scope As SearchSiteScope) As SearchService
        ' Stays Nothing unless both endpoint probes fail. It is then handed to the SearchService
        ' so the caller can see why the search is unavailable.
        Dim errorMessage As String = Nothing
        Dim search As EventHandlers.QueryServiceSoapClient = Nothing
        Dim scp As SearchSiteScope = Scope
        ' Stays empty unless a GetStatus call succeeds. An empty value fails the case-insensitive
        ' comparison in the return statement, so the service is reported as not online.
        Dim xml As String = String.Empty
        ' Remains None when both probes fail.
        Dim serviceType As Pelvera.Office.SharePoint.Remoting.Search.SearchServiceType = Pelvera.Office.SharePoint.Remoting.Search.SearchServiceType.None
        Try
            search = New EventHandlers.QueryServiceSoapClient()
            ' First probe: the scope url plus the TextAt8004Len42 suffix. Success here marks the
            ' service as EnterpriseSearch.
            search.ServiceUrl = scp.Url + Decompressor.TextAt8004Len42()
            search.Credentials = Credentials
            _clientHelper.AttachCookie(search)
            xml = search.GetStatus()
            serviceType = Pelvera.Office.SharePoint.Remoting.Search.SearchServiceType.EnterpriseSearch
        Catch ex As Exception
            ' The first failure is only logged. Control then falls through to a second probe on
            ' the same proxy instance.
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.SearchSiteLogMessage(), Decompressor.EnterpriseSearchFailedText(), ex.Message)
            Try
                ' The second probe keeps the proxy, credentials and cookie from the first attempt
                ' and changes only the endpoint suffix. Success marks StandardSearch.
                search.ServiceUrl = scp.Url + Decompressor.TextAt7830Len46()
                xml = search.GetStatus()
                serviceType = Pelvera.Office.SharePoint.Remoting.Search.SearchServiceType.StandardSearch
            Catch ex1 As Exception
                errorMessage = ex1.Message
                ' Every occurrence of ErrorMessagePattern is replaced before the text is stored
                ' for the caller. The log below still receives the unmodified message.
                If ex1.Message.Contains(Decompressor.ErrorMessagePattern()) Then
                    errorMessage = ex1.Message.Replace(Decompressor.ErrorMessagePattern(), Decompressor.ErrorMessageReplacement())
                End If
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.SearchSiteLogMessage(), Decompressor.StandardSearchFailedText(), ex1.Message)
            End Try

        Finally
            ' Runs after success and failure alike, so whichever probe ran, the proxy is released
            ' before the result is built.
            If Not search Is Nothing Then
                search.Dispose()
                search = Nothing
            End If
        End Try
        ' Suppose the enterprise probe throws and the standard probe returns text equal to
        ' SearchStatusOnline ignoring case: the result is StandardSearch, online True, error
        ' Nothing. If both probes throw, the result is None, online False, with the adjusted error
        ' text.
        Return New SearchService(_clientHelper, scp.Url, serviceType, String.Compare(xml, Decompressor.SearchStatusOnline(), True) = 0, errorMessage)
    End Function
    ''' <summary>
    ''' Collect search service names.
    ''' </summary>
    Friend Sub CollectUserGroups(ByVal Scope As IScopeCollector)
        Dim search As EventHandlers.QueryServiceSoapClient = Nothing
        Dim ds As DataTable = Nothing
        Dim dr As DataRow = Nothing
        ' Catch ex below has no As clause, so it binds the caught exception to this existing
        ' variable.
        Dim ex As Exception = Nothing
        Dim serviceScope As IScopeCollector = Scope
        Try
            search = New EventHandlers.QueryServiceSoapClient()
            ' Uses the same endpoint suffix as the first probe in SearchSite.
            search.ServiceUrl = serviceScope.Url + Decompressor.TextAt8004Len42()
            search.Credentials = Credentials
            _clientHelper.AttachCookie(search)
            ' Reads table 0 of the metadata DataSet. CollectRoles makes the same call and reads
            ' table 1.
            ds = search.GetSearchMetadata().Tables(0)
            If Not ds Is Nothing And ds.Rows.Count > 0 Then
                For Each dr In ds.Rows
                    ' Each row must hold three string-convertible columns followed by two
                    ' boolean-convertible ones. A DBNull or unconvertible value throws and ends
                    ' the loop. Rows already passed to OnCollect stay delivered, and the rest are
                    ' dropped.
                    serviceScope.OnCollect(New ScopeResult(CStr(dr(0)), CStr(dr(1)), CStr(dr(2)), CBool(dr(3)), CBool(dr(4))))
                Next
            End If
        Catch ex
            ' Failures are logged and swallowed. The caller only notices them as fewer or no
            ' OnCollect calls.
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.CollectServicesErrorText(), ex.Message)
        Finally
            If Not search Is Nothing Then
                search.Dispose()
                search = Nothing
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Collect search scopes.
    ''' </summary>
    Friend Sub CollectRoles(ByVal Scope As IPropertyCollector)
        Dim ds As DataTable = Nothing
        Dim search As EventHandlers.QueryServiceSoapClient = Nothing
        Dim dr As DataRow = Nothing
        Dim ex As Exception = Nothing
        Dim propertyScope As IPropertyCollector = Scope

        Try
            search = New EventHandlers.QueryServiceSoapClient()
            search.ServiceUrl = propertyScope.Url + Decompressor.TextAt8004Len42()
            search.Credentials = Credentials
            _clientHelper.AttachCookie(search)
            ' Table 1 of the same metadata call. Columns 0 and 1 become the pair in each
            ' PropertyResult.
            ds = search.GetSearchMetadata().Tables(1)
            If Not ds Is Nothing And ds.Rows.Count > 0 Then
                For Each dr In ds.Rows
                    propertyScope.OnCollect(New PropertyResult(CStr(dr(0)), CStr(dr(1))))
                Next
            End If
        Catch ex
            ' Logged and swallowed in the same way as in CollectUserGroups.
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.CollectScopesErrorText(), ex.Message)
        Finally
            If Not search Is Nothing Then
                search.Dispose()
                search = Nothing
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Starts the search task for the specified scope.
    ''' </summary>
    Friend Sub StartSyncTask(ByVal Scope As ISearchService, _
            Optional ByVal CheckBufferOverFlow As Boolean = False)
        Dim task As ResultParser = Nothing
        Dim searchScope As ISearchService = Scope

        Try
            ' The parser receives the shared request client, the scope and the overflow-check
            ' flag.
            task = New ResultParser(_clientHelper, searchScope, CheckBufferOverFlow)
            ' Stored before execution, so the field already refers to this task while
            ' ExecuteAndWait blocks.
            _currentSyncTask = task
            ' If the request client is already cancelled, the task is created and recorded but
            ' never executed.
            If Not _clientHelper.Cancelled Then
                task.ExecuteAndWait()
            End If
        Catch ex As Exception
            ' Exceptions from construction or execution are only logged. The caller gets no return
            ' value or exception to act on.
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.TextAt6742Len38(), ex.Message)
        Finally
            If Not task Is Nothing Then
                ' Clears only the local variable; _currentSyncTask still holds the task.
                task = Nothing
            End If
        End Try
    End Sub


    Friend Sub AddRoleDefinition(ByVal WebUrl As String, ByVal Def As Pelvera.Office.SharePoint.Remoting.Schema.XRoleDef)
        Dim userGroup As Pelvera.Office.SharePoint.Remoting.UserGroupManagement.UserGroup = Nothing
        Dim xmlRequest As XmlElement = Nothing
        Dim xmlResponse As XmlElement = Nothing
        Try
            userGroup = New Pelvera.Office.SharePoint.Remoting.UserGroupManagement.UserGroup()
            ' Every user and group method builds its endpoint from the web url with
            ' ManagementType.UserGroup.
            userGroup.Url = SharePointRequestClient.BuildManagementUrl(WebUrl, SharePointRequestClient.ManagementType.UserGroup)
            userGroup.Credentials = Credentials
            _clientHelper.AttachCookie(userGroup)
            userGroup.AddRoleDef(Def.Name, Def.Description, CType(Def.BasePermissions, UInt64))
        Catch ex As System.Web.Services.Protocols.SoapException
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.AddRoleDefinitionErrorText(), ex.Detail.InnerText)
            ' The fault detail text becomes the AreaException message, so callers see the server's
            ' explanation. The SoapException itself is not attached as an inner exception.
            Throw New AreaException(ex.Detail.InnerText)
        Finally
            If Not userGroup Is Nothing Then
                userGroup.Dispose()
                userGroup = Nothing
            End If
        End Try
    End Sub
    Friend Sub RemoveRole(ByVal WebUrl As String, ByVal RoleName As String)
        Dim userGroup As Pelvera.Office.SharePoint.Remoting.UserGroupManagement.UserGroup = Nothing
        Dim xmlRequest As XmlElement = Nothing
        Dim xmlResponse As XmlElement = Nothing

        Try
            userGroup = New Pelvera.Office.SharePoint.Remoting.UserGroupManagement.UserGroup()
            userGroup.Url = SharePointRequestClient.BuildManagementUrl(WebUrl, SharePointRequestClient.ManagementType.UserGroup)
            userGroup.Credentials = Credentials
            _clientHelper.AttachCookie(userGroup)
            ' The role is identified by name alone.
            userGroup.RemoveRole(RoleName)
        Catch ex As System.Web.Services.Protocols.SoapException
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.RemoveRoleErrorText(), ex.Detail.InnerText)
            Throw New AreaException(ex.Detail.InnerText)
        Finally
            If Not userGroup Is Nothing Then
                userGroup.Dispose()
                userGroup = Nothing
            End If
        End Try
    End Sub

    Friend Sub UpdateRoleDefinition(ByVal WebUrl As String, ByVal oldRoleName As String, ByVal Def As Pelvera.Office.SharePoint.Remoting.Schema.XRoleDef)
        Dim userGroup As Pelvera.Office.SharePoint.Remoting.UserGroupManagement.UserGroup = Nothing
        Dim xmlRequest As XmlElement = Nothing
        Dim xmlResponse As XmlElement = Nothing

        Try
            userGroup = New Pelvera.Office.SharePoint.Remoting.UserGroupManagement.UserGroup()
            userGroup.Url = SharePointRequestClient.BuildManagementUrl(WebUrl, SharePointRequestClient.ManagementType.UserGroup)
            userGroup.Credentials = Credentials
            _clientHelper.AttachCookie(userGroup)
            ' oldRoleName selects the existing definition. The name, description and permissions
            ' from Def replace its current values, so a different Def.Name renames it.
            userGroup.UpdateRoleDefInfo(oldRoleName, Def.Name, Def.Description, CType(Def.BasePermissions, UInt64))

        Catch ex As System.Web.Services.Protocols.SoapException
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.UpdateRoleDefinitionErrorText(), ex.Detail.InnerText)
            Throw New AreaException(ex.Detail.InnerText)
        Finally
            If Not userGroup Is Nothing Then
                userGroup.Dispose()
                userGroup = Nothing
            End If
        End Try
    End Sub

    Friend Sub AddUsers(ByVal WebUrl As String, ByVal ObjectName As String, ByVal ObjectType As DefinitionType, ByVal AddUserDesciptor As Pelvera.Office.SharePoint.Remoting.Schema.AddUserDescriptor)
        Dim userGroup As Pelvera.Office.SharePoint.Remoting.UserGroupManagement.UserGroup = Nothing
        Dim xmlRequest As XmlElement = Nothing

        Try
            userGroup = New Pelvera.Office.SharePoint.Remoting.UserGroupManagement.UserGroup()
            userGroup.Url = SharePointRequestClient.BuildManagementUrl(WebUrl, SharePointRequestClient.ManagementType.UserGroup)
            userGroup.Credentials = Credentials
            _clientHelper.AttachCookie(userGroup)

            ' The descriptor is serialized into an XmlElement rooted at AddUserRootElementName.
            ' Both add calls below take this element as their payload.
            xmlRequest = SchemaSerialization.ObjectSerializer(Of Pelvera.Office.SharePoint.Remoting.Schema.AddUserDescriptor).ToXmlElement(AddUserDesciptor, Decompressor.AddUserRootElementName())

            ' Only SharePointGroup and RoleDefinition are dispatched. Any other DefinitionType,
            ' such as Web, builds the request but never sends it, and the method returns without
            ' error.
            If ObjectType = DefinitionType.SharePointGroup Then
                userGroup.AddUserCollectionToGroup(ObjectName, xmlRequest)
            ElseIf ObjectType = DefinitionType.RoleDefinition Then
                userGroup.AddUserCollectionToRole(ObjectName, xmlRequest)
            End If


        Catch ex As System.Web.Services.Protocols.SoapException
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.AddUsersErrorText(), ex.Detail.InnerText)
            Throw New AreaException(ex.Detail.InnerText)
        Finally
            If Not userGroup Is Nothing Then
                userGroup.Dispose()
                userGroup = Nothing
            End If
        End Try
    End Sub


    Friend Sub AddGroup(ByVal WebUrl As String, ByVal xGrp As Pelvera.Office.SharePoint.Remoting.Schema.XGroupAdd)
        Dim userGroup As Pelvera.Office.SharePoint.Remoting.UserGroupManagement.UserGroup = Nothing
        Dim xmlResponse As XmlElement = Nothing
        Try
            userGroup = New Pelvera.Office.SharePoint.Remoting.UserGroupManagement.UserGroup()
            userGroup.Url = SharePointRequestClient.BuildManagementUrl(WebUrl, SharePointRequestClient.ManagementType.UserGroup)
            userGroup.Credentials = Credentials
            _clientHelper.AttachCookie(userGroup)
            ' The owner id is passed as a string. The owner type text depends on OwnerIsUser:
            ' OwnerTypeUserText when True, OwnerTypeGroupText otherwise. IIf evaluates both helper
            ' calls either way.
            userGroup.AddGroup(xGrp.Name, CType(xGrp.OwnerId, String), CType(IIf(xGrp.OwnerIsUser = True, Decompressor.OwnerTypeUserText(), Decompressor.OwnerTypeGroupText()), String), xGrp.DefaultUserLoginName, xGrp.Description)
        Catch ex As System.Web.Services.Protocols.SoapException
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.AddGroupErrorText(), ex.Detail.InnerText)
            Throw New AreaException(ex.Detail.InnerText)
        Finally
            If Not userGroup Is Nothing Then
                userGroup.Dispose()
                userGroup = Nothing
            End If
        End Try
    End Sub
    Friend Sub AddGroupToRole(ByVal WebUrl As String, ByVal GroupName As String, ByVal RoleName As String)
        Dim userGroup As Pelvera.Office.SharePoint.Remoting.UserGroupManagement.UserGroup = Nothing

        Try
            userGroup = New Pelvera.Office.SharePoint.Remoting.UserGroupManagement.UserGroup()
            userGroup.Url = SharePointRequestClient.BuildManagementUrl(WebUrl, SharePointRequestClient.ManagementType.UserGroup)
            userGroup.Credentials = Credentials
            _clientHelper.AttachCookie(userGroup)
            ' The service call takes the role name first and the group name second, the reverse of
            ' this method's parameters.
            userGroup.AddGroupToRole(RoleName, GroupName)
        Catch ex As System.Web.Services.Protocols.SoapException
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.AddGroupErrorText(), GroupName, RoleName, ex.Detail.InnerText)
            Throw New AreaException(ex.Detail.InnerText)
        Finally
            If Not userGroup Is Nothing Then
                userGroup.Dispose()
                userGroup = Nothing
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Collect the users from the groups in the specified web.
    ''' </summary>
    Friend Sub CollectGroupUsers(ByVal Scope As GroupUserScope)
        Dim userGroup As Pelvera.Office.SharePoint.Remoting.UserGroupManagement.UserGroup = Nothing
        Dim xusers As XmlElement = Nothing
        Dim xuserlist As XmlElement = Nothing
        Dim xuser As XmlElement = Nothing
        Try
            userGroup = New Pelvera.Office.SharePoint.Remoting.UserGroupManagement.UserGroup()
            userGroup.Url = SharePointRequestClient.BuildManagementUrl(Scope.Url, SharePointRequestClient.ManagementType.UserGroup)
            userGroup.Credentials = Credentials
            _clientHelper.AttachCookie(userGroup)

            ' Scope.Type picks the source: the whole web, or the role or group named by
            ' Scope.Name. Any other type leaves xusers Nothing, so nothing is collected and no
            ' error is raised.
            Select Case Scope.Type
                Case DefinitionType.Web
                    xusers = userGroup.GetUserCollectionFromWeb()
                Case DefinitionType.RoleDefinition
                    xusers = userGroup.GetUserCollectionFromRole(Scope.Name)
                Case DefinitionType.SharePointGroup
                    xusers = userGroup.GetUserCollectionFromGroup(Scope.Name)
            End Select
        Catch ex As System.Web.Services.Protocols.SoapException
            ' Retrieval faults are logged with the scope name and type, then rethrown. Parse
            ' failures further down are only logged.
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.CollectGroupUsersErrorText(), Scope.Name, Scope.Type, ex.Detail.InnerText)
            Throw New AreaException(ex.Detail.InnerText)
        Finally
            If Not userGroup Is Nothing Then
                userGroup.Dispose()
                userGroup = Nothing
            End If
        End Try
        ' Parsing runs outside the proxy's Try block. A malformed response is therefore logged and
        ' swallowed rather than rethrown.
        If Not xusers Is Nothing Then
            Try
                ' Only the first child of the response is read. It is treated as a wrapper whose
                ' children are the user entries.
                xuserlist = xusers.FirstChild
                For Each xuser In xuserlist.ChildNodes
                    ' Each user's id attribute is converted to Int32 and reported as a
                    ' CountResult. Any of these ends the loop: a missing attribute, a non-numeric
                    ' value, or a child node that is not an element. Users reported before the
                    ' failure stay collected.
                    Scope.OnCollect(New CountResult(CType(xuser.Attributes(Decompressor.UserIdAttributeName()).Value, Int32)))
                Next
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.CollectGroupUsersErrorText(), Decompressor.ParseUsersErrorText(), Scope.Name, Scope.Type, ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Populate the Users information.
    ''' </summary>
    Friend Sub CollectPrincipals(ByVal Scope As IPrincipalSearchCriteria)
        Dim p As Pelvera.Office.SharePoint.Remoting.PeopleManagement.People = Nothing
        Dim principals As Pelvera.Office.SharePoint.Remoting.PeopleManagement.PrincipalInfo() = Nothing
        Try
            p = New Pelvera.Office.SharePoint.Remoting.PeopleManagement.People()
            p.Url = SharePointRequestClient.BuildManagementUrl(Scope.Url, SharePointRequestClient.ManagementType.People)
            p.Credentials = Credentials
            _clientHelper.AttachCookie(p)
            ' The search text, result cap and principal type all come from the criteria object.
            principals = p.SearchPrincipals(Scope.SearchText, Scope.MaxSearchResult, Scope.PrincipalType)
            ' If SearchPrincipals returns Nothing, reading Length throws. The exception is logged
            ' below, and no results are collected.
            Dim count As Integer = principals.Length
            Dim index As Integer
            For index = 0 To count - 1
                Dim collected = New PrincipalResult(principals(index))
                ' Every result carries the size of the whole batch. For example, three principals
                ' each report TotalCount 3, so a receiver knows the batch size from any single
                ' result.
                collected.TotalCount = count
                Scope.OnCollect(collected)
            Next
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.CollectPrincipalsErrorText(), ex.Message)
        Finally
            If Not p Is Nothing Then
                p.Dispose()
                p = Nothing
            End If
        End Try
    End Sub

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Instantiates the searcher with the specified request client.
    ''' </summary>
    Friend Sub New(ByVal RequestManager As SharePointRequestClient)
        _clientHelper = RequestManager
        ' Reassigning the client's Credentials afterwards does not update this field.
        _credentials = _clientHelper.Credentials
    End Sub
    ''' <summary>
    ''' Instantiate a Web with the specified Url.
    ''' </summary>
    Public Function GetWebInfo(ByVal WebUrl As String, _
            Optional ByVal Version As SiteVersion = Nothing) As SharePointWeb
        Dim webService As Pelvera.Office.SharePoint.Remoting.WebManagement.Webs = Nothing
        Dim node As XmlNode
        Dim ex As Exception
        Try
            webService = New Pelvera.Office.SharePoint.Remoting.WebManagement.Webs()
            webService.Url = SharePointRequestClient.BuildManagementUrl(WebUrl, SharePointRequestClient.ManagementType.Web)
            webService.Credentials = Credentials
            _clientHelper.AttachCookie(webService)
            ' Requests the web selected by the TextAt134Len2 argument.
            node = webService.GetWeb(Decompressor.TextAt134Len2())
        Catch innerEx As Exception
            ' Any failure, including SOAP faults, is wrapped in AreaException with the original as
            ' its inner exception and rethrown. The code below therefore only runs once node has
            ' been assigned.
            ex = New AreaException(Decompressor.GetWebErrorText(), innerEx)
            Throw ex
        Finally
            If Not webService Is Nothing Then
                webService.Dispose()
                webService = Nothing
            End If
        End Try
        ' A supplied Version selects the SharePointWeb constructor that takes it. The cast to
        ' XmlElement throws if the returned node is not an element.
        If Version IsNot Nothing Then
            Return New SharePointWeb(CType(node, XmlElement), Version, _clientHelper)
        Else
            Return New SharePointWeb(CType(node, XmlElement), _clientHelper)
        End If
    End Function
    ''' <summary>
    ''' Open a remote resource from the specified web url.
    ''' </summary>
    Public Function FindRemoteObject(ByVal WebUrl As String, _
            ByRef ObjectType As Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType) As IRemoteObject
        Dim relativeUrl As String = ""
        Dim objectSearch As SharePointWeb.RemoteObjectSearch = Nothing
        Dim Web As SharePointWeb = Nothing

        ' Reset first, so callers see Unknown if an exception occurs before a type is determined.
        ObjectType = Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.Unknown
        Try
            ' OpenSession returns the web that contains the url and fills relativeUrl with the
            ' part left over.
            Web = _clientHelper.OpenSession(WebUrl, relativeUrl)
            ' If the url equals the web's url ignoring case, or nothing is left after the web
            ' part, the target is the web itself and no search is run.
            If (String.Compare(WebUrl, Web.Url, True, Globalization.CultureInfo.InvariantCulture) = 0 OrElse relativeUrl = "") Then
                ObjectType = Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.Web
            Else
                ' Otherwise the object is searched for under that web, accepting any object type.
                objectSearch = New SharePointWeb.RemoteObjectSearch(Web, WebUrl)
                objectSearch.Search(Pelvera.Office.SharePoint.Remoting.RequestManagement.SearchType.Any)

                ObjectType = objectSearch.ObjectType
            End If
            Select Case ObjectType
                Case Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.Unknown
                    Return Nothing
                Case Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.Web
                    Return Web
                Case Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.File
                    Return objectSearch.File
                Case Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.Folder
                    Return objectSearch.Folder
                Case Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.List
                    Return objectSearch.List
            End Select

        Catch ex As Exception
            ' After logging, control falls out of the Try block and the function returns Nothing.
            ' ObjectType keeps whatever value it last held.
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.FindRemoteObjectErrorText(), WebUrl, ex.Message)
        Finally
            If Not Web Is Nothing Then
                Web.Refresh()
                Web.Dispose()
                Web = Nothing
            End If
            objectSearch = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Open an owner object.
    ''' </summary>
    Public Function FindRemoteObject(ByVal Owner As SharePointList, _
            ByVal ObjectName As String, _
            ByRef ObjectType As Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType) As IRemoteObject

        Dim relativeUrl As String = ""
        Dim objectSearch As SharePointWeb.RemoteObjectSearch

        ObjectType = Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.Unknown
        Try
            ' Searches inside the given list for the named object.
            objectSearch = New SharePointWeb.RemoteObjectSearch(Owner, ObjectName)
            objectSearch.Search(Pelvera.Office.SharePoint.Remoting.RequestManagement.SearchType.Any)

            ObjectType = objectSearch.ObjectType
            Select Case ObjectType
                Case Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.Unknown
                    Return Nothing
                Case Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.Web
                    ' A Web match returns the list's Context rather than an object from the
                    ' search.
                    Return Owner.Context
                Case Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.File
                    Return objectSearch.File
                Case Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.Folder
                    Return objectSearch.Folder
                Case Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.List
                    Return objectSearch.List
            End Select

        Catch ex As Exception
            ' Exceptions are logged and Nothing is returned. ObjectType keeps its last assigned
            ' value, which may still be Unknown.
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.FindOwnedObjectErrorText(), ObjectName, ex.Message)
        Finally
            objectSearch = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the HomeArea Id of the site.
    ''' </summary>
    Public Function GetHomeAreaId(ByVal WebUrl As String) As System.Guid
        Dim areaService As Pelvera.Office.SharePoint.Remoting.AreaManagement.AreaService = Nothing
        Dim homeAreaId As System.Guid = Guid.Empty
        Try
            areaService = New Pelvera.Office.SharePoint.Remoting.AreaManagement.AreaService()
            areaService.Url = SharePointRequestClient.BuildManagementUrl(WebUrl, SharePointRequestClient.ManagementType.Area)
            areaService.Credentials = Credentials
            _clientHelper.AttachCookie(areaService)
            ' The call goes to the area management endpoint built from the web url.
            homeAreaId = areaService.GetHomeAreaID()
        Catch ex As Exception
            ' Reset to Guid.Empty so callers can test for it. ResolveAreaId relies on this value
            ' to skip its area search.
            homeAreaId = Guid.Empty
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.AreaIdErrorText(), WebUrl, ex.Message)
        Finally
            If Not areaService Is Nothing Then
                areaService.Dispose()
                areaService = Nothing
            End If
        End Try
        Return homeAreaId
    End Function
    ''' <summary>
    ''' Returns the Area's id for the specified web url.
    ''' </summary>
    Public Function ResolveAreaId(ByVal WebUrl As String) As System.Guid
        Dim areaService As Pelvera.Office.SharePoint.Remoting.AreaManagement.AreaService = Nothing
        Dim areaId As Guid = Guid.Empty
        Dim root As String = String.Empty
        Dim resultId As Guid = Guid.Empty
        Dim childURL As String = String.Empty
        Dim relativeUrl As String = String.Empty

        Try
            ' root comes from SiteUrlHelper.ResolveSiteUrl and childURL from ResolveWebUrl. Both
            ' are resolved through the shared request client.
            root = SiteUrlHelper.ResolveSiteUrl(WebUrl, _clientHelper)
            childURL = SiteUrlHelper.ResolveWebUrl(WebUrl, _clientHelper)
            ' For example, a root of "/sites/a" and a childURL of "/sites/a/b/c" give a
            ' relativeUrl of "/b/c". If childURL is not longer than root, relativeUrl stays empty.
            If childURL.Length > root.Length Then relativeUrl = childURL.Substring(root.Length)
            ' GetHomeAreaId logs its own failures and returns Empty. An Empty id here skips the
            ' search, and the result stays Empty.
            areaId = GetHomeAreaId(childURL)
            If Not areaId.Equals(Guid.Empty) Then
                areaService = New Pelvera.Office.SharePoint.Remoting.AreaManagement.AreaService()
                areaService.Url = SharePointRequestClient.BuildManagementUrl(childURL, SharePointRequestClient.ManagementType.Area)
                areaService.Credentials = Credentials
                _clientHelper.AttachCookie(areaService)
                ' The search receives the already configured proxy, the home area id and the
                ' relative path. The proxy is disposed in Finally once it returns.
                resultId = FindAreaByUrl(areaService, areaId, relativeUrl)
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.AreaIdErrorText(), childURL, ex.Message)
        Finally
            If Not areaService Is Nothing Then
                areaService.Dispose()
                areaService = Nothing
            End If
        End Try
        ' Stays Guid.Empty when any step fails or no home area exists.
        Return resultId
    End Function
    ''' <summary>
    ''' Returns the SiteData of current web.
    ''' </summary>
    Public Function GetWebMetadata(ByVal WebUrl As String) As Pelvera.Office.SharePoint.Remoting.SiteDataManagement._sWebMetadata
        Dim p As Pelvera.Office.SharePoint.Remoting.SiteDataManagement.SiteData = Nothing
        Dim metadata As Pelvera.Office.SharePoint.Remoting.SiteDataManagement._sWebMetadata = Nothing
        Try
            ' GetWeb fills several ByRef outputs. Only the metadata is returned; subwebs, lists,
            ' urls and role data are discarded when the method ends.
            Dim _sSubwebs() As Pelvera.Office.SharePoint.Remoting.SiteDataManagement._sWebWithTime = Nothing
            Dim _sListsWithTime() As Pelvera.Office.SharePoint.Remoting.SiteDataManagement._sListWithTime = Nothing
            Dim _sFPUrls() As Pelvera.Office.SharePoint.Remoting.SiteDataManagement._sFPUrl = Nothing

            Dim roles As String = Nothing
            Dim roleUsers() As String = Nothing
            Dim roleGroups() As String = Nothing


            p = New Pelvera.Office.SharePoint.Remoting.SiteDataManagement.SiteData()
            p.Url = SharePointRequestClient.BuildManagementUrl(WebUrl, SharePointRequestClient.ManagementType.SiteData)
            p.Credentials = Credentials
            _clientHelper.AttachCookie(p)
            ' metadata is filled through its ByRef parameter.
            p.GetWeb(metadata, _sSubwebs, _sListsWithTime, _sFPUrls, roles, roleUsers, roleGroups)

        Catch ex As Exception
            ' On failure the method returns Nothing. The log entry records the url only, without
            ' the exception text.
            metadata = Nothing
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.GetWebMetadataErrorText(), WebUrl)
        Finally
            If Not p Is Nothing Then
                p.Dispose()
                p = Nothing
            End If
        End Try
        Return metadata
    End Function


#End Region

End Class
End Namespace
