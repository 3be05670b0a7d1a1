' Represents one remote SharePoint web. Its title, URL, description and language are parsed from
' XML, and everything else is loaded lazily on first access through the shared
' SharePointRequestClient: web properties, sub-webs, lists, column definitions, content types, the
' user/group table and the search service. The user/group table is filled once from the user-group
' service and then serves every name and id lookup, with ResolvePrincipalId as a people-service
' fallback. The finders create one RemoteObjectSearch per call. List and web creation report
' failures through a ByRef message. Option Compare Text makes every string = and <> in this file
' case-insensitive.
Option Compare Text
Imports System.Xml
Imports System.Web.Services.Protocols
Imports App.Resources
Imports App.SharePoint.Sync
Imports Logging
Imports SharePoint.Search
Imports WebDefinitionClient
Imports App.Text
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement
Imports Pelvera.Office.SharePoint.Remoting.Schema

Namespace App.VersionHistory
  Partial Public Class SharePointWeb
    Implements IDisposable
    Implements IRemoteObject
    Implements ICopyable(Of SharePointWeb, XWebCreate, XWebUpdate)

#Region "   Member Variables"
    Private m_title As String
    Private m_url As String
    Private m_description As String
    Private m_languageId As Integer
    Private m_siteContext As SiteVersion
    Private m_localeId As Integer
    Private m_template As String
    Private m_webFlags As Integer
    Private m_sortOrder As UInteger = 2070UI
    Private m_timeZone As Integer = -330
    Private m_calendarType As Short = 1
    Private m_timeFormat As Boolean = False
    Private m_subWebs As ResultCollection = Nothing
    Private m_cachedSubWebs As ResultCollection = Nothing
    Private m_lists As ListCollection = Nothing
    Private m_definitions As FieldCollection
    Private m_managedProperties As Dictionary(Of Integer, String)
    Private m_contentTypes As ContentTypeCollection = Nothing
    Private m_area As Area2 = Nothing
    ''' <summary>
    ''' Guid.Empty means the web properties have not been loaded yet. The property getters below
    ''' test this before calling LoadWebProperties.
    ''' </summary>
    Private m_siteId As Guid = Guid.Empty
    Private m_isRootWeb As Boolean = True
    ''' <summary>
    ''' Set after CheckPortalSite runs, whether or not it succeeded, so the portal probe happens at
    ''' most once per instance.
    ''' </summary>
    Private m_portalChecked As Boolean = False
    Private m_requestManager As SharePointRequestClient
    Private m_webService As WebDefinitionService
    ''' <summary>
    ''' Filled by LoadUserGroups and shared by every lookup in this class and by
    ''' MemberPrincipalSearch; Dispose releases it.
    ''' </summary>
    Private m_userGroupTable As SiteUserGroup.UserGroupDataTable
    Private m_siteCollection As SearchService = Nothing
#End Region

