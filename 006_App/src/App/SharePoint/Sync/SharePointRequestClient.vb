Imports System.Net
Imports System.Web.Services.Protocols
Imports App.Resources
Imports App.VersionHistory
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.AuthenticationManagement
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement

Namespace App.SharePoint.Sync

    ''' <summary>
    ''' A session with one SharePoint server. It holds the credentials and the forms-authentication
    ''' cookie that every proxy and RPC request carries, builds the service addresses, and hands
    ''' each request type to the PageSearcher method that serves it. Requests run synchronously:
    ''' ExecuteRequest returns after the collector has had OnCollect for every result.
    ''' </summary>
    Public Class SharePointRequestClient

        Public Enum ManagementType
            List
            UserGroup
            Web
            SiteData
            View
            Area
            People
            Version
            Site
            Permission
            Authentication
        End Enum

        Public Enum RomServiceManagementType
            Definition
        End Enum

        Private m_credentials As ICredentials
        Private m_serviceName As String
        Private m_cookies As CookieContainer = Nothing
        Private m_loginChecked As Boolean = False
        Private m_cancelled As Boolean = False
        Private m_collector As PageSearcher
        Private m_authenticator As ServiceClient

        ''' <summary>
        ''' serviceName is the name this client gives the product's definition service in its
        ''' header (UrlResolver).
        ''' </summary>
        Public Sub New(ByVal credentials As ICredentials, ByVal serviceName As String)
            m_credentials = credentials
            m_serviceName = serviceName
            ' Both read Credentials in their constructors, so they are made after it is set.
            m_collector = New PageSearcher(Me)
            m_authenticator = New ServiceClient(Me)
        End Sub

#Region "Properties"
        Public ReadOnly Property Credentials() As ICredentials
            Get
                Return m_credentials
            End Get
        End Property

        ''' <summary>
        ''' Set by ExecuteRequest from its last argument and by ReleaseRequest; the collectors
        ''' check it before they start and between pages.
        ''' </summary>
        Public ReadOnly Property Cancelled() As Boolean
            Get
                Return m_cancelled
            End Get
        End Property

        Public ReadOnly Property Collector() As PageSearcher
            Get
                Return m_collector
            End Get
        End Property

        Public ReadOnly Property Authenticator() As ServiceClient
            Get
                Return m_authenticator
            End Get
        End Property

        Public ReadOnly Property UrlResolver() As Func(Of RomServiceManagementType, String)
            Get
                Return Function(type As RomServiceManagementType) m_serviceName
            End Get
        End Property

        ''' <summary>
        ''' The path of the product's definition service below a web, from its settings address.
        ''' </summary>
        Public ReadOnly Property NameResolver() As Func(Of RomServiceManagementType, String)
            Get
                Return Function(type As RomServiceManagementType) New Uri(My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_ROMDefinitionManagement_SPDefinitionService).AbsolutePath
            End Get
        End Property
#End Region

#Region "Session"
        ''' <summary>
        ''' Opens the web that holds url. relativeUrl receives the part of url below that web, or
        ''' "" when url is the web itself.
        ''' </summary>
        Public Function OpenSession(ByVal url As String, ByRef relativeUrl As String) As SharePointWeb
            Login(url)
            Dim webUrl As String = SiteUrlHelper.ResolveWebUrl(url, Me)
            relativeUrl = String.Empty
            If url.Length > webUrl.Length AndAlso url.StartsWith(webUrl, StringComparison.InvariantCultureIgnoreCase) Then
                relativeUrl = url.Substring(webUrl.Length).Trim("/"c)
            End If
            Return m_collector.GetWebInfo(webUrl, m_authenticator.ReadRectangle(webUrl))
        End Function

        ''' <summary>
        ''' On a forms-authenticated server, signs in once with the session's account and keeps the
        ''' cookie for every later request. A server that uses Windows authentication, or cannot
        ''' answer, gets none.
        ''' </summary>
        Private Sub Login(ByVal url As String)
            If m_loginChecked Then Return
            m_loginChecked = True
            Dim auth As Authentication = Nothing
            Try
                auth = New Authentication()
                auth.Url = BuildManagementUrl(url, ManagementType.Authentication)
                auth.Credentials = m_credentials
                If auth.Mode() = AuthenticationMode.Forms Then
                    Dim account As NetworkCredential = m_credentials.GetCredential(New Uri(url), String.Empty)
                    auth.CookieContainer = New CookieContainer()
                    If auth.Login(account.UserName, account.Password).ErrorCode = LoginErrorCode.NoError Then
                        m_cookies = auth.CookieContainer
                    End If
                End If
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.LogCategory(), url, ex.Message)
            Finally
                If auth IsNot Nothing Then
                    auth.Dispose()
                End If
            End Try
        End Sub

        Public Sub AttachCookie(ByVal proxy As HttpWebClientProtocol)
            If m_cookies IsNot Nothing Then
                proxy.CookieContainer = m_cookies
            End If
        End Sub

        Public Sub AttachCookie(ByVal request As HttpWebRequest)
            If m_cookies IsNot Nothing Then
                request.CookieContainer = m_cookies
            End If
        End Sub
#End Region

