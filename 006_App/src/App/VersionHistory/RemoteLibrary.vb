' Wraps one remote list, built from the list's XML description, as read-only properties. Fields,
' views, content types and the root folder are fetched lazily the first time they are read.
' SharePointList is created either from a collected list element or from a name alone. Properties
' whose backing value is missing ask Context.RequestManager.Collector for the list element again
' and re-run ParseElement, which fills the private fields. Helpers turn URLs into file, folder and
' item entries, and UpdateList pushes property changes to the server and then mirrors them
' locally. ListCollection receives collected list nodes through OnCollect and wraps each one as a
' SharePointList bound to the same web. FolderCollection groups RemoteObject folders under one
' parent folder.
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.Schema
Imports App.SharePoint.Sync
Imports App.Resources
Imports WebDefinitionClient

Namespace App.VersionHistory
''' <summary>
''' Holds RemoteObject folders that belong to one parent folder, which is kept in _folder and
''' exposed read-only through Folder.
''' </summary>
Public Class FolderCollection
    Inherits System.Collections.CollectionBase
    ''' <summary>
    ''' Parent folder supplied at construction; the collection never replaces it.
    ''' </summary>
    Private _folder As RemoteObject

    Friend Sub New(ByVal folder As RemoteObject)
        _folder = folder
    End Sub

    Public ReadOnly Property Folder As RemoteObject
        Get

            Return _folder
        End Get
    End Property

    ''' <summary>
    ''' Appends through InnerList, so CollectionBase's OnInsert and OnValidate hooks are skipped,
    ''' and no check is made for duplicates or Nothing; returns the new zero-based index.
    ''' </summary>
    Friend Function AddFolder(ByVal folder As RemoteObject) As Integer
        Return InnerList.Add(folder)
    End Function
End Class

Partial Public Class SharePointList
    Implements System.IDisposable, IRemoteObject, Pelvera.Office.SharePoint.Remoting.RequestManagement.ICopyable(Of SharePointList, Pelvera.Office.SharePoint.Remoting.Schema.ListCreateSchema, Pelvera.Office.SharePoint.Remoting.Schema.ListUpdateSchema)

    ''' <summary>
    ''' Backing fields for the list's metadata. ResetFields sets most of them and ParseElement
    ''' overwrites whatever the XML supplies, so a property keeps its default when its attribute is
    ''' absent.
    ''' </summary>
    Private _isHidden As Boolean
    Private _allowMultiResponses As Boolean
    Private _itemCount As Integer
    Private _serverPath As String
    Private _listTemplate As Integer
    Private _lastModified As Date
    Private _title As String
    Private _description As String
    Private _imageUrl As String
    Private _owner As String
    Private _createdBy As String
    Private _enableAttachments As Boolean
    Private _enableModeration As Boolean
    Private _enableVersioning As Boolean
    Private _enableMinorVersion As Boolean
    Private _majorVersionLimit As Integer
    Private _majorWithMinorVersionsLimit As Integer
    ''' <summary>
    ''' These initializers are not repeated in ResetFields, so they keep these values until
    ''' ParseElement or ApplyListProperties changes them.
    ''' </summary>
    Private _draftVisibility As Pelvera.Office.SharePoint.Remoting.DraftVisibilityType = DraftVisibilityType.Reader
    Private _allowContentTypes As Boolean = False
    Private _onQuickLaunch As Boolean = True
    Private _defaultFormUrl As String
    Private _requireCheckout As Boolean
    Private _editFormUrl As String
    Private _displayFormUrl As String
    Private _baseType As Integer
    Private _isCatalog As Boolean
    Private _id As Guid
    Private _schemaXml As String
    Private _viewCount As Integer
    Private _createdOn As Date
    Private _modifiedOn As Date
    Private _isEmpty As Boolean
    Private _category As String
    Private _isReadOnly As Boolean
    Private _contentTypeCount As Integer
    Private _rootFolderName As String
    Private _templateType As Integer
    Private _isHiddenList As Boolean
    Private _order As Integer
    Private _name As String
    Private _version As Integer
    Private _majorVersionCount As Integer
    Private _minorVersionCount As Integer
    Private _rank As Integer
    Private _localizedTitle As String
    Private _collationLocale As Integer
    Private _languageCode As Integer
    Private _timeZoneId As Integer
    Private _displayOrder As Short = 1
    Private _isSystemList As Boolean = False
    Private _useLocalizedNames As Boolean = True
    Private _showInNavigation As Boolean = True
    Private _isCacheEnabled As Boolean = True
    Private _localizedName As String
    ''' <summary>
    ''' Stays Nothing until the Fields getter or EnsureRootFolder triggers ParseElement; Refresh
    ''' uses a non-Nothing value here as its sign that fields were loaded.
    ''' </summary>
    Private _fields As FieldCollection
    Private _views As ListViewCollection
    ''' <summary>
    ''' Looked up by GetTemplateName only when UseLocalizedNames is False; while it is Nothing, the
    ''' fixed texts are used.
    ''' </summary>
    Private _templateNames As Dictionary(Of Integer, String)
    Private _contentTypes As ContentTypeCollection = Nothing
    Private _lookupPrefix As String = ""
    Private _userIdQueryMode As RequestManagement.UserIDQueryType = Pelvera.Office.SharePoint.Remoting.RequestManagement.UserIDQueryType.Automatic
    Private _web As SharePointWeb
    ''' <summary>
    ''' Cached root folder built by EnsureRootFolder; it is rebuilt whenever it or _rootFolderName
    ''' is empty.
    ''' </summary>
    Private _rootFolder As RemoteObject
    ''' <summary>
    ''' XML element the list was built from, or Nothing when the list was created by name only.
    ''' </summary>
    Private _element As System.Xml.XmlElement

    Private _disposed As Boolean = False

    ''' <summary>
    ''' ResetFields runs first so that attributes missing from the element leave defined defaults
    ''' rather than stale values; _web must be set before ParseElement in case parsing needs the
    ''' context.
    ''' </summary>
    Friend Sub New(ByVal element As System.Xml.XmlElement, ByVal web As SharePointWeb)
        ResetFields()
        _web = web
        _element = element
        ParseElement(element)
    End Sub

    ''' <summary>
    ''' Name-only construction parses nothing, so Id stays Guid.Empty. Any later lazy fetch through
    ''' Fields, RootFolder or LocalizedName asks the collector for the list with that Id.
    ''' </summary>
    Friend Sub New(ByVal name As String, ByVal web As SharePointWeb)
        ResetFields()
        _name = name
        _web = web
        _element = Nothing
    End Sub

    Public ReadOnly Property Context As SharePointWeb
        Get

            Return _web
        End Get
    End Property

    Public ReadOnly Property RequestManager As SharePointRequestClient Implements IRemoteObject.RequestManager
        Get

            Return _web.RequestManager
        End Get
    End Property

    ''' <summary>
    ''' First access fetches the list element by Context.Url and Id and relies on ParseElement to
    ''' fill _fields. A failure is logged and swallowed, so callers can get Nothing and the fetch is
    ''' retried on the next read.
    ''' </summary>
    Public ReadOnly Property Fields As FieldCollection
        Get

            Try
                If _fields Is Nothing Then
                    'try and get it
                    Dim listElement As System.Xml.XmlElement = Context.RequestManager.Collector.GetListElement(Context.Url, Id)

                    ParseElement(listElement)
                End If
            Catch ex As System.Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListModuleName, Decompressor.TextAt4996Len10, ex.Message)
            End Try


            Return _fields
        End Get
    End Property

    ''' <summary>
    ''' The collection is assigned before the request runs, so after a failed request the getter
    ''' returns that same instance on every later read without re-requesting. Errors are logged, not
    ''' thrown.
    ''' </summary>
    Public ReadOnly Property Views As ListViewCollection
        Get

            Try
                If _views Is Nothing Then
                    'try and get it
                    _views = New ListViewCollection(Context.Url, Me)
                    Context.RequestManager.ExecuteRequest(RequestManagement.RequestType.CollectViewWithXmlResult, _views, False)

                End If
            Catch ex As System.Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListModuleName, Decompressor.TextAt4996Len10, ex.Message)
            End Try


            Return _views
        End Get
    End Property

    ''' <summary>
    ''' Unlike Fields and Views there is no Try block, so exceptions from Load reach the caller. The
    ''' instance is cached before Load runs, so a failed Load is not repeated.
    ''' </summary>
    Public ReadOnly Property ContentTypes As ContentTypeCollection
        Get
            If _contentTypes Is Nothing Then

                _contentTypes = New ContentTypeCollection(Me)
                _contentTypes.Load()
            End If

            Return _contentTypes

        End Get

    End Property

    Public ReadOnly Property IsHidden As Boolean
        Get

            Return _isHidden
        End Get
    End Property

    Public ReadOnly Property AllowMultiResponses As Boolean
        Get

            Return _allowMultiResponses
        End Get
    End Property

    Public ReadOnly Property ItemCount As Integer
        Get

            Return _itemCount
        End Get
    End Property

    Public ReadOnly Property ServerPath As String
        Get

            Return _serverPath
        End Get
    End Property

    Public ReadOnly Property ListTemplate As Integer
        Get

            Return _listTemplate
        End Get
    End Property

    Public ReadOnly Property LastModified As Date
        Get

            Return _lastModified
        End Get
    End Property

    Public ReadOnly Property Title As String
        Get

            Return _title
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get

            Return _description
        End Get
    End Property

    Public ReadOnly Property ImageUrl As String
        Get

            Return _imageUrl
        End Get
    End Property

    Public ReadOnly Property Owner As String
        Get

            Return _owner
        End Get
    End Property

    Public ReadOnly Property CreatedBy As String
        Get

            Return _createdBy
        End Get
    End Property

    Public ReadOnly Property EnableAttachments As Boolean
        Get

            Return _enableAttachments
        End Get
    End Property

    ''' <summary>
    ''' False when either _listTemplate is 4 or _templateType is 102; both comparisons are evaluated
    ''' because And does not short-circuit, which is harmless on plain fields.
    ''' </summary>
    Public ReadOnly Property CanEdit As Boolean
        Get

            Return _listTemplate <> 4 And _templateType <> 102
        End Get
    End Property

    Public ReadOnly Property EnableModeration As Boolean
        Get

            Return _enableModeration
        End Get
    End Property

    Public ReadOnly Property DraftVisibility As Pelvera.Office.SharePoint.Remoting.DraftVisibilityType
        Get

            Return _draftVisibility
        End Get
    End Property

    Public Property UseLocalizedNames As Boolean
        Get

            Return _useLocalizedNames
        End Get
        Set(ByVal value As Boolean)

            _useLocalizedNames = value
        End Set
    End Property

    Public Property ShowInNavigation As Boolean
        Get

            Return _showInNavigation
        End Get
        Set(ByVal value As Boolean)

            _showInNavigation = value
        End Set
    End Property

    Public Property IsCacheEnabled As Boolean
        Get

            Return _isCacheEnabled
        End Get
        Set(ByVal value As Boolean)

            _isCacheEnabled = value
        End Set
    End Property

    Public ReadOnly Property EnableVersioning As Boolean
        Get

            Return _enableVersioning
        End Get
    End Property

    Public ReadOnly Property EnableMinorVersion As Boolean
        Get

            Return _enableMinorVersion
        End Get
    End Property

    Public ReadOnly Property MajorVersionLimit As Integer
        Get

            Return _majorVersionLimit
        End Get
    End Property

    Public ReadOnly Property MajorWithMinorVersionsLimit As Integer
        Get

            Return _majorWithMinorVersionsLimit
        End Get
    End Property

    Public ReadOnly Property OnQuickLaunch As Boolean
        Get

            Return _onQuickLaunch
        End Get

    End Property

    Public ReadOnly Property AllowContentTypes As Boolean
        Get

            Return _allowContentTypes
        End Get

    End Property

    Public ReadOnly Property DefaultFormUrl As String
        Get

            Return _defaultFormUrl
        End Get
    End Property

    Public ReadOnly Property EditFormUrl As String
        Get

            Return _editFormUrl
        End Get
    End Property

    Public ReadOnly Property DisplayFormUrl As String
        Get

            Return _displayFormUrl
        End Get
    End Property

    Public ReadOnly Property RequireCheckout As Boolean
        Get

            Return _requireCheckout
        End Get

    End Property

    Public ReadOnly Property BaseType As Integer
        Get

            Return _baseType
        End Get
    End Property

    Public ReadOnly Property IsCatalog As Boolean
        Get

            Return _isCatalog
        End Get
    End Property

    Public ReadOnly Property Id As Guid
        Get

            Return _id
        End Get
    End Property

    Public ReadOnly Property SchemaXml As String
        Get

            Return _schemaXml
        End Get
    End Property

    Public ReadOnly Property ViewCount As Integer
        Get

            Return _viewCount
        End Get
    End Property

    Public ReadOnly Property CreatedOn As Date
        Get

            Return _createdOn
        End Get
    End Property

    Public ReadOnly Property ModifiedOn As Date
        Get

            Return _modifiedOn
        End Get
    End Property

    Public ReadOnly Property IsEmpty As Boolean
        Get

            Return _isEmpty
        End Get
    End Property

    Public ReadOnly Property Category As String
        Get

            Return _category
        End Get
    End Property

    Public ReadOnly Property IsReadOnly As Boolean
        Get

            Return _isReadOnly
        End Get
    End Property

    Public ReadOnly Property ContentTypeCount As Integer
        Get

            Return _contentTypeCount
        End Get
    End Property

    ''' <summary>
    ''' EnsureRootFolder may fetch and re-parse the whole list element, so the first read can cost a
    ''' server round trip and update other properties as a side effect.
    ''' </summary>
    Public ReadOnly Property RootFolder As RemoteObject
        Get
            EnsureRootFolder()
            Return _rootFolder
        End Get
    End Property

    Public ReadOnly Property TemplateType As Integer
        Get

            Return _templateType
        End Get
    End Property

    Public ReadOnly Property IsHiddenList As Boolean
        Get

            Return _isHiddenList
        End Get
    End Property

    Public ReadOnly Property Order As Integer
        Get

            Return _order
        End Get
    End Property

    Public ReadOnly Property Name As String
        Get

            Return _name
        End Get
    End Property

    Public ReadOnly Property Version As Integer
        Get

            Return _version
        End Get
    End Property

    Public ReadOnly Property MajorVersionCount As Integer
        Get

            Return _majorVersionCount
        End Get
    End Property

    Public ReadOnly Property MinorVersionCount As Integer
        Get

            Return _minorVersionCount
        End Get
    End Property

    Public ReadOnly Property Rank As Integer
        Get

            Return _rank
        End Get
    End Property

    ''' <summary>
    ''' Calls EnsureRootFolder because the localized title is filled by the same ParseElement pass
    ''' that supplies the root folder name.
    ''' </summary>
    Public ReadOnly Property LocalizedTitle As String
        Get
            EnsureRootFolder()
            Return _localizedTitle
        End Get
    End Property

    Public ReadOnly Property LanguageCode As Integer
        Get

            Return _languageCode
        End Get
    End Property

    Public ReadOnly Property CollationLocale As Integer
        Get

            Return _collationLocale
        End Get
    End Property

    Public ReadOnly Property TimeZoneId As Integer
        Get

            Return _timeZoneId
        End Get
    End Property

    Public ReadOnly Property DisplayOrder As Short
        Get
            Return _displayOrder
        End Get
    End Property

    Public ReadOnly Property IsSystemList As Boolean
        Get

            Return _isSystemList
        End Get
    End Property

    ''' <summary>
    ''' Until that pass sets a value, this returns Decompressor.PathSeparator, and GetFile,
    ''' GetFolder and GetListItem treat that value as "no localized name".
    ''' </summary>
    Public ReadOnly Property LocalizedName As String
        Get
            EnsureRootFolder()
            Return _localizedName
        End Get
    End Property

    ''' <summary>
    ''' Returns the root folder's FullUrl. When the root folder could not be built, the getter ends
    ''' without a Return statement and yields Nothing.
    ''' </summary>
    Public ReadOnly Property DisplayName As String
        Get
            EnsureRootFolder()
            If Me.RootFolder IsNot Nothing Then
                Return Me.RootFolder.FullUrl
            End If
        End Get
    End Property

    Public Property LookupPrefix() As String
        Get
            Return _lookupPrefix
        End Get
        Set(ByVal value As String)
            _lookupPrefix = value
        End Set
    End Property

    Public Property UserIdQueryMode() As Pelvera.Office.SharePoint.Remoting.RequestManagement.UserIDQueryType
        Get
            Return _userIdQueryMode
        End Get
        Set(ByVal value As Pelvera.Office.SharePoint.Remoting.RequestManagement.UserIDQueryType)
            _userIdQueryMode = value
        End Set
    End Property

    ''' <summary>
    ''' Called only from the constructors. The version limits, draft visibility, navigation flags,
    ''' _templateNames, _contentTypes and _rootFolder are left at their field initializers.
    ''' </summary>
    Private Sub ResetFields()

        _fields = Nothing
        _views = Nothing
        _isHidden = False
        _allowMultiResponses = False
        _itemCount = 0
        _serverPath = String.Empty
        _listTemplate = 0
        _lastModified = Nothing
        _title = String.Empty
        _description = String.Empty
        _imageUrl = String.Empty
        _owner = String.Empty
        _createdBy = String.Empty
        _enableAttachments = False
        _enableModeration = False
        _enableVersioning = False
        _enableMinorVersion = False
        _defaultFormUrl = String.Empty
        _requireCheckout = False
        _editFormUrl = String.Empty
        _displayFormUrl = String.Empty
        _baseType = 0
        _isCatalog = False
        _id = Nothing
        _schemaXml = String.Empty
        _viewCount = 0
        _createdOn = Nothing
        _modifiedOn = Nothing
        _isEmpty = False
        _category = String.Empty
        _isReadOnly = False
        _contentTypeCount = 0
        _rootFolderName = String.Empty
        _templateType = 0
        _isHiddenList = False
        _order = 0
        _name = String.Empty
        _version = 0
        _majorVersionCount = 0
        _minorVersionCount = 0
        _rank = 0
        ' Decompressor.PathSeparator serves as the placeholder for both localized strings so the
        ' URL helpers can detect that no localized name was parsed.
        _localizedTitle = Decompressor.PathSeparator()

        _languageCode = 1033 'LCID for US English
        _collationLocale = 1033
        ' Time zone default applied before any parsing; ParseElement may replace it.
        _timeZoneId = -330
        _localizedName = Decompressor.PathSeparator()
    End Sub

    ''' <summary>
    ''' Yields String.Empty when the attribute is absent, so callers never get Nothing for a missing
    ''' attribute.
    ''' </summary>
    Private Function GetAttributeText(ByVal attributeName As String, ByVal element As System.Xml.XmlElement) As String

        Dim result As String = String.Empty

        If element.HasAttribute(attributeName) = True Then

            result = element.Attributes(attributeName).Value
        End If
        GetAttributeText = result

    End Function

    ''' <summary>
    ''' A missing attribute leaves text empty, and Convert.ToInt32 of an empty string throws
    ''' FormatException, which the Catch turns into 0. For example "12" gives 12, while "abc" or
    ''' "99999999999" (overflow) give 0.
    ''' </summary>
    Private Function GetAttributeInteger(ByVal attributeName As String, ByVal element As System.Xml.XmlElement) As Integer

        Dim text As String = String.Empty,
            result As Integer = 0

        If element.HasAttribute(attributeName) = True Then

            text = element.Attributes(attributeName).Value
        End If
        'xmlelement to integer
        Try

            result = Convert.ToInt32(text)

        Catch ex As System.Exception

            result = 0
        End Try
        GetAttributeInteger = result


    End Function

    ''' <summary>
    ''' True only when the attribute exists and equals Decompressor.TrueText, compared
    ''' case-insensitively; any other value or a missing attribute gives False.
    ''' </summary>
    Private Function GetAttributeBoolean(ByVal attributeName As String, ByVal element As System.Xml.XmlElement) As Boolean

        Dim result As Boolean = False

        If element.HasAttribute(attributeName) = True Then

            Dim text As String = element.Attributes(attributeName).Value

            result = (String.Compare(text, Decompressor.TrueText, True) = 0)

        End If

        GetAttributeBoolean = result
    End Function

    ''' <summary>
    ''' Rebuilds the root folder when either the cached object or its name is empty. If ParseElement
    ''' leaves _rootFolderName empty, every call repeats the server fetch.
    ''' </summary>
    Private Sub EnsureRootFolder()

        Try

            If _rootFolder Is Nothing OrElse _rootFolderName = String.Empty Then
                'try and get it
                Dim listElement As System.Xml.XmlElement = Context.RequestManager.Collector.GetListElement(Context.Url, Id)

                ' Re-parsing overwrites every field the element carries, not only the folder name,
                ' so lazily cached values can change under callers.
                ParseElement(listElement)

                Dim folderName As String = Me._rootFolderName

                ' Built with the three-argument RemoteObject constructor (name, Nothing, owning
                ' list), unlike CreateFolderEntry, which also passes a path.
                _rootFolder = New RemoteObject(folderName, Nothing, Me)


            End If

        Catch ex As System.Exception
            ' A failed fetch is only logged, which leaves _rootFolder as it was, possibly Nothing;
            ' RootFolder, LocalizedTitle and LocalizedName still return.
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListModuleName, Decompressor.TextAt14412Len34, ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Copies the server's answer after an update back into local state. Each flag is handed to
    ''' PermissionParser.ParseBool with its current value as the second argument, and Version
    ''' changes only if the returned text parses as an integer.
    ''' </summary>
    Private Sub ApplyListProperties(ByVal properties As Pelvera.Office.SharePoint.Remoting.Schema.ListPropertiesSchema)

        _enableAttachments = PermissionParser.ParseBool(properties.EnableAttachments, _enableAttachments)
        _enableVersioning = PermissionParser.ParseBool(properties.EnableVersioning, _enableVersioning)
        _enableMinorVersion = PermissionParser.ParseBool(properties.EnableMinorVersion, _enableMinorVersion)

        _enableModeration = PermissionParser.ParseBool(properties.EnableModeration, _enableModeration)

        _allowMultiResponses = PermissionParser.ParseBool(properties.AllowMultiResponses, _allowMultiResponses)

        _requireCheckout = PermissionParser.ParseBool(properties.RequireCheckout, _requireCheckout)

        Dim parsedVersion As Integer
        If Integer.TryParse(properties.Version, parsedVersion) Then _version = parsedVersion

    End Sub

    ''' <summary>
    ''' Does nothing unless fields were already loaded. Otherwise it clears them and re-parses a
    ''' fresh list element, so _fields is repopulated by ParseElement rather than by this method.
    ''' </summary>
    Friend Sub Refresh()
        Try

            If _fields IsNot Nothing Then

                _fields.Clear()

                Dim listElement As System.Xml.XmlElement = Context.RequestManager.Collector.GetListElement(Context.Url, Id)

                ParseElement(listElement)
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListModuleName, Decompressor.TextAt13940Len12, Decompressor.TextAt13832Len78)

            End If

        Catch ex As System.Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListModuleName, Decompressor.TextAt13940Len12, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' When url starts with Context.Url (ignoring case), that prefix is removed and LocalizedName
    ''' is prepended to the rest, unless it is still the placeholder. A URL outside the web is used
    ''' unchanged. The file name is the text after the last separator, or the whole path when there
    ''' is none, since LastIndexOf returns -1 and -1 + 1 = 0.
    ''' </summary>
    Public Function GetFile(ByVal url As String) As RemoteDocument

        Dim path As String = url,
            fileName As String

        If path.StartsWith(Context.Url, System.StringComparison.InvariantCultureIgnoreCase) = True Then

            path = path.Substring(Context.Url.Length)

            ' Reading LocalizedName can trigger EnsureRootFolder and thus a server request.
            If LocalizedName <> Decompressor.PathSeparator Then

                path = LocalizedName & path

            End If
        End If

        fileName = path.Substring(path.LastIndexOf(Decompressor.PathSeparator) + 1)

        Return CreateFileEntry(fileName, path)

    End Function

    ''' <summary>
    ''' Same URL-to-path rewriting as GetFile, but it yields a folder entry named after the last
    ''' path segment.
    ''' </summary>
    Public Function GetFolder(ByVal url As String) As RemoteObject
        Dim folderName As String


        Dim path As String = url

        If path.StartsWith(Context.Url, System.StringComparison.InvariantCultureIgnoreCase) = True Then

            path = path.Substring(Context.Url.Length)

            If LocalizedName <> Decompressor.PathSeparator Then

                path = LocalizedName & path

            End If
        End If

        folderName = path.Substring(path.LastIndexOf(Decompressor.PathSeparator) + 1)

        Return CreateFolderEntry(folderName, path)

    End Function

    ''' <summary>
    ''' Same URL-to-path rewriting as GetFile, but it yields a list item entry named after the last
    ''' path segment.
    ''' </summary>
    Public Function GetListItem(ByVal url As String) As RemoteObject2

        Dim path As String = url


        If path.StartsWith(Context.Url, System.StringComparison.InvariantCultureIgnoreCase) = True Then

            path = path.Substring(Context.Url.Length)

            If LocalizedName <> Decompressor.PathSeparator Then

                path = LocalizedName & path

            End If
        End If

        Dim itemName As String = path.Substring(path.LastIndexOf(Decompressor.PathSeparator) + 1)

        Return CreateItemEntry(itemName, path)

    End Function

    ''' <summary>
    ''' Looks up the item that a lookup field value refers to. An entry is created only when
    ''' FindItemReference reports no error text and returns a non-empty path; otherwise the error
    ''' text is logged and Nothing is returned.
    ''' </summary>
    Public Function ResolveObject(ByVal field As SharePointField, ByVal value As String) As RemoteObject2

        Dim errorMessage As String = String.Empty

        Dim reference As SharePointField.ItemReference = field.FindItemReference(value, String.Empty, errorMessage)


        ' And evaluates both sides, so reference.Path is read even when an error message was
        ' reported.
        If String.IsNullOrEmpty(errorMessage) = True And String.IsNullOrEmpty(reference.Path) = False Then


            Dim itemName As String = reference.Path.Substring(reference.Path.LastIndexOf(Decompressor.PathSeparator) + 1)
            Return CreateItemEntry(itemName, reference.Path)
        Else
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListModuleName, Decompressor.TextAt12636Len36, errorMessage)
            Return Nothing
        End If


    End Function

    ''' <summary>
    ''' objectType is set to Unknown before searching, so a caller sees Unknown both when nothing
    ''' matches and when the search throws. A type not listed in the Select falls through to Return
    ''' Nothing.
    ''' </summary>
    Public Function ResolveRemoteObject(ByVal url As String, ByRef objectType As Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType) As Object

        objectType = RequestManagement.RemoteObjectType.Unknown
        Try
            Dim search As New SharePointWeb.RemoteObjectSearch(Me, url)
            search.Search(RequestManagement.SearchType.Any)
            objectType = search.ObjectType
            Select Case objectType
                Case Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType.Unknown
                    Return Nothing
                Case RequestManagement.RemoteObjectType.Web
                    ' A match on the web itself returns this list's own Context, not an object
                    ' taken from the search.
                    Return Context
                Case RequestManagement.RemoteObjectType.File
                    Return search.File
                Case RequestManagement.RemoteObjectType.ListItem
                    Return search.ListItem
                Case RequestManagement.RemoteObjectType.Folder
                    Return search.Folder
                Case RequestManagement.RemoteObjectType.List
                    Return search.List

            End Select
        Catch ex As System.Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.OperationModuleName, Decompressor.ResolveObjectErrorText, url, ex.Message)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Wraps a name and path as a document owned by this list without contacting the server; the
    ''' third constructor argument is always Nothing here.
    ''' </summary>
    Public Function CreateFileEntry(ByVal fileName As String, ByVal path As String) As RemoteDocument
        Return New RemoteDocument(fileName, path, Nothing, Me)
    End Function

    ''' <summary>
    ''' Same as CreateFileEntry, but for a folder entry.
    ''' </summary>
    Public Function CreateFolderEntry(ByVal folderName As String, ByVal path As String) As RemoteObject

        Return New RemoteObject(folderName, path, Nothing, Me)
    End Function

    ''' <summary>
    ''' Same as CreateFileEntry, but for a list item entry.
    ''' </summary>
    Public Function CreateItemEntry(ByVal itemName As String, ByVal path As String) As RemoteObject2
        Return New RemoteObject2(itemName, path, Nothing, Me)

    End Function

    ''' <summary>
    ''' Uses the custom name table only when localized names are turned off, the table exists and it
    ''' holds the id. Otherwise ids 0 to 4 map to fixed texts, and any other id is returned as its
    ''' decimal text through implicit conversion, so 7 gives "7".
    ''' </summary>
    Public Function GetTemplateName(ByVal templateId As Integer) As String

        If (UseLocalizedNames = False And _templateNames IsNot Nothing) Then
            If _templateNames.ContainsKey(templateId) = True Then
                Return _templateNames(templateId)
            End If
        End If
        Select Case templateId
            Case 0
                Return Decompressor.ServerTimeText
            Case 1
                Return Decompressor.ListTimeText
            Case 2
                Return Decompressor.UserTimeText
            Case 3
                Return Decompressor.CreatorTimeText
            Case 4
                Return Decompressor.ModifierTimeText
            Case Else
                Return templateId
        End Select
    End Function

    ''' <summary>
    ''' Sends the schema to the collector together with the list's current Version, mirrors the
    ''' returned properties locally, then updates the list definition. Any exception is logged and
    ''' swallowed, and the result obtained so far is returned, which is Nothing if the collector
    ''' call failed.
    ''' </summary>
    Public Function UpdateList(ByVal schema As Pelvera.Office.SharePoint.Remoting.Schema.ListUpdateSchema) As Pelvera.Office.SharePoint.Remoting.Schema.ListResultSchema

        Dim result As Pelvera.Office.SharePoint.Remoting.Schema.ListResultSchema = Nothing
        Dim descriptor As ListUpdateDescriptor = Nothing

        Try

            descriptor = New ListUpdateDescriptor()
            descriptor.ListProperties = schema

            result = RequestManager.Collector.UpdateList(Context.Url, Id.ToString, Version, descriptor)


            'Updating Current List Properties class
            ApplyListProperties(result.ListProperties)

            ' Runs only after the collector update and local mirroring both succeeded; its Boolean
            ' result does not affect what UpdateList returns.
            UpdateListDefinition(schema)


        Catch ex As AreaException
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.OperationModuleName, Decompressor.UpdateListErrorText, ex.Message)

        Catch ex As System.Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.OperationModuleName, Decompressor.UpdateListErrorText, ex.Message)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Sends the same schema to WebDefinitionService for this list's Id. Returns the service's
    ''' answer, or False after logging when any step throws.
    ''' </summary>
    Private Function UpdateListDefinition(ByVal schema As Pelvera.Office.SharePoint.Remoting.Schema.ListUpdateSchema) As Boolean

        Dim serviceName As String = String.Empty
        Dim service As WebDefinitionService
        Dim serviceUrl As String = String.Empty


        Try
            serviceName = RequestManager.NameResolver.Invoke(SharePointRequestClient.RomServiceManagementType.Definition)
            serviceUrl = RequestManager.UrlResolver.Invoke(SharePointRequestClient.RomServiceManagementType.Definition)
            service = New WebDefinitionService(Context)
            Return service.UpdateList(Id, schema)
        Catch ex As System.Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.ListModuleName, Decompressor.TextAt11684Len34, ex.Message)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Standard disposable pattern. The flag is set on every call, so repeated Dispose calls are
    ''' harmless.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If _disposed = False Then
            If (disposing) Then
            End If


        End If
        _disposed = True
    End Sub


    ''' <summary>
    ''' GC.SuppressFinalize follows the usual pattern; no finalizer is declared in the code here.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Only the name, description and template type are carried over when creating a copy of this
    ''' list; every other setting comes later from GetUpdateSchema.
    ''' </summary>
    Public Function GetCreateSchema() As Pelvera.Office.SharePoint.Remoting.Schema.ListCreateSchema Implements Pelvera.Office.SharePoint.Remoting.RequestManagement.ICopyable(Of SharePointList, Pelvera.Office.SharePoint.Remoting.Schema.ListCreateSchema, Pelvera.Office.SharePoint.Remoting.Schema.ListUpdateSchema).GetCreateSchema
        Return New ListCreateSchema(Name, Description, TemplateType)
    End Function

    ''' <summary>
    ''' ID is always this list's Id, because this list is the target. Equivalent copies the source's
    ''' settings one for one. DataLossSafe keeps this list's own settings and only switches on
    ''' attachments, versioning or moderation when the source has them. Any other copy type returns
    ''' a schema with only the ID set.
    ''' </summary>
    Public Function GetUpdateSchema(ByVal source As SharePointList, ByVal copy As Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectCopyType) As Pelvera.Office.SharePoint.Remoting.Schema.ListUpdateSchema Implements Pelvera.Office.SharePoint.Remoting.RequestManagement.ICopyable(Of SharePointList, Pelvera.Office.SharePoint.Remoting.Schema.ListCreateSchema, Pelvera.Office.SharePoint.Remoting.Schema.ListUpdateSchema).GetUpdateSchema
        Dim lupSchema As New Pelvera.Office.SharePoint.Remoting.Schema.ListUpdateSchema()
        lupSchema.ID = Id.ToString()

        If (copy = Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectCopyType.Equivalent) Then

            lupSchema.RequireCheckout = source.RequireCheckout
            lupSchema.EnableAttachments = source.EnableAttachments
            lupSchema.EnableVersioning = source.EnableVersioning
            lupSchema.EnableMinorVersion = source.EnableMinorVersion
            lupSchema.EnableModeration = source.EnableModeration
            lupSchema.AllowMultiResponses = source.AllowMultiResponses
            lupSchema.MajorVersionLimit = source.MajorVersionLimit
            lupSchema.MajorWithMinorVersionsLimit = source.MajorWithMinorVersionsLimit
            lupSchema.DraftVersionVisibility = source.DraftVisibility
            lupSchema.OnQuickLaunch = source.OnQuickLaunch
            lupSchema.AllowContentTypes = source.AllowContentTypes
        ElseIf (copy = Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectCopyType.DataLossSafe) Then

            ' Recursion with Me as source fills the schema from this list's current settings, so
            ' flags are only ever turned on. For example, target versioning on with source off
            ' stays on, and target attachments off with source on becomes on.
            lupSchema = GetUpdateSchema(Me, RequestManagement.RemoteObjectCopyType.Equivalent)
            If source.EnableAttachments = True Then
                lupSchema.EnableAttachments = True
            End If
            If source.EnableVersioning = True Then
                lupSchema.EnableVersioning = True
            End If
            If source.EnableModeration = True Then
                lupSchema.EnableModeration = True
            End If
        End If

        Return lupSchema
    End Function