#Region "   Constructors"
    ''' <summary>
    ''' Child-web constructor: it reuses the parent's request manager and site context and parses no
    ''' XML. The description therefore stays empty and the language stays at the InitializeDefaults
    ''' value.
    ''' </summary>
    Friend Sub New(ByVal webTitle As String, ByVal webUrl As String, ByVal web As SharePointWeb)
      Call InitializeDefaults()
      m_title = webTitle
      m_url = webUrl
      m_requestManager = web.RequestManager
      m_siteContext = web.m_siteContext
    End Sub

    ''' <summary>
    ''' Unlike the three-argument constructor, this leaves m_siteContext unset and skips the portal
    ''' check. Members that read SiteContext.Family need a site context to be available.
    ''' </summary>
    Friend Sub New(ByVal e As XmlElement, ByVal requestManagerObject As SharePointRequestClient)
      Call InitializeDefaults()
      m_requestManager = requestManagerObject
      Call ParseElement(e)
    End Sub

    Friend Sub New(ByVal e As XmlElement, ByVal siteObject As SiteVersion, ByVal requestManagerObject As SharePointRequestClient)
      Call InitializeDefaults()
      m_requestManager = requestManagerObject
      m_siteContext = siteObject
      Call ParseElement(e)
      ' Must run after ParseElement, because the portal check needs the Url and Title read from
      ' the element.
      Call CheckPortalSite()
    End Sub
#End Region

#Region "   Public Methods"
    ''' <summary>
    ''' Re-parses into the existing instance; ParseElement also drops the cached column definitions,
    ''' so ListDefinitions fetches them again.
    ''' </summary>
    Friend Sub Load(ByVal e As XmlElement)
      Call ParseElement(e)
    End Sub

    ''' <summary>
    ''' Releases only the user/group table and the web service; the cached collections stay. A
    ''' second call does nothing, because both fields are set to Nothing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
      If m_userGroupTable IsNot Nothing Then
        m_userGroupTable.Dispose()
        m_userGroupTable = Nothing
      End If

      If m_webService IsNot Nothing Then
        m_webService.Dispose()
        m_webService = Nothing
      End If
    End Sub

    Public Sub Refresh()
    End Sub

    ''' <summary>
    ''' Each finder builds a fresh RemoteObjectSearch for the locator and requests one kind of
    ''' object. It returns a result only when the reported ObjectType matches that kind. Any
    ''' exception is logged with the locator, and Nothing is returned.
    ''' </summary>
    Public Function FindFile(ByVal locator As String) As RemoteDocument
      Dim ReturnVal As RemoteDocument = Nothing
      Dim classObj As RemoteObjectSearch = Nothing
      Try
        classObj = New RemoteObjectSearch(Me, locator)
        classObj.Search(SearchType.File)

        If classObj.ObjectType = RemoteObjectType.File Then
          ReturnVal = classObj.File
        End If

      Catch ex As Exception
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.bba(), locator, ex.Message)
      Finally
        classObj = Nothing
      End Try

      Return ReturnVal
    End Function

    Public Function FindFolder(ByVal locator As String) As RemoteObject
      Dim ReturnVal As RemoteObject = Nothing
      Dim classObj As RemoteObjectSearch = Nothing

      Try
        classObj = New RemoteObjectSearch(Me, locator)
        classObj.Search(SearchType.Folder)

        If classObj.ObjectType = RemoteObjectType.Folder Then
          ReturnVal = classObj.Folder
        ElseIf classObj.ObjectType = RemoteObjectType.List Then
          ' When the locator resolves to a list rather than a folder, the list's root folder is
          ' returned in its place.
          ReturnVal = classObj.List.RootFolder
        End If

      Catch ex As Exception
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.baz(), locator, ex.Message)
      Finally
        classObj = Nothing
      End Try

      Return ReturnVal
    End Function

    Public Function FindListItem(ByVal locator As String) As RemoteObject2
      Dim ReturnVal As RemoteObject2 = Nothing
      Dim classObj As RemoteObjectSearch = Nothing

      Try
        classObj = New RemoteObjectSearch(Me, locator)
        classObj.Search(SearchType.ListItem)

        If classObj.ObjectType = RemoteObjectType.ListItem Then
          ReturnVal = classObj.ListItem
        End If

      Catch ex As Exception
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.bay(), locator, ex.Message)
      Finally
        classObj = Nothing
      End Try

      Return ReturnVal
    End Function

    Public Function FindList(ByVal locator As String) As SharePointList
      Dim ReturnVal As SharePointList = Nothing
      Dim classObj As RemoteObjectSearch = Nothing

      Try
        classObj = New RemoteObjectSearch(Me, locator)
        classObj.Search(SearchType.List)
        ' No ObjectType check here: the search's List value is returned as it is, which is Nothing
        ' if none was recorded.
        ReturnVal = classObj.List

      Catch ex As Exception
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.avr(), locator, ex.Message)
      Finally
        classObj = Nothing
      End Try

      Return ReturnVal
    End Function

    Public Function FindObject(ByVal locator As String, ByRef objtype As RemoteObjectType) As Object
      Dim ReturnObject As Object = Nothing
      ' Set before the search runs, so a caller whose search throws still receives Unknown.
      objtype = RemoteObjectType.Unknown
      Dim classObj As RemoteObjectSearch = Nothing

      Try
        classObj = New RemoteObjectSearch(Me, locator)
        classObj.Search(SearchType.Any)

        objtype = classObj.ObjectType
        Select Case objtype
          Case RemoteObjectType.Unknown
            ReturnObject = Nothing
          Case RemoteObjectType.Web
            ' A locator that resolves to this web returns this same instance rather than a new
            ' object.
            ReturnObject = Me
          Case RemoteObjectType.File
            ReturnObject = classObj.File
          Case RemoteObjectType.ListItem
            ReturnObject = classObj.ListItem
          Case RemoteObjectType.Folder
            ReturnObject = classObj.Folder
          Case RemoteObjectType.List
            ReturnObject = classObj.List
        End Select

      Catch ex As Exception
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.bax(), locator, ex.Message)
      Finally
        classObj = Nothing
      End Try

      Return ReturnObject
    End Function

    ''' <summary>
    ''' Returns the first matching row's first column as a string; Automatic delegates to
    ''' FindUserIdByAnyName. If the table lookup leaves a value that converts to -1, the people
    ''' service is asked instead. Any exception resets the result to the initial value.
    ''' </summary>
    Public Function ResolveUserId(ByVal strUserName As String, ByVal valueType As UserIDQueryType) As String
      Dim Strreturnvalue As String = Decompressor.bac()
      Dim dataRows() As DataRow = Nothing

      If m_userGroupTable Is Nothing Then
        Me.EnsureUserGroupTable()
        Me.LoadUserGroups()
      End If

      Try
        If Not m_userGroupTable Is Nothing Then
          Select Case valueType
            Case UserIDQueryType.Automatic
              Strreturnvalue = Me.FindUserIdByAnyName(strUserName)

            Case UserIDQueryType.LoginName
              dataRows = m_userGroupTable.Select(String.Concat(Decompressor.baq(), TextEncoder.FormatValue(strUserName)))
              ' For the explicit query types only the first of several matches is used; only the
              ' Automatic path returns a distinct value when more than one row matches.
              If (Not (dataRows) Is Nothing) AndAlso dataRows.Length > 0 Then
                Strreturnvalue = dataRows(0).Item(0).ToString
              End If

            Case UserIDQueryType.DisplayName
              dataRows = m_userGroupTable.Select(String.Concat(Decompressor.czg(), TextEncoder.FormatValue(strUserName)))
              If (Not (dataRows) Is Nothing) AndAlso dataRows.Length > 0 Then
                Strreturnvalue = dataRows(0).Item(0).ToString
              End If

            Case UserIDQueryType.Email
              dataRows = m_userGroupTable.Select(String.Concat(Decompressor.bar(), TextEncoder.FormatValue(strUserName)))
              If (Not (dataRows) Is Nothing) AndAlso dataRows.Length > 0 Then
                Strreturnvalue = dataRows(0).Item(0).ToString
              End If
          End Select
        End If

        ' A table miss falls through to ResolvePrincipalId. That method can itself return -1 when
        ' nothing resolves or -2 when several principals match.
        If CDbl(Strreturnvalue) = -1 Then
          Strreturnvalue = ResolvePrincipalId(strUserName)
        End If

      Catch ex As Exception
        Strreturnvalue = Decompressor.bac()
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.bav(), Decompressor.baw(), valueType, ex.Message)
      Finally
        dataRows = Nothing
      End Try

      Return Strreturnvalue
    End Function

    ''' <summary>
    ''' First runs one combined filter built from the account-name form and the raw value; a single
    ''' hit wins. Otherwise it tries the account-name filter, then the login-name, email and
    ''' display-name filters used by ResolveUserId. It moves to the next filter only while the
    ''' previous one returned zero rows. Example: two combined hits, no account-name hits and one
    ''' login-name hit returns that login row's id.
    ''' </summary>
    Private Function FindUserIdByAnyName(ByVal impossibleLoginName As String) As String
      Dim Strreturnvalue As String = Decompressor.bac()
      Dim dataRows() As DataRow = Nothing

      If m_userGroupTable Is Nothing Then
        Me.EnsureUserGroupTable()
        Me.LoadUserGroups()
      End If

      ' Null or empty input skips every query and returns the initial value.
      If Not String.IsNullOrEmpty(impossibleLoginName) Then
        Try
          If Not m_userGroupTable Is Nothing Then
            dataRows = m_userGroupTable.Select(String.Concat(Decompressor.bam(), TextEncoder.FormatValue(String.Concat(Decompressor.ban(), TextEncoder.GetAccountName(impossibleLoginName))), _
                                                            Decompressor.bao(), TextEncoder.FormatValue(impossibleLoginName), _
                                                            Decompressor.bap(), TextEncoder.FormatValue(impossibleLoginName)))
            If Not (dataRows) Is Nothing Then
              If dataRows.Length = 1 Then
                Strreturnvalue = dataRows(0).Item(0).ToString
              Else
                dataRows = Nothing 'reset to nothing for next use
                dataRows = m_userGroupTable.Select(String.Concat(Decompressor.bam(), TextEncoder.FormatValue(String.Concat(Decompressor.ban(), TextEncoder.GetAccountName(impossibleLoginName)))))
                If (Not (dataRows) Is Nothing) AndAlso dataRows.Length <= 0 Then
                  dataRows = Nothing
                  dataRows = m_userGroupTable.Select(String.Concat(Decompressor.baq(), TextEncoder.FormatValue(impossibleLoginName)))
                  If (Not (dataRows) Is Nothing) AndAlso dataRows.Length <= 0 Then
                    dataRows = Nothing
                    dataRows = m_userGroupTable.Select(String.Concat(Decompressor.bar(), TextEncoder.FormatValue(impossibleLoginName)))
                    If (Not (dataRows) Is Nothing) AndAlso dataRows.Length <= 0 Then
                      dataRows = Nothing
                      dataRows = m_userGroupTable.Select(String.Concat(Decompressor.czg(), TextEncoder.FormatValue(impossibleLoginName)))
                    End If
                  End If
                End If
                ' The last filter that ran decides the result: one row gives its id, several rows
                ' give the separate multiple-match value, and none leaves the initial value.
                If (Not (dataRows) Is Nothing) Then
                  If dataRows.Length = 1 Then
                    Strreturnvalue = dataRows(0).Item(0).ToString
                  ElseIf dataRows.Length > 1 Then ' More than one record found
                    Strreturnvalue = Decompressor.bas()
                  End If
                End If
              End If
            End If
          End If

        Catch ex As Exception
          Strreturnvalue = Decompressor.bac()
          Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.bat(), Decompressor.bau(), ex.Message)
        Finally
          dataRows = Nothing
        End Try
      End If

      Return Strreturnvalue
    End Function

    ''' <summary>
    ''' Resolves the user ID for the given account
    ''' </summary>
    ''' <param name="strAccount">May be LoginName or DisplayName/Email</param>
    ''' <returns>returns the user ID</returns>
    Public Function ResolvePrincipalId(ByVal strAccount As String) As String
      Dim userID As Integer
      Dim proxy As PeopleManagement.People = Nothing
      userID = -1

      Try
        Dim principals() As PeopleManagement.PrincipalInfo
        proxy = New PeopleManagement.People
        proxy.Url = SharePointRequestClient.BuildManagementUrl(Url, SharePointRequestClient.ManagementType.People)
        proxy.Credentials = RequestManager.Credentials
        RequestManager.AttachCookie(proxy)

        ' Resolves the single account across all principal types through the people service, using
        ' the web's credentials and cookie.
        principals = proxy.ResolvePrincipals(New String() {strAccount}, PeopleManagement.SPPrincipalType.All, True)

        ' The first resolved entry supplies its UserInfoID. A second resolved entry, or an
        ' unresolved entry with more than one candidate, yields -2. An unresolved entry with a
        ' single candidate is not taken. Example: one resolved entry with id 12 returns "12".
        If Not principals Is Nothing Then
          For Each pInfo As PeopleManagement.PrincipalInfo In principals
            If pInfo.IsResolved Then
              If userID = -1 Then
                userID = pInfo.UserInfoID
              Else
                userID = -2
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.bai(), Decompressor.baj(), Decompressor.bak())
                Exit For
              End If
            ElseIf pInfo.MoreMatches IsNot Nothing AndAlso pInfo.MoreMatches.Length > 1 Then
              userID = -2
              Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.bai(), Decompressor.baj(), Decompressor.bal())
            End If
          Next
        End If
        principals = Nothing
      Catch ex As SoapException
        userID = -1
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.bai(), Decompressor.baj(), ex.Detail.InnerText)
      Catch ex As Exception
        userID = -1
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.bai(), Decompressor.baj(), ex.Message)
      Finally
        ' The proxy is disposed on every path, including failures.
        If (Not (proxy) Is Nothing) Then
          proxy.Dispose()
          proxy = Nothing
        End If
      End Try
      Return CStr(userID)
    End Function

    ''' <summary>
    ''' Looks up only input that parses as Int32, using the same id filter as MemberPrincipalSearch,
    ''' and returns that row's display-name column. Non-numeric, empty or initial-value input comes
    ''' back unchanged, and Nothing gives an empty string. Example: "17" returns the name on the
    ''' matching row or an empty string, while "abc" returns "abc".
    ''' </summary>
    Public Function GetUserName(ByVal strLoginName As String) As String
      Dim userID As Integer
      Dim dataRows() As DataRow = Nothing
      Dim Strreturnvalue As String = String.Empty
      userID = -1

      If Not strLoginName Is Nothing Then
        If strLoginName <> String.Empty AndAlso strLoginName <> Decompressor.bac() AndAlso Int32.TryParse(strLoginName, userID) Then
          If m_userGroupTable Is Nothing Then
            Me.EnsureUserGroupTable()
            Me.LoadUserGroups()
          End If
          Try
            If Not m_userGroupTable Is Nothing And strLoginName <> Decompressor.bac() Then
              dataRows = m_userGroupTable.Select(String.Concat(Decompressor.axu(), TextEncoder.FormatValue(strLoginName)))
              If Not dataRows Is Nothing AndAlso dataRows.Length > 0 Then
                Strreturnvalue = dataRows(0).Item(Decompressor.axn()).ToString
              End If
            End If
          Catch ex As Exception
            Strreturnvalue = String.Empty
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.axw(), Decompressor.axx(), strLoginName, ex.Message)
          Finally
            dataRows = Nothing
          End Try
        Else
          Strreturnvalue = strLoginName
        End If
      End If

      Return Strreturnvalue
    End Function

    ''' <summary>
    ''' Only DisplayName is handled here. It tries the display-name filter first, then a filter
    ''' built from GetAccountName of the input, and returns the display column of the first row
    ''' found. Every other query type falls through to the id-based overload.
    ''' </summary>
    Public Function GetUserName(ByVal strUserName As String, ByVal queryType As UserNameQueryType) As String
      Dim dataRows() As DataRow = Nothing
      Dim Strreturnvalue As String = String.Empty

      If queryType = UserNameQueryType.DisplayName Then
        If Not strUserName Is Nothing AndAlso strUserName <> String.Empty Then
          If m_userGroupTable Is Nothing Then
            Me.EnsureUserGroupTable()
            Me.LoadUserGroups()
          End If
          Try
            If Not m_userGroupTable Is Nothing Then
              dataRows = m_userGroupTable.Select(String.Concat(Decompressor.czg(), TextEncoder.FormatValue(strUserName)))
              If Not dataRows Is Nothing AndAlso dataRows.Length > 0 Then
                Strreturnvalue = dataRows(0).Item(Decompressor.axn()).ToString
              Else
                dataRows = m_userGroupTable.Select(String.Concat(Decompressor.bag(), TextEncoder.FormatValue(String.Concat(Decompressor.bah(), TextEncoder.GetAccountName(strUserName)))))
                If Not dataRows Is Nothing AndAlso dataRows.Length > 0 Then
                  Strreturnvalue = dataRows(0).Item(Decompressor.axn()).ToString
                End If
              End If
            End If
          Catch ex As Exception
            Strreturnvalue = String.Empty
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.axw(), Decompressor.axx(), queryType, strUserName, ex.Message)
          Finally
            dataRows = Nothing
          End Try
        Else
          ' Null or empty input is returned as it is.
          Strreturnvalue = strUserName
        End If
        Return Strreturnvalue
      End If

      Return GetUserName(strUserName)
    End Function

    ''' <summary>
    ''' Appends an extra condition after the display-name value and returns the first matching row's
    ''' id. Unlike ResolveUserId, a miss or a failure returns the initial value without consulting
    ''' the people service.
    ''' </summary>
    Public Function ResolveGroupId(ByVal groupName As String) As String
      Dim Strreturnvalue As String = Decompressor.bac()
      Dim dataRows() As DataRow = Nothing

      If m_userGroupTable Is Nothing Then
        Me.EnsureUserGroupTable()
        Me.LoadUserGroups()
      End If

      Try
        If Not m_userGroupTable Is Nothing Then
          dataRows = m_userGroupTable.Select(String.Concat(Decompressor.czg(), TextEncoder.FormatValue(groupName), Decompressor.bad()))
          If Not dataRows Is Nothing AndAlso dataRows.Length > 0 Then
            Strreturnvalue = dataRows(0).Item(0).ToString
          End If
        End If
      Catch ex As Exception
        Strreturnvalue = Decompressor.bac()
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.bae(), Decompressor.baf(), ex.Message)
      Finally
        dataRows = Nothing
      End Try

      Return Strreturnvalue
    End Function

    ''' <summary>
    ''' Creates the list through the collector and wraps the returned node. errorMessage is cleared
    ''' first, so an empty message together with Nothing means the collector returned no node.
    ''' </summary>
    Public Function CreateList(ByVal schema As ListCreateSchema, ByRef errorMessage As String) As SharePointList
      Dim ReturnVal As SharePointList = Nothing
      Dim listNode As XmlNode = Nothing

      Try
        errorMessage = String.Empty
        listNode = RequestManager.Collector.AddList(Url, schema.ListName, schema.Description, schema.TemplateID)
        If listNode IsNot Nothing Then
          ReturnVal = New SharePointList(DirectCast(listNode, XmlElement), Me)
          ' The new list is added only when m_lists is already loaded; ListCollector then returns
          ' that cache without issuing a new request.
          If ReturnVal IsNot Nothing AndAlso m_lists IsNot Nothing Then
            Dim lists As ListCollection = Nothing
            Try
              lists = ListCollector
              lists.AddList(ReturnVal)
            Catch ex As Exception
              ' Dropping the cache makes the next ListCollector access reload the lists from the
              ' server, so the new list is not lost.
              m_lists = Nothing
              Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.baa(), Decompressor.bab(), ex.Message)
            Finally
              lists = Nothing
            End Try
          End If
        End If
      Catch ex As AreaException
        ' Area errors are passed back to the caller without being logged; other exceptions are
        ' also logged with the schema values.
        errorMessage = ex.Message
      Catch ex As Exception
        errorMessage = ex.Message
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.baa(), ex.Message, schema.ListName, schema.Description, schema.TemplateID, Url)
      Finally
        listNode = Nothing
      End Try

      Return ReturnVal
    End Function

    ''' <summary>
    ''' Returns Nothing and leaves errorMessage untouched when the web service is not connected or
    ''' webInfo is Nothing. Callers must check the return value, not only the message.
    ''' </summary>
    Public Function CreateSubWeb(ByVal webName As String, ByVal webInfo As XWebCreate, ByRef errorMessage As String) As SharePointWeb
      Dim ReturnVal As SharePointWeb = Nothing

      Try
        If IsWebServiceReady AndAlso webInfo IsNot Nothing Then
          ' Slashes are trimmed from both ends before the new URL is built from Url, a fixed
          ' separator and the name; for example, "/team/" becomes "team".
          webName = webName.Trim("/"c)
          If m_webService.CreateWeb(webName, webInfo) Then
            ' Opening a session on the new URL hands back a full SharePointWeb for the new web
            ' rather than the service's Boolean result.
            ReturnVal = RequestManager.OpenSession(String.Concat(Url, Decompressor.ayd(), webName), "")
          End If
        End If
      Catch ex As AreaException
        errorMessage = ex.Message
      Catch ex As Exception
        errorMessage = ex.Message
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.avy(), webName, ex.Message)
      End Try

      Return ReturnVal
    End Function

    Public Function UpdateWeb(ByVal webInfo As XWebUpdate, ByRef errorMessage As String) As Boolean
      ' Starts as True, so when the service is not ready or webInfo is Nothing the method reports
      ' success without doing anything.
      Dim bReturn As Boolean = True

      Try
        If IsWebServiceReady AndAlso webInfo IsNot Nothing Then
          bReturn = m_webService.UpdateWeb(SiteId, webInfo)
        End If
      Catch ex As AreaException
        bReturn = False
        errorMessage = ex.Message
      Catch ex As Exception
        bReturn = False
        errorMessage = ex.Message
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.avy(), SiteId, ex.Message)
      End Try

      Return bReturn
    End Function