#Region "Requests"
        ''' <summary>
        ''' Runs one request. cancelled is the caller's cancel state when it starts; a request that
        ''' starts cancelled collects nothing.
        ''' </summary>
        Public Sub ExecuteRequest(ByVal type As RequestType, ByVal request As IRequestBase, ByVal cancelled As Boolean)
            m_cancelled = cancelled
            Select Case type
                Case RequestType.CollectSubWeb
                    m_collector.CollectWebs(CType(request, ICollector))
                Case RequestType.CollectSubArea
                    m_collector.CollectAreas(CType(request, ICollectTarget))
                Case RequestType.CollectListWithXmlResult
                    m_collector.CollectLists(CType(request, ICollectHandler), True)
                Case RequestType.CollectList
                    m_collector.CollectLists(CType(request, ICollectHandler))
                Case RequestType.CollectViewWithXmlResult
                    m_collector.CollectViews(CType(request, ICollectBase), True)
                Case RequestType.CollectListItemWithXmlResult
                    m_collector.BeginItemLoad(CType(request, IPrepareCollectable))
                Case RequestType.CollectFileVersions
                    m_collector.CollectVersions(CType(request, IItemCollection))
                Case RequestType.CollectFolderVersions
                    m_collector.CollectItemAttributes(CType(request, IItemCollection))
                Case RequestType.CollectAttachments
                    m_collector.CollectAttachments(CType(request, ListItemBase))
                Case RequestType.CollectScope
                    m_collector.CollectRoles(CType(request, IPropertyCollector))
                Case RequestType.CollectManagedProperty
                    m_collector.CollectUserGroups(CType(request, IScopeCollector))
                Case RequestType.SearchPrincipals
                    m_collector.CollectPrincipals(CType(request, IPrincipalSearchCriteria))
                Case RequestType.CollectListItems
                    m_collector.CollectListItems(CType(request, IFieldCollector))
                Case RequestType.CollectListFields
                    m_collector.CollectListProperties(CType(request, IFieldCollector))
                Case RequestType.CollectGroupUsers
                    m_collector.CollectGroupUsers(CType(request, GroupUserScope))
                Case RequestType.CollectRolesAndPermissions
                    m_collector.CollectRolesAndPermissions(CType(request, IObjectCollectionHost))
                Case RequestType.CollectSearchResults
                    m_collector.StartSyncTask(CType(request, ISearchService))
            End Select
        End Sub

        ''' <summary>
        ''' Cancels the running item load or search; type names the request being given up.
        ''' </summary>
        Public Sub ReleaseRequest(ByVal type As RequestType)
            m_cancelled = True
            m_collector.ReleaseResources()
        End Sub
#End Region

#Region "Shared helpers"
        ''' <summary>
        ''' The address of a service for the web at url: the web's address followed by the path of
        ''' that service's settings address.
        ''' </summary>
        Public Shared Function BuildManagementUrl(ByVal url As String, ByVal type As ManagementType) As String
            Dim serviceUrl As String = Nothing
            Select Case type
                Case ManagementType.List
                    serviceUrl = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_ListManagement_Lists
                Case ManagementType.UserGroup
                    serviceUrl = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_UserGroupManagement_UserGroup
                Case ManagementType.Web
                    serviceUrl = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_WebManagement_Webs
                Case ManagementType.SiteData
                    serviceUrl = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_SiteDataManagement_SiteData
                Case ManagementType.View
                    serviceUrl = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_ViewManagement_Views
                Case ManagementType.Area
                    serviceUrl = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_AreaManagement_AreaService
                Case ManagementType.People
                    serviceUrl = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_PeopleManagement_People
                Case ManagementType.Version
                    serviceUrl = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_VersionManagement_Versions
                Case ManagementType.Site
                    serviceUrl = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_SiteManagement_Sites
                Case ManagementType.Permission
                    serviceUrl = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_PermissionManagement_Permissions
                Case ManagementType.Authentication
                    serviceUrl = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_AuthenticationManagement_Authentication
            End Select
            Return url.TrimEnd("/"c) & New Uri(serviceUrl).AbsolutePath
        End Function

        ''' <summary>
        ''' Form-encodes a value for the RPC request body.
        ''' </summary>
        Public Shared Function EncodeForSharePoint(ByVal value As String) As String
            Return System.Web.HttpUtility.UrlEncode(value)
        End Function

        ''' <summary>
        ''' Decodes the HTML entities of an RPC reply.
        ''' </summary>
        Public Shared Function HtmlDecodeToUtf8(ByVal value As String) As String
            Return System.Web.HttpUtility.HtmlDecode(value)
        End Function

        ''' <summary>
        ''' Drops the last segment of a path: "/sites/a/Docs/x.doc" gives "/sites/a/Docs". A path
        ''' without "/" gives "".
        ''' </summary>
        Public Shared Function TrimTrailingPath(ByVal path As String) As String
            Dim index As Integer = path.LastIndexOf("/"c)
            If index < 0 Then
                Return String.Empty
            End If
            Return path.Substring(0, index)
        End Function

        ''' <summary>
        ''' The date form RPC metadata takes, and ServiceClient.ParseDateTime reads back.
        ''' </summary>
        Public Shared Function FormatDate(ByVal value As Date) As String
            Return value.ToString("yyyy-MM-ddTHH:mm:ssZ", Globalization.CultureInfo.InvariantCulture)
        End Function
#End Region

    End Class
End Namespace
