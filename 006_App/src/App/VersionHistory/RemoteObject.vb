' RemoteObject is a folder-like entry in a SharePoint list, addressed by a server-relative URL. It
' reads its data lazily in three ways. Child folders and documents come through the request
' manager's collection callbacks into OnCollect. Field values come through a PropertyLoader whose
' callback hands an XML element to AcceptCollectedData. A separate name/value set is read through
' Authenticator calls (GetPairs fills m_attributes, QueryPairsAlt fills m_Overrides). m_Status
' decides when Values is fetched again, and the objects built from XML must have their URL set
' before Values is first read, because the fetch uses FullPath.
Imports System.Collections.Specialized
Imports System.Globalization
Imports System.Text
Imports System.Web
Imports System.Xml
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement
Imports App.Resources
Imports App.SharePoint.Sync
Imports Logging
Imports App.Text

Namespace App.VersionHistory

Partial Public Class RemoteObject
    Implements IPrepareCollectable, IStatusVerifiable, IRemoteObject, IDisposable

    ''' <summary>
    ''' The owning list; Site, Context, Url and ListGuid are all reached through it.
    ''' </summary>
    Private m_list As SharePointList
    ''' <summary>
    ''' Parent folder; when Nothing, the Parent property builds it on first use from the trimmed
    ''' URL.
    ''' </summary>
    Private m_parentFolder As RemoteObject
    Private m_view As ListView
    ''' <summary>
    ''' Child folder collection; ChildObjects and ItemCollector always create it together with
    ''' m_itemmgr, because OnCollect adds to both.
    ''' </summary>
    Private m_folderMgr As FolderCollection = Nothing
    Private m_itemmgr As PackageList = Nothing
    Private m_xmlRequest As RemoteObject2 = Nothing
    ''' <summary>
    ''' Set once RawProperties has called LoadProperties, even if that load failed, so a failed load
    ''' is not retried until Dispose clears the flag.
    ''' </summary>
    Private m_FieldsLoaded As Boolean = False
    ''' <summary>
    ''' Field values keyed by the field's internal name, as produced by AcceptCollectedData.
    ''' </summary>
    Private m_ColAttributes As Hashtable = Nothing
    ''' <summary>
    ''' Values keyed by EncodingHelpers.EncodeFieldName of the internal name; filled by GetPairs in
    ''' VerifyValues and then overwritten by AcceptCollectedData.
    ''' </summary>
    Private m_attributes As Hashtable = Nothing
    ''' <summary>
    ''' Pending name/value pairs that CheckExists sends; preloaded from the server by
    ''' LoadQueryParams.
    ''' </summary>
    Private m_Overrides As NameValueCollection
    ''' <summary>
    ''' MinValue is what a DateTime compares equal to Nothing, so CreatedDate and ModifiedDate treat
    ''' it as "not yet read".
    ''' </summary>
    Private m_CreationTime As DateTime = DateTime.MinValue
    Private m_ModifiedTime As DateTime = DateTime.MinValue
    ''' <summary>
    ''' Caches the AuthorName result; String.Empty means not read, so an empty result is retried on
    ''' every read.
    ''' </summary>
    Private m_user As String = String.Empty
    ''' <summary>
    ''' Caches the EditorName result, with the same empty-means-retry rule as m_user.
    ''' </summary>
    Private m_ID As String = String.Empty
    ''' <summary>
    ''' Nothing means not read yet; a failed read stores "" and is then not retried.
    ''' </summary>
    Private m_contentType As String = Nothing
    Private m_versionLabel As String = Nothing
    Private m_contentTypeId As String = Nothing
    ''' <summary>
    ''' NotVerified makes Values fetch again; VerifyValues and LoadQueryParams set Verified or
    ''' Error.
    ''' </summary>
    Private m_Status As RemoteObjectStatus = RemoteObjectStatus.NotVerified
    ''' <summary>
    ''' Result of the last VerifyStatus check, returned by IsVerified.
    ''' </summary>
    Private m_Verified As Boolean = False
    Private m_RelativeUrl As String
    ''' <summary>
    ''' Display and leaf name, returned by both DisplayName and LeafName.
    ''' </summary>
    Private m_ctxt As String
    ''' <summary>
    ''' The XML element last accepted, kept so XmlRequest can build a RemoteObject2 from it.
    ''' </summary>
    Private m_collAttrs As XmlElement
    Private disposedValue As Boolean = False        ' To detect redundant calls
    ''' <summary>
    ''' Set whenever VerifyValues or LoadQueryParams runs; TimeVerified exposes it only once the
    ''' status is not NotVerified.
    ''' </summary>
    Private m_timeVerified As DateTime = DateTime.Now

    ''' <summary>
    ''' Builds an entry from a path; the ayd() marker is prefixed when missing, so every stored URL
    ''' starts with it.
    ''' </summary>
    Friend Sub New(ByVal relUrl As String, ByVal ManagerTop As RemoteObject, ByVal list As SharePointList)
        If Not relUrl.StartsWith(Decompressor.ayd()) Then relUrl = Decompressor.ayd() & relUrl
        m_RelativeUrl = relUrl

        m_parentFolder = ManagerTop

        m_list = list

        ' With no parent the entry is treated as a root and named after the list, and its
        ' overrides are not loaded here; with a parent, the name is the text after the last ayd()
        ' marker and the server values are loaded at once.
        If ManagerTop Is Nothing Then
            m_ctxt = list.Name
        Else
            m_ctxt = relUrl.Substring(relUrl.LastIndexOf(Decompressor.ayd()) + 1)
            m_Overrides = New NameValueCollection
            LoadQueryParams()
        End If
    End Sub

    ''' <summary>
    ''' Builds an entry from a collected XML element. Initialize blanks the URL and name first so
    ''' that attributes the element lacks leave them empty rather than unset.
    ''' </summary>
    Friend Sub New(ByVal collAttributes As XmlElement, ByVal ManagerTop As RemoteObject,
                   ByVal list As SharePointList)
        Initialize()

        m_parentFolder = ManagerTop

        m_list = list

        ' Must run before LoadQueryParams, which reads FullPath, and it sets the URL before its
        ' own first use of Values.
        AcceptCollectedData(collAttributes)
        m_Overrides = New NameValueCollection
        LoadQueryParams()
    End Sub

    ''' <summary>
    ''' Same as the path constructor, but the given leaf name replaces the name derived from the
    ''' URL.
    ''' </summary>
    Friend Sub New(ByVal leafName As String, ByVal relUrl As String, ByVal ManagerTop As RemoteObject,
                  ByVal list As SharePointList)
        Me.New(relUrl, ManagerTop, list)
        m_ctxt = leafName
    End Sub

#Region " Properties "

    Public ReadOnly Property Site() As SharePointWeb
        Get
            Return m_list.Context
        End Get
    End Property

    Public ReadOnly Property RequestManager() As SharePointRequestClient Implements IRemoteObject.RequestManager
        Get
            Return Site.RequestManager
        End Get
    End Property

    Public ReadOnly Property Context() As SharePointList
        Get
            Return m_list
        End Get
    End Property

    Public ReadOnly Property DisplayName() As String
        Get
            Return m_ctxt
        End Get
    End Property

    ''' <summary>
    ''' A parent built here is given no parent of its own, so it takes the root path through the
    ''' constructor and is named after the list.
    ''' </summary>
    Public ReadOnly Property Parent() As RemoteObject
        Get
            If m_parentFolder Is Nothing Then
                Dim parentFolderServerRel As String = SharePointRequestClient.TrimTrailingPath(m_RelativeUrl)
                m_parentFolder = New RemoteObject(parentFolderServerRel, Nothing, Context)
            End If
            Return m_parentFolder
        End Get
    End Property

    Public ReadOnly Property LeafName() As String
        Get
            Return m_ctxt
        End Get
    End Property

    Public ReadOnly Property FullPath() As String
        Get
            Return m_RelativeUrl
        End Get
    End Property

    ''' <summary>
    ''' Reading this can trigger a server fetch through VerifyStatus and Values.
    ''' </summary>
    Public ReadOnly Property IsVerified() As Boolean
        Get
            VerifyStatus()
            Return m_Verified
        End Get
    End Property

    Public ReadOnly Property XmlRequest() As RemoteObject2
        Get
            ' Reading RawProperties forces the property load, which is what stores m_collAttrs
            ' through AcceptCollectedData; the RemoteObject2 is built from that element with no
            ' parent.
            If m_xmlRequest Is Nothing And Not (RawProperties Is Nothing) Then
                m_xmlRequest = New RemoteObject2(m_collAttrs, Nothing, Context)
            End If
            Return m_xmlRequest
        End Get
    End Property

    ''' <summary>
    ''' Children are requested once, on first read; OnCollect fills both collections while the
    ''' request runs.
    ''' </summary>
    Public ReadOnly Property ChildObjects() As FolderCollection
        Get
            Try
                ' Both collections are assigned before the request, so if it throws, the error is
                ' only logged, the partly filled collection is returned and no second request is
                ' made.
                If m_folderMgr Is Nothing Then
                    m_folderMgr = New FolderCollection(Me)
                    m_itemmgr = New PackageList(Me)
                    Site.RequestManager.ExecuteRequest(RequestType.CollectListItemWithXmlResult, Me, False)
                End If
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt40722Len16(), Decompressor.TextAt40546Len20(), ex.Message)
            End Try
            Return m_folderMgr
        End Get
    End Property

    ''' <summary>
    ''' Same lazy request as ChildObjects but without the catch, so a failing request propagates to
    ''' the caller.
    ''' </summary>
    Public ReadOnly Property ItemCollector() As PackageList
        Get
            If m_itemmgr Is Nothing Then
                m_folderMgr = New FolderCollection(Me)
                m_itemmgr = New PackageList(Me)
                Site.RequestManager.ExecuteRequest(RequestType.CollectListItemWithXmlResult, Me, False)
            End If
            Return m_itemmgr
        End Get
    End Property

    ''' <summary>
    ''' When the web URL ends with the list's localized name (case-insensitive), that trailing name
    ''' is cut off before the relative URL is appended, so the list name is not repeated; e.g. a web
    ''' URL "W" followed by the list name "Lib" becomes "W" followed by m_RelativeUrl.
    ''' </summary>
    Public ReadOnly Property FullUrl() As String
        Get
            Dim listName As String
            Dim webUrl As String = Site.Url
            listName = Context.LocalizedName
            If webUrl.EndsWith(listName, True, CultureInfo.InvariantCulture) Then
                Return webUrl.Remove(webUrl.LastIndexOf(listName, StringComparison.InvariantCultureIgnoreCase)) & m_RelativeUrl
            End If
            Return webUrl & m_RelativeUrl
        End Get
    End Property

    ''' <summary>
    ''' Builds a fresh table and fetches again whenever the table is missing or the status is
    ''' NotVerified; VerifyValues then leaves the status Verified or Error, so later reads reuse the
    ''' table until ResetStatus or Revert.
    ''' </summary>
    Public ReadOnly Property Values() As Hashtable
        Get
            If m_attributes Is Nothing Or m_Status = RemoteObjectStatus.NotVerified Then
                m_attributes = New Hashtable
                VerifyValues()
            End If
            Return m_attributes
        End Get
    End Property

    ''' <summary>
    ''' May return Nothing if loading threw before AcceptCollectedData created the table.
    ''' </summary>
    Public ReadOnly Property RawProperties() As Hashtable
        Get
            If Not m_FieldsLoaded Then
                LoadProperties()
                m_FieldsLoaded = True
            End If
            Return m_ColAttributes
        End Get
    End Property

    Public ReadOnly Property CreatedDate() As DateTime
        Get
            ' On the 2003 family, one attribute is parsed as invariant-culture UTC; otherwise
            ' another attribute is parsed with the list's language culture. A failed TryParse
            ' leaves MinValue, so the next read tries again, while an exception stores UtcNow,
            ' which is then never re-read.
            If m_CreationTime = Nothing Then
                Dim spAttr As Hashtable = Nothing
                Try
                    spAttr = RawProperties
                    If Not spAttr Is Nothing Then
                        If Site.SiteContext.Family = SPVersionFamily.SharePoint2003 AndAlso
                           spAttr.ContainsKey(Decompressor.TextAt23986Len36()) Then
                            DateTime.TryParse(CStr(spAttr(Decompressor.TextAt23986Len36())),
                                              CultureInfo.InvariantCulture,
                                              DateTimeStyles.AssumeUniversal Or
                                              DateTimeStyles.AdjustToUniversal,
                                              m_CreationTime)
                        ElseIf spAttr.ContainsKey(Decompressor.TextAt5948Len14()) Then
                            Dim usCultureInfo As New CultureInfo(Context.LanguageCode, False)
                            DateTime.TryParse(CStr(spAttr(Decompressor.TextAt5948Len14())), usCultureInfo,
                                              DateTimeStyles.None, m_CreationTime)
                        End If
                    End If
                Catch ex As Exception
                    'Raised By Access Denied Cases
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt40722Len16(), Decompressor.TextAt5940Len22(), ex.Message)
                    ' A fallback time so callers get a usable value after an access failure; it
                    ' stops further attempts.
                    m_CreationTime = DateTime.UtcNow
                Finally
                    spAttr = Nothing
                End Try
            End If

            Return m_CreationTime
        End Get
    End Property

    Public ReadOnly Property ModifiedDate() As DateTime
        Get
            ' Same rules as CreatedDate, using the modified-date attributes.
            If m_ModifiedTime = Nothing Then
                Dim spAttr As Hashtable = Nothing
                Try
                    spAttr = RawProperties
                    If Not spAttr Is Nothing Then
                        If Site.SiteContext.Family = SPVersionFamily.SharePoint2003 AndAlso
                           spAttr.ContainsKey(Decompressor.bkg()) Then
                            DateTime.TryParse(CStr(spAttr(Decompressor.bkg())), CultureInfo.InvariantCulture,
                                                 DateTimeStyles.AssumeUniversal Or
                                                 DateTimeStyles.AdjustToUniversal,
                                                 m_ModifiedTime)
                        ElseIf spAttr.ContainsKey(Decompressor.bhn()) Then
                            Dim usCultureInfo As New CultureInfo(Context.LanguageCode, False)
                            DateTime.TryParse(CStr(spAttr(Decompressor.bhn())), usCultureInfo, DateTimeStyles.None,
                                                 m_ModifiedTime)
                        End If
                    End If
                Catch ex As Exception
                    'Raised By Access Denied Cases
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt40722Len16(), Decompressor.TextAt37126Len24(), ex.Message)
                    ' Fallback time after an access failure; later reads keep it.
                    m_ModifiedTime = DateTime.UtcNow
                Finally
                    spAttr = Nothing
                End Try
            End If
            Return m_ModifiedTime
        End Get
    End Property

    Public ReadOnly Property AuthorName() As String
        Get
            ' A value containing the bjb() marker is kept as it is; any other value is treated as
            ' a key and resolved to a display name through Site.GetUserName.
            If m_user = String.Empty Then
                Dim spAttr As Hashtable = Nothing
                Try
                    spAttr = RawProperties
                    If Not spAttr Is Nothing Then
                        If spAttr.ContainsKey(Decompressor.bke()) Then
                            m_user = spAttr(Decompressor.bke()).ToString
                            If Not m_user.Contains(Decompressor.bjb()) Then
                                m_user = Site.GetUserName(m_user, UserNameQueryType.DisplayName)
                            End If
                        End If
                    End If
                Catch ex As Exception
                    'Raised By Access Denied Cases
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt40722Len16(), Decompressor.bke(), ex.Message)
                    ' Resetting to "" keeps the String.Empty sentinel, so the lookup is attempted
                    ' again on the next read.
                    m_user = ""
                Finally
                    spAttr = Nothing
                End Try
            End If

            Return m_user
        End Get
    End Property

    Public ReadOnly Property EditorName() As String
        Get
            ' Same resolution as AuthorName, using the bkc() attribute.
            If m_ID = String.Empty Then
                Dim spAttr As Hashtable = Nothing
                Try
                    spAttr = RawProperties
                    If Not spAttr Is Nothing Then
                        If spAttr.ContainsKey(Decompressor.bkc()) Then
                            m_ID = spAttr(Decompressor.bkc()).ToString
                            If Not m_ID.Contains(Decompressor.bjb()) Then
                                m_ID = Site.GetUserName(m_ID,
                                                   UserNameQueryType.DisplayName)
                            End If
                        End If
                    End If
                Catch ex As Exception
                    'Raised By Access Denied Cases
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt40722Len16(), Decompressor.bla(), ex.Message)
                    m_ID = ""
                Finally
                    spAttr = Nothing
                End Try
            End If
            Return m_ID
        End Get
    End Property

    Public ReadOnly Property ContentType() As String
        Get
            ' A missing attribute leaves Nothing and is retried on the next read, while an
            ' exception stores "" and is not retried.
            If m_contentType Is Nothing Then
                Dim spAttr As Hashtable = Nothing
                Try
                    spAttr = RawProperties
                    If spAttr IsNot Nothing Then
                        If spAttr.ContainsKey(Decompressor.bjg()) Then
                            m_contentType = spAttr(Decompressor.bjg()).ToString()
                        End If
                    End If
                Catch ex As Exception
                    'Raised By Access Denied Cases
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt40722Len16(), Decompressor.bjh(), ex.Message)
                    m_contentType = ""
                Finally
                    spAttr = Nothing
                End Try
            End If
            Return m_contentType
        End Get
    End Property

    Public ReadOnly Property VersionLabel() As String
        Get
            ' Same caching rules as ContentType, for the version label attribute.
            If m_versionLabel Is Nothing Then
                Dim spAttr As Hashtable = Nothing
                Try
                    spAttr = RawProperties
                    If spAttr IsNot Nothing Then
                        If spAttr.ContainsKey(Decompressor.azn()) Then
                            m_versionLabel = spAttr(Decompressor.azn()).ToString()
                        End If
                    End If
                Catch ex As Exception
                    'Raised By Access Denied Cases
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt40722Len16(), Decompressor.bjf(), ex.Message)
                    m_versionLabel = ""
                Finally
                    spAttr = Nothing
                End Try
            End If
            Return m_versionLabel
        End Get
    End Property

    Public ReadOnly Property ContentTypeId() As String
        Get
            ' Same caching rules as ContentType, for the content type id attribute.
            If m_contentTypeId Is Nothing Then
                Dim spAttr As Hashtable = Nothing
                Try
                    spAttr = RawProperties
                    If spAttr IsNot Nothing Then
                        If spAttr.ContainsKey(Decompressor.bje()) Then
                            m_contentTypeId = spAttr(Decompressor.bje()).ToString
                        End If
                    End If
                Catch ex As Exception
                    'Raised By Access Denied Cases
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt40722Len16(), Decompressor.bjf(), ex.Message)
                    m_contentTypeId = ""
                Finally
                    spAttr = Nothing
                End Try
            End If
            Return m_contentTypeId
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Requires m_attributes to exist; Values creates it just before calling. The list's localized
    ''' name and then one leading ayd() marker are stripped from FullPath, and GetPairs fills the
    ''' table for that list-relative path.
    ''' </summary>
    Friend Sub VerifyValues()
        Try
            m_timeVerified = System.DateTime.Now()
            Dim fileUrl As String = FullPath
            If FullPath.StartsWith(Context.LocalizedName, StringComparison.InvariantCultureIgnoreCase) Then
                fileUrl = FullPath.Substring(m_list.LocalizedName.Length)
            End If
            If fileUrl.StartsWith(Decompressor.ayd()) Then fileUrl = fileUrl.Substring(1)

            ' The Boolean result of GetPairs sets the status, so a refused fetch is marked Error
            ' rather than left NotVerified.
            If (Site.RequestManager.Authenticator.GetPairs(Site.Url, fileUrl, m_attributes)) Then
                m_Status = RemoteObjectStatus.Verified
            Else
                m_Status = RemoteObjectStatus.Error
            End If
        Catch ex As Exception
            ' On an exception the status becomes Error, which stops Values from fetching again
            ' until it is reset.
            m_Status = RemoteObjectStatus.Error
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt40722Len16(), Decompressor.bkm(),
                                        ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Requires m_Overrides to exist. It uses the same path conversion as VerifyValues but fills
    ''' the override collection, and it also sets m_Status, overwriting the status that an earlier
    ''' Values fetch left.
    ''' </summary>
    Friend Sub LoadQueryParams()
        Try
            m_timeVerified = System.DateTime.Now()
            Dim fileUrl As String = FullPath
            If FullPath.StartsWith(Context.LocalizedName, StringComparison.InvariantCultureIgnoreCase) Then
                fileUrl = FullPath.Substring(m_list.LocalizedName.Length)
            End If
            If fileUrl.StartsWith(Decompressor.ayd()) Then fileUrl = fileUrl.Substring(1)

            If (Site.RequestManager.Authenticator.QueryPairsAlt(Site.Url, fileUrl,
                                                      m_Overrides)) Then
                m_Status = RemoteObjectStatus.Verified
            Else
                m_Status = RemoteObjectStatus.Error
            End If
            ' The bii() entry returned by the server is dropped so it is not sent back by
            ' CheckExists.
            m_Overrides.Remove(Decompressor.bii())
        Catch ex As Exception
            m_Status = RemoteObjectStatus.Error
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt40722Len16(), Decompressor.TextAt486Len24(),
                                        ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Creating the PropertyLoader starts a collection whose callback passes the item's element to
    ''' AcceptCollectedData; any exception is only logged.
    ''' </summary>
    Friend Sub LoadProperties()
        Dim ctprop As PropertyLoader

        Try
            ctprop = New PropertyLoader(Me)
            Return
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt40722Len16(), Decompressor.bjj(), ex.Message)
            Return
        Finally
            ctprop = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Example: a value made of the list's localized name, an ayd() marker and "A" becomes "A"; a
    ''' value not starting with the list name only loses one leading marker.
    ''' </summary>
    Private Function ConvertToRelativeUrl(ByVal val As String) As String
        Dim iV As String = val
        If val.StartsWith(Context.LocalizedName, StringComparison.InvariantCultureIgnoreCase) Then
            iV = val.Substring(m_list.LocalizedName.Length)
        End If
        If iV.StartsWith(Decompressor.ayd()) Then iV = iV.Substring(1)
        Return iV
    End Function

    Public Sub OnPrepareCollect() Implements IPrepareCollectable.OnPrepareCollect
    End Sub

    ''' <summary>
    ''' Callback of the child request started by ChildObjects or ItemCollector; both collections
    ''' must already exist. Result types other than the two handled here are ignored.
    ''' </summary>
    Public Sub OnCollect(ByVal result As CollectResult) Implements ICollectBase.OnCollect

        If TypeOf (result) Is FolderResult Then
            Dim spEnumItem As FolderResult = CType(result, FolderResult)
            ' A root folder result becomes a child folder built from its ParentUrl; any other
            ' folder result becomes a document built from its FolderUrl and ParentUrl.
            If spEnumItem.IsRoot Then
                m_folderMgr.AddFolder(New RemoteObject(spEnumItem.ParentUrl, Me, m_list))
            Else
                m_itemmgr.AddItem(New RemoteDocument(spEnumItem.FolderUrl, spEnumItem.ParentUrl, Me, m_list))
            End If
        ElseIf TypeOf (result) Is CollectItem Then
            Dim attributes As XmlElement
            Dim spEnumItem As CollectItem = CType(result, CollectItem)
            attributes = spEnumItem.Node
            ' Elements carrying the ayq() attribute are documents; all other elements become child
            ' folders built from the element.
            If attributes.HasAttribute(Decompressor.ayq()) Then
                m_itemmgr.AddItem(New RemoteDocument(attributes, Me, m_list))
            Else
                m_folderMgr.AddFolder(New RemoteObject(attributes, Me, m_list))
            End If

        End If

    End Sub

    Public ReadOnly Property RelativeUrl() As String Implements IPrepareCollectable.RelativeUrl
        Get
            Return m_RelativeUrl
        End Get
    End Property

    Public ReadOnly Property Url() As String Implements ICollectBase.Url
        Get
            Return m_list.Context.Url
        End Get
    End Property

    Public ReadOnly Property ListGuid() As System.Guid Implements ICollectBase.ListGuid
        Get
            Return m_list.Id
        End Get
    End Property

    ''' <summary>
    ''' No particular list view is used for collection.
    ''' </summary>
    Public ReadOnly Property ViewGuid() As System.Guid Implements IPrepareCollectable.ViewGuid
        Get
            Return System.Guid.Empty
        End Get
    End Property

    ''' <summary>
    ''' Rebuilt on each read: for every list field, the formatted internal name is wrapped between
    ''' the aye() and ayf() fragments and the results are joined into SortField.
    ''' </summary>
    Public ReadOnly Property ViewQuery() As HistoryOptions Implements IPrepareCollectable.ViewQuery
        Get
            Dim query As New HistoryOptions
            Dim fieldRefs As New StringBuilder
            For Each field As SharePointField In m_list.Fields
                fieldRefs.Append(String.Concat(Decompressor.aye(), TextEncoder.FormatValue(field.InternalName), Decompressor.ayf()))
            Next
            query.SortField = fieldRefs.ToString()
            Return query
        End Get
    End Property

    ''' <summary>
    ''' Both folders and items are collected.
    ''' </summary>
    Public ReadOnly Property CollectFolderOnly() As Boolean Implements IPrepareCollectable.CollectFolderOnly
        Get
            Return False
        End Get
    End Property

    Private Sub Initialize()
        m_RelativeUrl = String.Empty
        m_ctxt = String.Empty
    End Sub

    ''' <summary>
    ''' Reads the URL, name and every list field value from one collected element into both tables.
    ''' </summary>
    Private Sub AcceptCollectedData(ByVal collAttributes As XmlElement)
        Me.m_collAttrs = collAttributes
        ' The text after the first '#' is kept and prefixed with the ayd() marker; with no '#',
        ' IndexOf gives -1, so the whole value is kept, e.g. "ab#cd" gives the marker followed by
        ' "cd".
        If collAttributes.HasAttribute(Decompressor.bjl()) Then
            m_RelativeUrl = collAttributes.Attributes(Decompressor.bjl()).Value
            m_RelativeUrl = String.Concat(Decompressor.ayd(), m_RelativeUrl.Substring(m_RelativeUrl.IndexOf("#"c) + 1))
        ElseIf collAttributes.HasAttribute(Decompressor.czj()) Then
            m_RelativeUrl = collAttributes.Attributes(Decompressor.czj()).Value
        End If

        ' The name is taken from the first of three attributes present (the first one also trimmed
        ' after '#'); if none is present the current name stays.
        If collAttributes.HasAttribute(Decompressor.bjm()) Then
            m_ctxt = collAttributes.Attributes(Decompressor.bjm()).Value
            m_ctxt = m_ctxt.Substring(m_ctxt.IndexOf("#"c) + 1)
        ElseIf collAttributes.HasAttribute(Decompressor.TextAt4664Len32()) Then
            m_ctxt = collAttributes.Attributes(Decompressor.TextAt4664Len32()).Value
        ElseIf collAttributes.HasAttribute(Decompressor.bjo()) Then
            m_ctxt = collAttributes.Attributes(Decompressor.bjo()).Value
        End If

        ' The raw table is reused across calls and cleared, so no stale keys survive.
        If (m_ColAttributes Is Nothing) Then
            m_ColAttributes = New Hashtable
        Else
            m_ColAttributes.Clear()
        End If

        ' Reading Values here ensures m_attributes exists, and is fetched if the status is
        ' NotVerified, before the loop writes into it; the IIf result is discarded.
        IIf(Values Is Nothing, True, False)

        ' Every list field gets a key in both tables, set to String.Empty when the element lacks
        ' the attribute, so later reads can index any field without a missing-key check.
        For Each prop As SharePointField In Context.Fields
            ' The element's attribute name is the bju() prefix plus the internal name,
            ' HTML-decoded; compname is the encoded key used by m_attributes.
            Dim attrname As String = HttpUtility.HtmlDecode(String.Concat(Decompressor.bju(), prop.InternalName))
            Dim compname As String = EncodingHelpers.EncodeFieldName(prop.InternalName)
            If Not m_ColAttributes.ContainsKey(prop.InternalName) Then
                m_ColAttributes.Add(prop.InternalName, Nothing)
            End If

            If Not m_attributes.ContainsKey(compname) Then
                m_attributes.Add(compname, Nothing)
            End If

            If (collAttributes.HasAttribute(attrname)) Then
                ' This one attribute holds an integer that is mapped to a template name; a
                ' non-numeric value makes CInt throw, and the exception is caught by
                ' LoadProperties.
                If attrname = Decompressor.bjv() Then
                    Dim itemval As String = collAttributes.Attributes(attrname).Value
                    m_ColAttributes(prop.InternalName) = Context.GetTemplateName(CInt(itemval))
                    m_attributes(compname) = Context.GetTemplateName(CInt(itemval))
                Else
                    Dim curPropType As String = prop.Type
                    Dim itemval As String = collAttributes.Attributes(attrname).Value
                    Select Case (curPropType)

                        ' The raw value is stored first; if the fetched value for this field is
                        ' non-empty, both bjx() and bjz() are replaced by bjy() in it, and that
                        ' cleaned value replaces the raw one in both tables.
                        Case Decompressor.bjw()
                            m_ColAttributes(prop.InternalName) = itemval
                            If Values IsNot Nothing Then
                                Dim hashedName As String = EncodingHelpers.EncodeFieldName(prop.InternalName)
                                If Values.ContainsKey(hashedName) Then
                                    Dim lookupVal As String = CStr(Values(hashedName))
                                    If Not lookupVal Is Nothing AndAlso Not lookupVal = String.Empty Then
                                        lookupVal = lookupVal.Replace(Decompressor.bjx(), Decompressor.bjy())
                                        lookupVal = lookupVal.Replace(Decompressor.bjz(), Decompressor.bjy())
                                        Values(hashedName) = lookupVal
                                        m_ColAttributes(prop.InternalName) = lookupVal
                                    End If
                                End If
                            End If

                        ' Date fields drop a leading segment, are parsed, and are formatted with
                        ' the list's language culture; on the 2007 family the bhn() field is also
                        ' copied into the big() entry.
                        Case Decompressor.bht()
                            itemval = RemoteDocument.StripLeadingSegment(itemval)
                            Dim itemDtObject As DateTime = ServiceClient.ParseDateTime(itemval)
                            Dim usCultureInfo As New CultureInfo(Context.LanguageCode, False)
                            m_ColAttributes(prop.InternalName) = itemDtObject.ToString(usCultureInfo.DateTimeFormat)
                            m_attributes(compname) = itemDtObject.ToString(usCultureInfo.DateTimeFormat)
                            If m_list.Context.SiteContext.Family = SPVersionFamily.SharePoint2007 And
                               prop.InternalName.Equals(Decompressor.bhn(), StringComparison.InvariantCultureIgnoreCase) Then
                                Values(Decompressor.big()) = itemDtObject.ToString(usCultureInfo.DateTimeFormat)
                            End If

                        ' These two field types only drop their leading segment.
                        Case Decompressor.bka(), Decompressor.bkb()
                            m_ColAttributes(prop.InternalName) = RemoteDocument.StripLeadingSegment(itemval)
                            m_attributes(compname) = RemoteDocument.StripLeadingSegment(itemval)

                        ' The stripped text is stored as it is unless the field's Scope names the
                        ' bht() date type, in which case it is reformatted as a date in the list
                        ' culture.
                        Case Decompressor.bhs()
                            itemval = RemoteDocument.StripLeadingSegment(itemval)
                            m_ColAttributes(prop.InternalName) = itemval
                            If prop.Scope = Decompressor.bht() Then
                                Dim scopeDate As DateTime = ServiceClient.ParseDateTime(itemval)
                                Dim scopeCulture As New CultureInfo(Context.LanguageCode, False)
                                m_ColAttributes(prop.InternalName) = scopeDate.ToString(scopeCulture.DateTimeFormat)
                                If Values IsNot Nothing Then
                                    Values(EncodingHelpers.EncodeFieldName(prop.InternalName)) = scopeDate.ToString(scopeCulture.DateTimeFormat)
                                End If
                            End If

                        ' User fields are resolved to a display name; on the 2007 family the bkc()
                        ' and bke() fields are also mirrored into the bkd() and bkf() entries.
                        Case Decompressor.bhw()
                            itemval = ResolveUserName(itemval)
                            m_ColAttributes(prop.InternalName) = itemval
                            If Values IsNot Nothing Then
                                Values(EncodingHelpers.EncodeFieldName(prop.InternalName)) = itemval
                                If m_list.Context.SiteContext.Family = SPVersionFamily.SharePoint2007 And
                                   prop.InternalName.Equals(Decompressor.bkc(), StringComparison.InvariantCultureIgnoreCase) Then
                                    Values(Decompressor.bkd()) = itemval
                                End If
                                If m_list.Context.SiteContext.Family = SPVersionFamily.SharePoint2007 And
                                   prop.InternalName.Equals(Decompressor.bke(), StringComparison.InvariantCultureIgnoreCase) Then
                                    Values(Decompressor.bkf()) = itemval
                                End If
                            End If

                        ' Multi-user values are resolved to a joined list of names by
                        ' ResolveUserNameList.
                        Case Decompressor.bhx()
                            itemval = ResolveUserNameList(itemval)
                            m_ColAttributes(prop.InternalName) = itemval
                            If Values IsNot Nothing Then
                                Values(EncodingHelpers.EncodeFieldName(prop.InternalName)) = itemval
                            End If

                        ' On the 2003 family the bkg() lookup value is copied into the big()
                        ' entry, the same entry that a 2007 date field fills.
                        Case Decompressor.bhu()
                            itemval = RemoteDocument.EncodeLookupValue(itemval)
                            m_ColAttributes(prop.InternalName) = itemval
                            If Values IsNot Nothing Then
                                Values(EncodingHelpers.EncodeFieldName(prop.InternalName)) = itemval
                                If m_list.Context.SiteContext.Family = SPVersionFamily.SharePoint2003 And
                                   prop.InternalName.Equals(Decompressor.bkg(), StringComparison.InvariantCultureIgnoreCase) Then
                                    Values(Decompressor.big()) = itemval
                                End If
                            End If

                        Case Decompressor.bhv()
                            itemval = RemoteDocument.EncodeMultiValue(itemval)
                            m_ColAttributes(prop.InternalName) = itemval
                            If Values IsNot Nothing Then
                                Values(EncodingHelpers.EncodeFieldName(prop.InternalName)) = itemval
                            End If

                        ' Any other field type is stored unchanged in both tables.
                        Case Else
                            m_ColAttributes(prop.InternalName) = itemval
                            m_attributes(compname) = itemval
                    End Select
                End If
            Else
                ' This overwrites whatever the GetPairs fetch put under this key.
                m_ColAttributes(prop.InternalName) = String.Empty
                m_attributes(compname) = String.Empty
            End If
        Next

    End Sub

    ''' <summary>
    ''' On first use the overrides are loaded from the server, so a change is layered over the
    ''' current server values. Three alias names are mapped case-insensitively to their stored names
    ''' before encoding, and Set replaces any existing values for the key.
    ''' </summary>
    Public Function SetQueryParam(ByVal Name As String, ByVal Value As String) As String
        If m_Overrides Is Nothing Then
            m_Overrides = New System.Collections.Specialized.NameValueCollection()
            LoadQueryParams()
        End If
        If String.Compare(Decompressor.azu(), Name, True,
                          CultureInfo.InvariantCulture) = 0 Then
            Name = Decompressor.bhr()
        ElseIf String.Compare(Decompressor.axp(), Name, True,
                               CultureInfo.InvariantCulture) = 0 Then
            Name = Decompressor.TextAt28168Len30()
        ElseIf String.Compare(Decompressor.TextAt31810Len30(), Name, True,
                            CultureInfo.InvariantCulture) = 0 Then
            Name = Decompressor.TextAt30890Len22()
        End If

        Name = EncodingHelpers.EncodeFieldName(Name)

        m_Overrides.Set(Name, Value)

    End Function

    ''' <summary>
    ''' Same alias mapping and encoding as SetQueryParam, but the value is stored only when no
    ''' existing key matches case-insensitively, so server-loaded or earlier values win.
    ''' </summary>
    Public Function SetQueryParamIfMissing(ByVal Name As String, ByVal Value As String) As String
        If m_Overrides Is Nothing Then
            m_Overrides = New System.Collections.Specialized.NameValueCollection()
            LoadQueryParams()
        End If
        If String.Compare(Decompressor.azu(), Name, True,
                          CultureInfo.InvariantCulture) = 0 Then
            Name = Decompressor.bhr()
        ElseIf String.Compare(Decompressor.axp(), Name, True,
                               CultureInfo.InvariantCulture) = 0 Then
            Name = Decompressor.TextAt28168Len30()
        ElseIf String.Compare(Decompressor.TextAt31810Len30(), Name, True,
                            CultureInfo.InvariantCulture) = 0 Then
            Name = Decompressor.TextAt30890Len22()
        End If

        Name = EncodingHelpers.EncodeFieldName(Name)

        If Not Array.Exists(m_Overrides.AllKeys, Function(k) String.Compare(k, Name, True, CultureInfo.InvariantCulture) = 0) Then
            m_Overrides.Set(Name, Value)
        End If

    End Function

    ''' <summary>
    ''' Sends the current overrides for the list-relative path and returns the call's Boolean
    ''' result; the failure and message outputs are not read.
    ''' </summary>
    Public Function CheckExists() As Boolean
        Dim msg As String
        Dim strFailture As String = ""
        msg = ""

        Return Site.RequestManager.Authenticator.QueryTwoValues(
            Site.Url, ConvertToRelativeUrl(FullPath), m_Overrides, strFailture, msg)
    End Function

    Public Function Delete() As Boolean
        ' For list template 1 the path is removed with a single SubmitNameRequest; any other list
        ' is handled by building a RemoteObject2 for the same path, setting three parameters and
        ' calling Update.
        If Context.ListTemplate = 1 Then
            Return Site.RequestManager.Authenticator.SubmitNameRequest(Site.Url, ConvertToRelativeUrl(FullPath))
        End If
        Dim obj As New RemoteObject2(DisplayName, FullPath, Parent, Context)
        obj.SetQueryParam(Decompressor.TextAt40322Len16(), DisplayName)
        obj.SetQueryParam(Decompressor.TextAt8392Len18(), Decompressor.bkn())
        obj.SetQueryParam(Decompressor.azu(), DisplayName)
        Return obj.Update()
    End Function

    ''' <summary>
    ''' Builds a RemoteObject2 with a fixed leaf name whose path is this entry's URL with a fixed
    ''' suffix, parented to this entry.
    ''' </summary>
    Public Function CreateRequest() As RemoteObject2
        Return New RemoteObject2(Decompressor.TextAt39544Len12(), m_RelativeUrl & Decompressor.TextAt39542Len14(), Me, Context)
    End Function

    ''' <summary>
    ''' Both the source and the destination are converted to list-relative paths; this object's own
    ''' URL is not changed here.
    ''' </summary>
    Public Function MoveTo(ByVal destUrl As String) As Boolean
        Return Site.RequestManager.Authenticator.PostEncodedPair(Site.Url, ConvertToRelativeUrl(FullPath), ConvertToRelativeUrl(destUrl))
    End Function

    Public Function RenameTo(ByVal newName As String) As Boolean
        Dim currentPath As String = FullPath
        Dim newPath, trimmedPath As String
        ' Trailing '/' characters are trimmed, everything up to and including the last ayd()
        ' marker is kept and newName is appended, so only the last segment changes.
        trimmedPath = currentPath.TrimEnd(New Char() {"/"c})
        newPath = trimmedPath.Substring(0, trimmedPath.LastIndexOf(Decompressor.ayd()) + 1) & newName
        ' The stored URL is updated only after the server move succeeds.
        If MoveTo(newPath) Then
            m_RelativeUrl = newPath
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' On success the status is reset so the next Values or IsVerified read fetches again.
    ''' </summary>
    Public Function Revert() As Boolean
        If Site.RequestManager.Authenticator.SubmitListRequest(Site.Url, ConvertToRelativeUrl(FullPath)) Then
            m_Status = RemoteObjectStatus.NotVerified
            m_Verified = False
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' objectType is set only when the reference is found with a non-empty path; on every other
    ''' route it is left unchanged and Nothing is returned.
    ''' </summary>
    Public Function ResolveObject(ByVal field As SharePointField, ByVal value As String,
                                  ByRef objectType As RemoteObjectType) As Object
        Dim errorMessage As String = String.Empty
        Dim reference As SharePointField.ItemReference = field.FindItemReference(value, m_RelativeUrl, errorMessage)
        Dim leaf As String
        If String.IsNullOrEmpty(errorMessage) And Not String.IsNullOrEmpty(reference.Path) Then
            ' The leaf is the text after the last ayd() marker in the found path, passed to the
            ' list's factory for the object kind.
            leaf = reference.Path.Substring(reference.Path.LastIndexOf(Decompressor.ayd()) + 1)
            objectType = reference.ObjectKind
            Select Case reference.ObjectKind
                Case RemoteObjectType.Folder
                    Return Context.CreateFolderEntry(leaf, reference.Path)
                Case RemoteObjectType.File
                    Return Context.CreateFileEntry(leaf, reference.Path)
                Case RemoteObjectType.ListItem
                    Return Context.CreateItemEntry(leaf, reference.Path)
                ' Kinds other than folder, file and list item are logged with the kind and this
                ' URL.
                Case Else
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt40722Len16(), Decompressor.TextAt39318Len52(),
                                                          Decompressor.TextAt38572Len58(), reference.ObjectKind, m_RelativeUrl)
                    Return Nothing
            End Select
        End If
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt40722Len16(), Decompressor.TextAt39318Len52(),
                                              errorMessage, m_RelativeUrl)
        Return Nothing
    End Function

    ''' <summary>
    ''' Releases the tables and the references to the parent and XML; clearing m_FieldsLoaded means
    ''' a later RawProperties read would load again. disposedValue is set even when disposing is
    ''' False.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Me.disposedValue = False Then
            If (disposing) Then
                If Not (m_ColAttributes Is Nothing) Then
                    m_FieldsLoaded = False
                    m_ColAttributes.Clear()
                    m_ColAttributes = Nothing
                End If

                If Not (m_attributes Is Nothing) Then
                    ResetStatus()
                    m_attributes.Clear()
                    m_attributes = Nothing
                End If
                m_parentFolder = Nothing
                m_collAttrs = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public Sub ResetStatus() Implements IStatusVerifiable.ResetStatus
        m_Status = RemoteObjectStatus.NotVerified
    End Sub

    ''' <summary>
    ''' Returns Nothing, that is DateTime.MinValue, until a fetch has set the status.
    ''' </summary>
    Public ReadOnly Property TimeVerified() As DateTime
        Get
            If (Me.m_Status <> RemoteObjectStatus.NotVerified) Then
                Return m_timeVerified
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Runs only while the status is NotVerified. Reading Values fetches and moves the status to
    ''' Verified or Error, so later calls keep the cached m_Verified until ResetStatus.
    ''' </summary>
    Public Sub VerifyStatus() Implements IStatusVerifiable.VerifyStatus
        If m_Status = RemoteObjectStatus.NotVerified Then
            m_Verified = False
            If Not Values Is Nothing Then
                If (m_Status <> RemoteObjectStatus.Error) Then
                    ' The entry counts as verified only if the fetch did not fail and the fetched
                    ' pairs lack the bjk() key.
                    If Me.m_attributes.ContainsKey(Decompressor.bjk()) Then
                        m_Verified = False
                    Else
                        m_Verified = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike SetQueryParam, this does not load server values, so later SetQueryParam calls build
    ''' on an empty collection.
    ''' </summary>
    Public Sub ClearQueryParams()
        If Not (m_Overrides Is Nothing) Then
            m_Overrides.Clear()
        Else
            m_Overrides = New NameValueCollection
        End If
    End Sub

    ''' <summary>
    ''' The part before the segment separator is used as a user key; if it resolves to a non-empty
    ''' name through the web, that name is returned, otherwise the part after the separator is
    ''' returned unchanged.
    ''' </summary>
    Public Function ResolveUserName(ByVal val As String) As String
        Dim leftElement As String = String.Empty
        Dim SecondElement As String = String.Empty
        leftElement = RemoteDocument.StripTrailingSegment(val)
        SecondElement = RemoteDocument.StripLeadingSegment(val)
        'For Lookup Value
        If Not leftElement.Trim = String.Empty Then
            Dim appUnapString As String = Context.Context.GetUserName(leftElement)

            If (Not appUnapString Is Nothing AndAlso Not appUnapString = String.Empty) Then
                SecondElement = appUnapString
            End If
        End If
        Return SecondElement
    End Function

    ''' <summary>
    ''' Splits on azp() and drops empty pieces; only integer pieces are looked up, and each resolved
    ''' name is followed by bhq(). Non-integer pieces and unresolved ids are skipped, so the result
    ''' is empty when nothing resolves and otherwise ends with bhq().
    ''' </summary>
    Public Function ResolveUserNameList(ByVal val As String) As String
        Dim strVal As String = val
        Dim currentInt As Integer
        Dim tbVal As String
        Dim strr() As String
        Dim currentVal As String
        Dim appUnapString As String
        strr = strVal.Split(New String() {Decompressor.azp()}, StringSplitOptions.RemoveEmptyEntries)
        tbVal = String.Empty
        For Each currentVal In strr
            If (Integer.TryParse(currentVal, currentInt)) Then
                appUnapString = Context.Context.GetUserName(CStr(currentInt))
                If Not appUnapString Is Nothing AndAlso Not appUnapString = String.Empty Then
                    tbVal += appUnapString + Decompressor.bhq()
                End If

            End If
        Next
        Return tbVal
    End Function

    Partial Friend Class PropertyLoader
        Implements IPrepareCollectable

        ''' <summary>
        ''' The entry whose properties this loader collects; it receives the element through
        ''' AcceptCollectedData.
        ''' </summary>
        Private m_opListMgr As RemoteObject
        Private m_viewQuery As HistoryOptions

        ''' <summary>
        ''' The owner is stored before BeginCollect, since the collection callbacks read it.
        ''' </summary>
        Friend Sub New(ByVal ListMgr As RemoteObject)
            Me.m_opListMgr = ListMgr
            BeginCollect()
        End Sub

        Public Sub OnPrepareCollect() Implements IPrepareCollectable.OnPrepareCollect
        End Sub

        ''' <summary>
        ''' Only elements without the ayq() attribute, that is folder-like entries, are passed to
        ''' the owner; a document element is logged and ignored.
        ''' </summary>
        Public Sub OnCollect(ByVal result As CollectResult) Implements ICollectBase.OnCollect
            Dim element As XmlElement
            Dim item As CollectItem = CType(result, CollectItem)
            element = item.Node
            If Not element.HasAttribute(Decompressor.ayq()) Then
                m_opListMgr.AcceptCollectedData(element)
            Else
                Global.Logging.LogManager.GetInstance().WriteToLog("", "", Decompressor.TextAt8274Len110())
            End If
        End Sub

        ''' <summary>
        ''' The collection is scoped to the owner's parent folder: FullPath is cut before its last
        ''' ayd() marker and then made list-relative by ConvertToRelativeUrl.
        ''' </summary>
        Public ReadOnly Property RelativeUrl() As System.String Implements IPrepareCollectable.RelativeUrl
            Get
                Dim relSrvpath As String =
                    m_opListMgr.FullPath.Substring(0, m_opListMgr.FullPath.LastIndexOf(Decompressor.ayd()))
                Dim retRelUrl As String = Me.m_opListMgr.ConvertToRelativeUrl(relSrvpath)
                Return retRelUrl
            End Get
        End Property

        Public ReadOnly Property ViewGuid() As System.Guid Implements IPrepareCollectable.ViewGuid
            Get
            End Get
        End Property

        Public ReadOnly Property ViewQuery() As HistoryOptions Implements IPrepareCollectable.ViewQuery
            Get
                Return m_viewQuery
            End Get
        End Property

        ''' <summary>
        ''' The list and web are those of the owning entry, so the loader queries the same list.
        ''' </summary>
        Public ReadOnly Property ListGuid() As System.Guid Implements ICollectBase.ListGuid
            Get
                Return Me.m_opListMgr.Context.Id
            End Get
        End Property

        Public ReadOnly Property Url() As System.String Implements ICollectBase.Url
            Get
                Return Me.m_opListMgr.Context.Context.Url
            End Get
        End Property

        ''' <summary>
        ''' Both folders and items are collected; OnCollect then filters out documents.
        ''' </summary>
        Public ReadOnly Property CollectFolderOnly() As System.Boolean Implements IPrepareCollectable.CollectFolderOnly
            Get
                Return False
            End Get
        End Property

    End Class

End Class
End Namespace