#End Region

#Region "   Properties"
    Public ReadOnly Property Title() As String
      Get
        Return m_title
      End Get
    End Property

    Public ReadOnly Property Url() As String
      Get
        Return m_url
      End Get
    End Property

    Public ReadOnly Property Description() As String
      Get
        Return m_description
      End Get
    End Property

    Public ReadOnly Property LanguageId() As Integer
      Get
        Return m_languageId
      End Get
    End Property

    Public ReadOnly Property SiteContext() As SiteVersion
      Get
        Return m_siteContext
      End Get
    End Property

    ''' <summary>
    ''' Each getter that tests m_siteId calls LoadWebProperties while the id is still empty. Until a
    ''' non-empty id is stored, every such read repeats the load.
    ''' </summary>
    Public ReadOnly Property SiteId() As Guid
      Get
        If m_siteId.Equals(Guid.Empty) Then
          LoadWebProperties()
        End If
        Return m_siteId
      End Get
    End Property

    Public ReadOnly Property IsSubSite() As Boolean
      Get
        If m_siteId.Equals(Guid.Empty) Then
          LoadWebProperties()
        End If
        Return Not m_isRootWeb
      End Get
    End Property

    Public ReadOnly Property LocaleId() As Integer
      Get
        If m_siteId.Equals(Guid.Empty) Then
          LoadWebProperties()
        End If
        Return m_localeId
      End Get
    End Property

    Public ReadOnly Property Template() As String
      Get
        If m_siteId.Equals(Guid.Empty) Then
          LoadWebProperties()
        End If
        Return m_template
      End Get
    End Property

    Public ReadOnly Property SortOrder() As UInteger
      Get
        If m_siteId.Equals(Guid.Empty) Then
          LoadWebProperties()
        End If
        Return m_sortOrder
      End Get
    End Property

    Public ReadOnly Property TimeZone() As UShort
      Get
        If m_siteId.Equals(Guid.Empty) Then
          LoadWebProperties()
        End If
        Return CUShort(m_timeZone)
      End Get
    End Property

    Public ReadOnly Property CalendarType() As Short
      Get
        If m_siteId.Equals(Guid.Empty) Then
          LoadWebProperties()
        End If
        Return m_calendarType
      End Get
    End Property

    Public ReadOnly Property TimeFormat() As String
      Get
        If m_siteId.Equals(Guid.Empty) Then
          LoadWebProperties()
        End If
        ' CStr of a Boolean gives "True" or "False", which GetUpdateSchema turns back into a
        ' Boolean with CBool.
        Return CStr(m_timeFormat)
      End Get
    End Property

    Public ReadOnly Property RequestManager() As SharePointRequestClient Implements IRemoteObject.RequestManager
      Get
        Return m_requestManager
      End Get
    End Property

    Public ReadOnly Property SubWebs() As ResultCollection
      Get
        Try
          ' The collection is cached before the request runs. If the request throws, the error is
          ' logged, the partly filled collection is returned, and later reads do not retry.
          If m_subWebs Is Nothing Then
            m_subWebs = New ResultCollection(Me)
            m_requestManager.ExecuteRequest(RequestType.CollectSubWeb, m_subWebs, False)
          End If
        Catch ex As Exception
          Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.azz(), ex.Message)
        End Try
        Return m_subWebs
      End Get
    End Property

    Public ReadOnly Property CachedSubWebs() As ResultCollection
      Get
        Return m_cachedSubWebs
      End Get
    End Property

    Public ReadOnly Property ListCollector() As ListCollection
      Get
        Try
          ' Same pattern as SubWebs: assigned before the request, so a failed load stays cached
          ' and is not retried.
          If m_lists Is Nothing Then
            m_lists = New ListCollection(Me)
            m_requestManager.ExecuteRequest(RequestType.CollectListWithXmlResult, m_lists, False)
          End If
        Catch ex As Exception
          Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.azy(), ex.Message)
        End Try
        Return m_lists
      End Get
    End Property

    Public ReadOnly Property ListDefinitions() As FieldCollection
      Get
        ' LoadDefinitions leaves m_definitions Nothing when the response element is Nothing, so in
        ' that case the fetch is repeated on the next access.
        If (m_definitions Is Nothing) Then
          Dim sListsXml As XmlElement = RequestManager.Collector.GetColumns(Url)
          Call LoadDefinitions(sListsXml)
        End If
        Return m_definitions
      End Get
    End Property

    Public ReadOnly Property ItemCollector() As ContentTypeCollection
      Get
        ' Unlike SubWebs and ListCollector, nothing is caught here: a Load failure propagates to
        ' the caller, and the created collection stays cached.
        If m_contentTypes Is Nothing Then
          m_contentTypes = New ContentTypeCollection(Me)
          m_contentTypes.Load()
        End If

        Return m_contentTypes
      End Get
    End Property

    Public ReadOnly Property ContextLink() As Area2
      Get
        Return m_area
      End Get
    End Property

    Public ReadOnly Property UserGroupTable() As SiteUserGroup.UserGroupDataTable
      Get
        Try
          ' Same two-step load as the lookup methods. Errors are logged, and whatever table exists
          ' is returned, which may be empty or Nothing.
          If (m_userGroupTable Is Nothing) Then
            Call EnsureUserGroupTable()
            Call LoadUserGroups()
          End If
        Catch ex As Exception
          Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.azx(), ex.Message)
        End Try
        Return m_userGroupTable
      End Get
    End Property

    Public ReadOnly Property SiteCollection() As SearchService
      Get
        ' The Boolean result is ignored. After a failed lookup this returns Nothing, and the next
        ' access tries the lookup again.
        EnsureSiteCollection()
        Return m_siteCollection
      End Get
    End Property