End Class

''' <summary>
''' Collector callback target that builds SharePointList objects for one web as list nodes arrive.
''' It offers lookup by index, by Id and by name.
''' </summary>
Public Class ListCollection

    Inherits System.Collections.CollectionBase

    Implements ICollectHandler


    Private _web As SharePointWeb
    ''' <summary>
    ''' Reported to the collector through CollectLibrariesOnly; False unless the two-argument
    ''' constructor sets it.
    ''' </summary>
    Private _librariesOnly As Boolean = False

    Friend Sub New(ByVal web As SharePointWeb)
        _web = web
    End Sub

    Friend Sub New(ByVal web As SharePointWeb, ByVal librariesOnly As Boolean)
        _web = web

        _librariesOnly = librariesOnly
    End Sub

#Region "Read Only Properties"

    ''' <summary>
    ''' Each callback adds one new list with no duplicate check, so collecting twice into the same
    ''' instance doubles the entries. The CollectResult is converted implicitly to ListNode.
    ''' </summary>
    Public Sub OnCollect(ByVal result As CollectResult) Implements ICollectHandler.OnCollect
        Dim node As ListNode = result
        AddList(New SharePointList(node.Node, _web))
    End Sub

    Public ReadOnly Property Url As String Implements ICollectHandler.Url
        Get
            Url = _web.Url
        End Get
    End Property

    Public ReadOnly Property CollectLibrariesOnly As Boolean Implements ICollectHandler.CollectLibrariesOnly
        Get
            Return _librariesOnly
        End Get
    End Property

    ''' <summary>
    ''' Out-of-range indexes throw from the underlying ArrayList.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As SharePointList
        Get
            'just get the object
            Return CType(InnerList.Item(index), SharePointList)

        End Get
    End Property

    ''' <summary>
    ''' Linear scan that returns the first list whose Id equals the given Guid, or Nothing when
    ''' there is none.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal id As System.Guid) As SharePointList
        Get
            'compare guids of the object
            For Each list As SharePointList In InnerList
                If System.Object.Equals(list.Id, id) Then
                    Return list
                End If
            Next
            Return Nothing

        End Get
    End Property

    ''' <summary>
    ''' Matches against Name using an invariant-culture, case-insensitive comparison, and returns
    ''' the first match or Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As SharePointList
        Get
            'compare titles of the object
            For Each list As SharePointList In InnerList
                If System.String.Equals(name, list.Name, StringComparison.InvariantCultureIgnoreCase) = True Then
                    Return list
                End If
            Next
            Return Nothing

        End Get
    End Property

    Public ReadOnly Property Context As SharePointWeb
        Get
            Return _web
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Goes through InnerList, so CollectionBase hooks do not run; returns the new zero-based
    ''' index.
    ''' </summary>
    Friend Function AddList(ByVal list As SharePointList) As Integer
        Return InnerList.Add(list)

    End Function

End Class
End Namespace