#End Region

#Region "   Member Functions"

    Private Sub InitializeDefaults()
      m_title = String.Empty
      m_url = String.Empty
      m_description = String.Empty
      ' The language default matters only for the child-web constructor, which parses no XML.
      m_languageId = 1033
      m_definitions = Nothing
    End Sub

    ''' <summary>
    ''' Each attribute read here must exist and the language must be numeric; otherwise .Value or
    ''' Convert.ToInt32 throws and construction fails.
    ''' </summary>
    Private Sub ParseElement(ByVal e As XmlElement)
      m_title = e.Attributes(Decompressor.azu()).Value
      m_url = e.Attributes(Decompressor.azv()).Value
      m_description = e.Attributes(Decompressor.axp()).Value
      m_languageId = Convert.ToInt32(e.Attributes(Decompressor.azw()).Value)
      ' Resetting the definitions makes ListDefinitions load the columns again for the web just
      ' parsed.
      m_definitions = Nothing
    End Sub

    Private Sub LoadDefinitions(ByVal e As XmlElement)
      Try
        If (Not e Is Nothing) Then
          m_definitions = New FieldCollection(Me)
          Dim field As SharePointField = Nothing
          ' A child element that fails to load is logged together with its XML and skipped, so the
          ' remaining fields still load.
          For Each d As XmlElement In e.ChildNodes
            Try
              field = New SharePointField(Me, d)
              m_definitions.AddField(field)

              ' For a field with this internal name, each child entry becomes one pair: the
              ' integer before the first separator is the key, and StripLeadingSegment supplies
              ' the value.
              If (field.InternalName = Decompressor.azn()) Then
                ' Replaced, not merged, each time such a field is seen.
                m_managedProperties = New Dictionary(Of Integer, String)

                Dim strFieldID As String
                Dim strFieldName As String
                Dim iFieldID As Int32
                Try
                  For Each item As XmlElement In d.Item(Decompressor.azo())
                    strFieldID = item.InnerText.Trim
                    ' An entry without the separator makes Substring throw, and a duplicate id
                    ' makes Add throw. Either way the remaining entries of this field are skipped
                    ' and one error is logged.
                    iFieldID = Convert.ToInt32(strFieldID.Substring(0, strFieldID.IndexOf(Decompressor.azp())))
                    strFieldName = RemoteDocument.StripLeadingSegment(strFieldID)
                    m_managedProperties.Add(iFieldID, strFieldName)
                  Next
                Catch ex2 As Exception
                  Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.azq(), Decompressor.azr(), Decompressor.azs(), ex2.Message)
                End Try
              End If

            Catch ex1 As Exception
              Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.azq(), Decompressor.azr(), Decompressor.azt(), ex1.Message, d.OuterXml)
            End Try
          Next
        End If

      Catch ex As Exception
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.azq(), Decompressor.azr(), Decompressor.azt(), ex.Message)
      Finally
        e = Nothing
      End Try
    End Sub

    Private Sub EnsureUserGroupTable()
      Try
        ' Creates an empty typed table only when none exists; LoadUserGroups is always called next
        ' to fill it.
        If (m_userGroupTable Is Nothing) Then
          m_userGroupTable = New SiteUserGroup.UserGroupDataTable
        End If
      Catch ex As Exception
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.azm(), ex.Message)
      End Try
    End Sub

    ''' <summary>
    ''' Refills the table from two service calls, users first and then groups. A user row's type is
    ''' DomainGroup or User depending on the domain-user flag, and its owner slot is -1. A group row
    ''' uses the fixed type 2, repeats its name in the login, display and email columns, and stores
    ''' its owner id.
    ''' </summary>
    Private Sub LoadUserGroups()
      Dim errorMessage As String
      Dim el As XmlElement
      Dim node As XmlNode
      Dim userGroupProxy As UserGroupManagement.UserGroup = Nothing
      node = Nothing
      Dim strUsergroupCollection As XmlElement = Nothing
      el = Nothing
      errorMessage = String.Empty

      Try
        If Not m_userGroupTable Is Nothing Then

          ' Clearing first means a reload replaces rows instead of duplicating them; if the
          ' service call then fails, the table stays empty.
          m_userGroupTable.Rows.Clear()
          userGroupProxy = New UserGroupManagement.UserGroup
          userGroupProxy.Url = SharePointRequestClient.BuildManagementUrl(Url, SharePointRequestClient.ManagementType.UserGroup)
          userGroupProxy.Credentials = RequestManager.Credentials
          RequestManager.AttachCookie(userGroupProxy)

          'Xmlnode for User and Group's
          node = userGroupProxy.GetUserCollectionFromSite()
          ' A reply with no children, or without the expected element, adds no user rows but still
          ' goes on to the groups call.
          If Not node Is Nothing AndAlso node.HasChildNodes = True Then
            strUsergroupCollection = node(Decompressor.azc())
            If Not strUsergroupCollection Is Nothing Then
              Dim bIsDomainUser, bIsDomainGroup As Boolean
              For Each xUserGroup As XmlNode In strUsergroupCollection
                bIsDomainUser = False
                bIsDomainGroup = False
                ' A malformed user node is logged and skipped, so a single bad entry does not stop
                ' the rest.
                Try
                  Boolean.TryParse(xUserGroup.Attributes(Decompressor.azd()).Value, bIsDomainUser)
                  Boolean.TryParse(xUserGroup.Attributes(Decompressor.aze()).Value, bIsDomainGroup)

                  m_userGroupTable.AddUserGroupRow(CInt(xUserGroup.Attributes(Decompressor.axl()).Value), _
                                                   xUserGroup.Attributes(Decompressor.axm()).Value, _
                                                   xUserGroup.Attributes(Decompressor.axn()).Value, _
                                                   xUserGroup.Attributes(Decompressor.axo()).Value, _
                                                   CInt(IIf(bIsDomainUser, UserGroupType.DomainGroup, UserGroupType.User)), -1, _
                                                   bIsDomainGroup, _
                                                   xUserGroup.Attributes(Decompressor.azf()).Value)
                Catch e As Exception
                  Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.azg(), Decompressor.azh(), e.Message)
                End Try
              Next
            End If
          End If

          'Xmlnode for Group's
          node = Nothing
          node = userGroupProxy.GetGroupCollectionFromSite()
          If Not node Is Nothing AndAlso node.HasChildNodes = True Then
            el = node(Decompressor.azi())
            If Not el Is Nothing Then
              For Each userGroup2 As XmlNode In el
                Try
                  m_userGroupTable.AddUserGroupRow(CInt(userGroup2.Attributes(Decompressor.axl()).Value), _
                                                   userGroup2.Attributes(Decompressor.axm()).Value, _
                                                   userGroup2.Attributes(Decompressor.axm()).Value, _
                                                   userGroup2.Attributes(Decompressor.axm()).Value, _
                                                   2, _
                                                   CInt(userGroup2.Attributes(Decompressor.axr()).Value), _
                                                   False, _
                                                   userGroup2.Attributes(Decompressor.axp()).Value)
                Catch ex As Exception
                  Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.azg(), Decompressor.azj(), ex.Message)
                End Try
              Next
            End If
          End If

        End If

      Catch ex As Exception
        ' A failure of the whole load is logged with the web URL; the proxy is disposed in Finally
        ' either way.
        errorMessage = String.Concat(Decompressor.azk(), Url, Decompressor.azl())
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.azg(), errorMessage, ex.Message)
      Finally
        If (Not (userGroupProxy Is Nothing)) Then
          userGroupProxy.Dispose()
          userGroupProxy = Nothing
        End If
      End Try
    End Sub

    Private Sub CheckPortalSite()
      If Not m_portalChecked Then
        Try
          ' Runs only for SharePoint 2003 sites whose URL SiteUrlHelper.IsHomeAreaSite accepts;
          ' for any other site m_area stays Nothing.
          If SiteContext.Family = SPVersionFamily.SharePoint2003 AndAlso SiteUrlHelper.IsHomeAreaSite(Url, RequestManager) Then
            Dim listGuid As Guid
            Dim rootListGuid As Guid = Guid.Empty
            listGuid = Guid.Empty
            rootListGuid = RequestManager.Collector.GetHomeAreaId(Url)
            listGuid = RequestManager.Collector.ResolveAreaId(Url)
            ' A non-empty area id creates the Area2 link. The site type becomes PortalSite when
            ' that id equals the home area id, and Area otherwise.
            If (listGuid.Equals(Guid.Empty) = False) Then
              m_area = New Area2(RequestManager, Me, listGuid, Title, Url)
              If Object.Equals(listGuid, rootListGuid) Then
                m_siteContext.SiteType = SPSiteType.PortalSite
              Else
                m_siteContext.SiteType = SPSiteType.Area
              End If
            End If
          End If
        Catch ex As Exception
          ' On failure the area link is cleared, so ContextLink returns Nothing even if the Area2
          ' object was already created.
          m_area = Nothing
          Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.aza(), Decompressor.azb(), Url, ex.Message)
        Finally
          m_portalChecked = True 'Acknowledge that we already checked whether this web belongs to a portal site
        End Try
      End If
    End Sub

    Private ReadOnly Property IsWebServiceReady() As Boolean
      Get
        ' Loads the web properties first when needed. A missing or disconnected service counts as
        ' not ready.
        If m_siteId.Equals(Guid.Empty) Then
          LoadWebProperties()
        End If

        If m_webService Is Nothing OrElse Not m_webService.IsConnected Then
          Return False
        End If

        Return True
      End Get
    End Property

    Friend Sub ExtractWebName(ByVal sValue As String, ByRef ret As String)
      Try
        ' Acts only on SharePoint 2003 and only when the value ends with the suffix, ignoring
        ' case; otherwise ret keeps the caller's value.
        If SiteContext.Family = SPVersionFamily.SharePoint2003 AndAlso sValue.EndsWith(Decompressor.ayg(), StringComparison.InvariantCultureIgnoreCase) Then
          Dim unescapeWebName As String = sValue.Substring(sValue.LastIndexOf(Decompressor.ayd()) + 1)
          ' Takes the text after the last separator. Replace removes every occurrence of the
          ' suffix in that text, not only the trailing one.
          ret = unescapeWebName.Replace(Decompressor.ayg(), "")
        End If
      Catch ex As Exception
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.ayz(), sValue, ret, ex.Message)
      End Try
    End Sub

    Friend Sub ExtractLastSegment(ByVal sValue As String, ByRef ret As String)
      Try
        Dim iStartIndex As Int32 = sValue.LastIndexOf(Decompressor.ayk())
        If iStartIndex > -1 Then
          ' The result starts 4 characters after the marker's start; for example, a marker found
          ' at index 10 gives the text from index 14 on.
          ret = sValue.Substring(iStartIndex + 4)
          Return
        End If
        ' When the marker is absent, ret is left unchanged and the miss is logged.
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.ayx(), sValue, Decompressor.ayy())
      Catch ex As Exception
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.ayz(), sValue, ret, ex.Message)
      End Try
    End Sub

    Private Function EnsureSiteCollection() As Boolean
      Dim blResult As Boolean = True
      Dim lookup As SiteCollectionLookup = Nothing

      ' Fetches only once and returns True when a value is already cached. On failure it returns
      ' False and leaves the field Nothing, so the next call tries again.
      If m_siteCollection Is Nothing Then
        Try
          lookup = New SiteCollectionLookup(Me)
          m_siteCollection = CType(lookup.FetchSiteCollection(), SearchService)
        Catch ex As Exception
          blResult = False
          m_siteCollection = Nothing
          Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.ayw(), ex.Message)
        End Try
      End If

      Return blResult
    End Function

#End Region

#Region "   ICopyable(of SharePointWeb, XWebCreate, XWebUpdate) Implementation"
    Public Function GetCreateSchema() As XWebCreate Implements ICopyable(Of SharePointWeb, XWebCreate, XWebUpdate).GetCreateSchema
      Dim ReturnVal As XWebCreate = Nothing

      Try
        ReturnVal = New XWebCreate
        ReturnVal.Title = Title
        ReturnVal.Description = Description
        ' Reading Template may trigger LoadWebProperties; a failure part-way is logged and returns
        ' the partly filled schema.
        ReturnVal.Template = Template
        ReturnVal.Language = CUInt(LanguageId)
        ' The created web never gets unique permissions from this schema.
        ReturnVal.UseUniquePermissions = False
      Catch ex As Exception
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.ayv(), ex.Message)
      End Try

      Return ReturnVal
    End Function

    ''' <summary>
    ''' Copies its settings from the source web, not from this instance, and reading them can
    ''' trigger the source's LoadWebProperties.
    ''' </summary>
    Public Function GetUpdateSchema(ByVal source As SharePointWeb, ByVal copy As RemoteObjectCopyType) As XWebUpdate Implements ICopyable(Of SharePointWeb, XWebCreate, XWebUpdate).GetUpdateSchema
      Dim ReturnVal As XWebUpdate = Nothing

      Try
        ReturnVal = New XWebUpdate
        ReturnVal.Title = source.Title
        ReturnVal.Description = source.Description
        ReturnVal.CalendarType = source.CalendarType
        ReturnVal.LocaleID = CUInt(source.LocaleId)
        ReturnVal.TimeZone = source.TimeZone
        ' CBool turns TimeFormat's "True" or "False" text back into a Boolean.
        ReturnVal.TimeFormat = CBool(source.TimeFormat)
        ReturnVal.SortOrder = source.SortOrder

        ' The update type is set only when the source's service is connected. If m_webService is
        ' Nothing, this access throws, the error is logged, and the schema is returned without an
        ' update type.
        If source.m_webService.IsConnected Then
          ReturnVal.UpdateType = Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebUpdateType.UpdateTimeZone Or Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebUpdateType.UpdateSortOrder
        End If
      Catch ex As Exception
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.ayu(), ex.Message)
      End Try

      Return ReturnVal
    End Function
#End Region

  End Class
End Namespace
