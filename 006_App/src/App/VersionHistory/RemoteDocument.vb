' Represents one file in a remote document library and wraps the remote requests made for it:
' existence checks, check-in, download, upload, delete and property updates. Values come from
' three lazily loaded tables. The property bag in mobjParameters is loaded when the object is
' built and is sent back by Upload and SaveProperties. The metadata table is fetched by
' LoadMetadata and read by VerifyStatus. The field table is filled by ParseElement from an XML
' item element, either at construction or through the nested CollectHandler. Status and cached
' values are refreshed only when menmStatus is NotVerified or a cache field still holds its empty
' sentinel.
Imports System.Collections.Specialized
Imports System.Globalization
Imports System.Web
Imports System.Xml
Imports App.Resources
Imports App.SharePoint.Sync
Imports Logging
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement
Imports App.Text

Namespace App.VersionHistory
    Public Class RemoteDocument
        Implements IStatusVerifiable
        Implements IRemoteObject
        Implements IDisposable

#Region " Private Declarations "
        Private mobjList As SharePointList
        Private mobjFolder As RemoteObject
        ''' <summary>
        ''' Built once by FileVersions, even when that request fails, and disposed with this object.
        ''' </summary>
        Private mobjVersions As ItemVersionCollection
        ''' <summary>
        ''' Field values keyed by list field internal name, filled by ParseElement.
        ''' </summary>
        Private mobjFields As Hashtable
        ''' <summary>
        ''' Remote metadata keyed by encoded field name; reloaded whenever menmStatus is
        ''' NotVerified.
        ''' </summary>
        Private mobjMetadata As Hashtable
        ''' <summary>
        ''' Pending properties sent by Upload and SaveProperties; edited through SetProperty,
        ''' SetPropertyIfAbsent and ResetParameters.
        ''' </summary>
        Private mobjParameters As NameValueCollection
        ''' <summary>
        ''' Last item element passed to ParseElement; SubItems is built from it.
        ''' </summary>
        Private mobjElement As XmlElement
        Private mdtModified As DateTime
        Private mdtCreated As DateTime
        Private mstrPath As String
        Private mstrFileName As String
        Private mstrSize As String
        Private mstrVersion As String
        Private mstrCheckInComment As String
        Private mstrAuthor As String
        Private mstrModifiedBy As String
        ''' <summary>
        ''' Nothing means not looked up yet; an empty string means the lookup failed and should not
        ''' be retried.
        ''' </summary>
        Private mstrContentTypeId As String
        Private mstrCheckedOutTo As String
        Private mstrCheckedOutBy As String
        Private mstrExpires As String
        ''' <summary>
        ''' Set by the Fields getter after InitializeFields runs, so a failed collect is not
        ''' repeated.
        ''' </summary>
        Private mblnFieldsLoaded As Boolean
        Private mintListType As Integer
        ''' <summary>
        ''' Drives the reload of Metadata and the result of TimeVerified; LoadProperties and
        ''' LoadMetadata set it to Verified or Error.
        ''' </summary>
        Private menmStatus As RemoteObjectStatus
        Private mblnIsVerified As Boolean
        Private mblnHasOwner As Boolean
        Private mstrOwner As String
        Private mobjSubItems As RemoteObject2
        Private mblnDisposed As Boolean
        ''' <summary>
        ''' Reset to the current time at each LoadProperties or LoadMetadata call.
        ''' </summary>
        Private mdtTimeVerified As DateTime
#End Region

#Region " ctor Declarations "
        ''' <summary>
        ''' Builds a document from a known name and path. The list and folder must be assigned
        ''' before LoadProperties runs, because ToRelativePath reads List.LocalizedName.
        ''' </summary>
        Friend Sub New(ByVal documentName As String, ByVal filePath As String, ByVal parentFolder As RemoteObject, ByVal parentList As SharePointList)
            mobjVersions = Nothing
            mobjFields = Nothing
            mobjMetadata = Nothing
            mdtModified = DateTime.MinValue
            mdtCreated = DateTime.MinValue
            mstrPath = String.Empty
            mstrFileName = String.Empty
            mstrSize = String.Empty
            mstrVersion = String.Empty
            mstrCheckInComment = String.Empty
            mstrAuthor = String.Empty
            mstrModifiedBy = String.Empty
            ' These four use Nothing rather than String.Empty so their getters can tell "not read
            ' yet" from "read and empty".
            mstrContentTypeId = Nothing
            mstrCheckedOutTo = Nothing
            mstrCheckedOutBy = Nothing
            mstrExpires = Nothing
            mblnFieldsLoaded = False
            mintListType = 0
            menmStatus = RemoteObjectStatus.NotVerified
            mblnIsVerified = False
            mblnHasOwner = False
            mstrOwner = ""
            mobjSubItems = Nothing
            mblnDisposed = False
            mdtTimeVerified = DateTime.Now
            mstrFileName = documentName
            mstrPath = filePath
            mobjFolder = parentFolder
            mobjList = parentList
            mobjParameters = New NameValueCollection
            ' Fills mobjParameters from the server and sets menmStatus to Verified or Error.
            LoadProperties()
        End Sub

        ''' <summary>
        ''' Builds a document from an XML item element. The name and path start empty and are then
        ''' read from the element's attributes by ParseElement.
        ''' </summary>
        Friend Sub New(ByVal element As XmlElement, ByVal parentFolder As RemoteObject, ByVal parentList As SharePointList)
            mobjVersions = Nothing
            mobjFields = Nothing
            mobjMetadata = Nothing
            mdtModified = DateTime.MinValue
            mdtCreated = DateTime.MinValue
            mstrPath = String.Empty
            mstrFileName = String.Empty
            mstrSize = String.Empty
            mstrVersion = String.Empty
            mstrCheckInComment = String.Empty
            mstrAuthor = String.Empty
            mstrModifiedBy = String.Empty
            mstrContentTypeId = Nothing
            mstrCheckedOutTo = Nothing
            mstrCheckedOutBy = Nothing
            mstrExpires = Nothing
            mblnFieldsLoaded = False
            mintListType = 0
            menmStatus = RemoteObjectStatus.NotVerified
            mblnIsVerified = False
            mblnHasOwner = False
            mstrOwner = ""
            mobjSubItems = Nothing
            mblnDisposed = False
            mdtTimeVerified = DateTime.Now
            ' ClearNames only empties the name and path, which were already set empty above.
            ClearNames()
            mobjFolder = parentFolder
            ' Assigned before ParseElement, which walks List.Fields and calls
            ' List.GetTemplateName.
            mobjList = parentList
            mobjParameters = New NameValueCollection
            ' Parsing first gives LoadProperties the path it needs to build the relative request
            ' path.
            ParseElement(element)
            LoadProperties()
        End Sub

#End Region

#Region " Public Properties Declarations "

        ''' <summary>
        ''' Resolves the web through the owning list, so every request below depends on mobjList not
        ''' being Nothing.
        ''' </summary>
        Public ReadOnly Property Web() As SharePointWeb
            Get
                Return mobjList.Context
            End Get
        End Property

        Public ReadOnly Property RequestManager() As SharePointRequestClient Implements IRemoteObject.RequestManager
            Get
                Return Web.RequestManager
            End Get
        End Property

        Public ReadOnly Property List() As SharePointList
            Get
                Return mobjList
            End Get
        End Property

        Public ReadOnly Property Label() As String
            Get
                Return mstrFileName
            End Get
        End Property

        ''' <summary>
        '''     Gets remote folder containing the remote file.
        ''' </summary>
        Public ReadOnly Property Folder() As RemoteObject
            Get
                ' When no folder was given, one is created from the document path with its last
                ' segment trimmed, and then kept.
                If mobjFolder Is Nothing Then
                    Dim parentPath As String = SharePointRequestClient.TrimTrailingPath(mstrPath)
                    mobjFolder = New RemoteObject(parentPath, Nothing, List)
                End If
                Return mobjFolder
            End Get
        End Property

        Public ReadOnly Property FileName() As String
            Get
                Return mstrFileName
            End Get
        End Property

        Public ReadOnly Property Path() As String
            Get
                Return mstrPath
            End Get
        End Property

        Public ReadOnly Property ServerUrl() As String
            Get
                Dim listUrl As String
                Dim webUrl As String = Web.Url
                listUrl = List.LocalizedName

                If webUrl.EndsWith(listUrl, True, CultureInfo.InvariantCulture) Then
                    Return webUrl.Remove(webUrl.LastIndexOf(listUrl, StringComparison.InvariantCultureIgnoreCase)) + mstrPath
                Else
                    Return webUrl + mstrPath
                End If
            End Get
        End Property

        ''' <summary>
        '''     Gets the version history of the remote file.
        ''' </summary>
        Public ReadOnly Property FileVersions() As ItemVersionCollection
            Get
                ' Loads the version history once. A failure is logged and the empty collection is
                ' kept, so later reads do not retry.
                Try
                    If mobjVersions Is Nothing Then
                        mobjVersions = New ItemVersionCollection(Me)
                        ' Fills mobjVersions by running the version collection request against
                        ' this document.
                        Web.RequestManager.ExecuteRequest(RequestType.CollectFileVersions, mobjVersions, False)
                        ' The post-processing steps run only when at least one version came back.
                        If mobjVersions.Count > 0 Then
                            mobjVersions.ApplyTextReplacements()
                            mobjVersions.TransformFieldValues()
                            mobjVersions.ApplyValueFormatting()
                            ' On the 2007 family, history is fetched and date and conditional
                            ' history are applied in addition.
                            If Web.SiteContext.Family = SPVersionFamily.SharePoint2007 Then
                                mobjVersions.FetchHistory()
                                mobjVersions.ApplyDateHistory()
                                mobjVersions.ApplyConditionalHistory()

                            End If
                        End If

                    End If
                Catch ex As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt7992Len12(), Decompressor.TextAt7636Len24(), Me.ServerUrl, ex.Message)

                End Try

                Return mobjVersions
            End Get
        End Property

        Public ReadOnly Property Metadata() As Hashtable
            Get
                ' Or evaluates both sides: the table is rebuilt when it is missing and also on
                ' every read while the status is NotVerified. After ResetStatus or Delete, the
                ' next read therefore fetches again. After an Error status it does not.
                If mobjMetadata Is Nothing Or menmStatus = RemoteObjectStatus.NotVerified Then
                    mobjMetadata = New Hashtable
                    LoadMetadata()
                End If
                Return mobjMetadata
            End Get
        End Property

        ''' <summary>
        ''' The first read runs InitializeFields even if it leaves mobjFields empty, and it is not
        ''' retried after that.
        ''' </summary>
        Public ReadOnly Property Fields() As Hashtable
            Get
                If Not mblnFieldsLoaded Then
                    InitializeFields()
                    mblnFieldsLoaded = True
                End If
                Return mobjFields
            End Get
        End Property

        ''' <summary>
        ''' Returns the field value for a list field internal name, or Nothing for a name not in the
        ''' table.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                ' When the table is missing, an empty one is created and Fields is read, which
                ' triggers the one-time field load on first access.
                If mobjFields Is Nothing Then
                    mobjFields = New Hashtable
                    IIf(Fields Is Nothing, True, False)
                End If

                Return mobjFields(name)
            End Get
        End Property

        Public ReadOnly Property SubItems() As RemoteObject2
            Get
                ' Both operands of And are evaluated, so reading SubItems always reads Fields and
                ' loads the fields first.
                If mobjSubItems Is Nothing And Not Fields Is Nothing Then
                    mobjSubItems = New RemoteObject2(mobjElement, Nothing, List)
                End If

                Return mobjSubItems
            End Get
        End Property

        Public ReadOnly Property ListType() As Integer
            Get
                Return mintListType
            End Get
        End Property

        ''' <summary>
        '''     Gets date and time when the remote file was last modified.
        ''' </summary>
        Public ReadOnly Property Modified() As DateTime
            Get
                ' For a DateTime, Nothing equals DateTime.MinValue, the constructor's start value.
                ' A failed TryParse also writes MinValue, so parsing is attempted again on the
                ' next read until it succeeds.
                If mdtModified = Nothing Then
                    Dim hash As Hashtable = Nothing
                    Try
                        hash = Fields
                        If hash IsNot Nothing Then
                            ' On the 2003 family a separate key is used and parsed as universal
                            ' time with the invariant culture. Otherwise the other key is parsed
                            ' with the list's language culture, matching how ParseElement formats
                            ' dates.
                            If Web.SiteContext.Family = SPVersionFamily.SharePoint2003 AndAlso hash.ContainsKey(Decompressor.TextAt23986Len36()) Then
                                DateTime.TryParse(CType(hash(Decompressor.TextAt23986Len36()), String), CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal Or DateTimeStyles.AssumeUniversal, mdtModified)
                            ElseIf hash.ContainsKey(Decompressor.TextAt5948Len14()) Then
                                Dim culture As CultureInfo = New CultureInfo(List.LanguageCode, False)
                                DateTime.TryParse(CType(hash(Decompressor.TextAt5948Len14()), String), culture, DateTimeStyles.None, mdtModified)
                            End If
                        End If

                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt7992Len12(), Decompressor.TextAt5940Len22(), ex.Message)
                        ' After an exception the current UTC time is cached, so the failing parse
                        ' is not repeated.
                        mdtModified = DateTime.UtcNow
                    Finally
                        hash = Nothing
                    End Try
                End If

                Return mdtModified
            End Get
        End Property

        ''' <summary>
        '''     Gets date and time when the remote file was created.
        ''' </summary>
        Public ReadOnly Property Created() As DateTime
            Get
                ' Same lazy parse as Modified, using the creation keys. Any value left at MinValue
                ' is parsed again on the next read.
                If mdtCreated = Nothing Then
                    Dim hash As Hashtable = Nothing
                    Try
                        hash = Fields
                        If hash IsNot Nothing Then
                            If Web.SiteContext.Family = SPVersionFamily.SharePoint2003 AndAlso hash.ContainsKey(Decompressor.bkg()) Then
                                DateTime.TryParse(CType(hash(Decompressor.bkg()), String), CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal Or DateTimeStyles.AssumeUniversal, mdtCreated)
                            ElseIf hash.ContainsKey(Decompressor.bhn()) Then
                                Dim culture As CultureInfo = New CultureInfo(List.LanguageCode, False)
                                DateTime.TryParse(CType(hash(Decompressor.bhn()), String), culture, DateTimeStyles.None, mdtCreated)
                            End If
                        End If
                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt7992Len12(), Decompressor.TextAt37126Len24(), ex.Message)
                        ' After an exception the current UTC time is cached, which stops further
                        ' retries.
                        mdtCreated = DateTime.UtcNow

                    Finally
                        hash = Nothing
                    End Try

                End If
                Return mdtCreated
            End Get
        End Property

        ''' <summary>
        '''     Gets the name of the person who created the remote file.
        ''' </summary>
        Public ReadOnly Property Author() As String
            Get
                ' An empty string is the "not loaded" marker. A failed load, or a lookup that
                ' returns empty, leaves it empty so the next read tries again.
                If mstrAuthor = String.Empty Then
                    Dim hash As Hashtable = Nothing
                    Try
                        hash = Fields
                        If hash IsNot Nothing AndAlso hash.ContainsKey(Decompressor.bke()) Then
                            mstrAuthor = hash(Decompressor.bke()).ToString
                            ' When the stored value lacks the marker from Decompressor.bjb(), it
                            ' is passed to Web.GetUserName to get a display name.
                            If Not mstrAuthor.Contains(Decompressor.bjb()) Then
                                Me.mstrAuthor = Me.Web.GetUserName(Me.mstrAuthor, UserNameQueryType.DisplayName)
                            End If
                        End If

                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt7992Len12(), Decompressor.bke(), ex.Message)
                        mstrAuthor = ""

                    Finally
                        hash = Nothing
                    End Try

                End If
                Return mstrAuthor
            End Get
        End Property

        ''' <summary>
        '''     Gets the name of the person who last modified the remote file.
        ''' </summary>
        Public ReadOnly Property ModifiedBy() As String
            Get
                ' Same lazy pattern as Author, using the modifier key. An empty result is retried
                ' on the next read.
                If mstrModifiedBy = String.Empty Then
                    Dim hash As Hashtable = Nothing

                    Try
                        hash = Fields
                        If hash IsNot Nothing AndAlso hash.ContainsKey(Decompressor.bkc()) Then
                            mstrModifiedBy = hash(Decompressor.bkc()).ToString
                            If Not mstrModifiedBy.Contains(Decompressor.bjb()) Then
                                mstrModifiedBy = Me.Web.GetUserName(Me.mstrModifiedBy, UserNameQueryType.DisplayName)
                            End If
                        End If

                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt7992Len12(), Decompressor.bla(), ex.Message)
                        mstrModifiedBy = ""

                    Finally
                        hash = Nothing
                    End Try

                End If

                Return mstrModifiedBy
            End Get
        End Property

        Public ReadOnly Property ContentTypeId() As String
            Get
                ' Stays Nothing when the key is absent, so each read looks again. An exception
                ' stores an empty string, which stops retries.
                If mstrContentTypeId Is Nothing Then
                    Dim hash As Hashtable = Nothing
                    Try
                        hash = Fields
                        If hash IsNot Nothing AndAlso hash.ContainsKey(Decompressor.bjg()) Then
                            mstrContentTypeId = hash(Decompressor.bjg()).ToString()
                        End If
                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt7992Len12(), Decompressor.bjh(), ex.Message)
                        mstrContentTypeId = ""
                    Finally
                        hash = Nothing
                    End Try
                End If

                Return mstrContentTypeId
            End Get
        End Property

        Public ReadOnly Property Expires() As String
            Get
                ' Filled only by SetProperty or SetPropertyIfAbsent, never from the server.
                Return mstrExpires
            End Get
        End Property

        Public ReadOnly Property CheckedOutTo() As String
            Get
                ' Same Nothing-versus-empty caching as ContentTypeId.
                If Me.mstrCheckedOutTo Is Nothing Then
                    Dim hash As Hashtable = Nothing
                    Try
                        hash = Fields
                        If hash IsNot Nothing AndAlso hash.ContainsKey(Decompressor.azn()) Then
                            mstrCheckedOutTo = hash(Decompressor.azn()).ToString()

                        End If

                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt7992Len12(), Decompressor.bjf(), ex.Message)
                        mstrCheckedOutTo = ""

                    Finally
                        hash = Nothing

                    End Try
                End If
                Return mstrCheckedOutTo
            End Get
        End Property

        Public ReadOnly Property CheckedOutBy() As String
            Get
                ' Same Nothing-versus-empty caching as ContentTypeId, read from its own key.
                If Me.mstrCheckedOutBy Is Nothing Then
                    Dim hash As Hashtable = Nothing

                    Try
                        hash = Fields
                        If hash IsNot Nothing AndAlso hash.ContainsKey(Decompressor.bje()) Then
                            mstrCheckedOutBy = hash(Decompressor.bje()).ToString()
                        End If

                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt7992Len12(), Decompressor.bjf(), ex.Message)
                        mstrCheckedOutBy = ""

                    Finally
                        hash = Nothing
                    End Try

                End If
                Return mstrCheckedOutBy
            End Get
        End Property

        Public ReadOnly Property IsVerified() As Boolean
            Get
                ' VerifyStatus refreshes the flag from metadata. It keeps its old value when
                ' metadata is in the Error state.
                Me.VerifyStatus()
                Return mblnIsVerified
            End Get
        End Property

        Public ReadOnly Property Version() As System.Version
            Get
                Me.VerifyStatus()
                ' The cached version text comes from metadata, or the default label when metadata
                ' has none. A token is removed from it before it is parsed into a System.Version.
                Return PermissionParser.ParseVersion(mstrVersion.Replace(Decompressor.bkz(), ""))
            End Get
        End Property

        Public ReadOnly Property Size() As Long
            Get
                ' Size comes from the metadata size key. Text that is missing or not numeric
                ' yields 0.
                Me.VerifyStatus()
                Dim fileSize As Long = 0
                Long.TryParse(mstrSize, fileSize)
                Return fileSize
            End Get
        End Property

        ''' <summary>
        '''     Gets the Check-In comment of the remote file.
        ''' </summary>
        Public ReadOnly Property CheckInComment() As String
            Get
                ' VerifyStatus replaces the value with the metadata comment, or with an empty
                ' string, whenever metadata is usable. A comment stored by Upload can therefore be
                ' overwritten here.
                Me.VerifyStatus()
                Return mstrCheckInComment
            End Get
        End Property

        Public ReadOnly Property HasOwner() As Boolean
            Get
                ' True only when the metadata holds the owner key, as read by VerifyStatus.
                Me.VerifyStatus()
                Return mblnHasOwner
            End Get
        End Property

        Public ReadOnly Property Owner() As String
            Get
                Me.VerifyStatus()
                Return mstrOwner
            End Get
        End Property

#End Region

#Region " Public Methods Declarations "

        ''' <summary>
        ''' Asks the server about this file's list-relative path and returns the Boolean result.
        ''' </summary>
        Public Function Exists() As Boolean
            Return Web.RequestManager.Authenticator.SubmitTokenRequest(Web.Url, ToRelativePath(Path))
        End Function

#Region " CheckIn Overloads Methods "

        ''' <summary>
        ''' With the default True, a plain check-in request is sent. Passing False sends a minor
        ''' check-in through the Collector instead.
        ''' </summary>
        Public Function CheckIn(ByVal comment As String, Optional ByVal ignoreVersioningSettings As Boolean = True) As Boolean
            If ignoreVersioningSettings Then
                Return Web.RequestManager.Authenticator.SubmitIdPairRequest(Web.Url, ToRelativePath(Path), comment)
            Else
                Return Web.RequestManager.Collector.CheckInFile(Web.Url, ToRelativePath(Path), comment, CheckInType.MinorCheckin)

            End If

        End Function

        ''' <summary>
        ''' Lets the caller choose the check-in type and returns the Collector's result untyped.
        ''' </summary>
        Public Function CheckIn(ByVal comment As String, ByVal mode As CheckInType) As Object
            Return Web.RequestManager.Collector.CheckInFile(Web.Url, ToRelativePath(Path), comment, mode)

        End Function

        Public Function CancelCheckOut() As Boolean
            Return Web.RequestManager.Authenticator.SubmitIdRequest(Web.Url, ToRelativePath(Path))
        End Function

        ''' <summary>
        ''' Forces the check-in with the overwrite mode.
        ''' </summary>
        Public Function ForceCheckIn(ByVal comment As String) As Boolean
            Return Web.RequestManager.Collector.CheckInFile(Web.Url, ToRelativePath(Path), comment, CheckInType.OverwriteCheckin)
        End Function

#End Region

#Region " Download Methods "

        ''' <summary>
        ''' Downloads the current file into memory, using the same default version label that
        ''' VerifyStatus falls back to.
        ''' </summary>
        Public Function Download() As System.IO.Stream
            Dim fileStream As New System.IO.MemoryStream
            Dim versionLabel As String
            Dim parameters As New NameValueCollection
            versionLabel = Decompressor.bac()
            Web.RequestManager.Authenticator.SendRequestWithStream(Web.Url, ToRelativePath(Path), parameters, fileStream, versionLabel)
            ' Rewinds the stream so callers read it from the first byte.
            fileStream.Position = 0

            Return fileStream

        End Function

        ''' <summary>
        ''' Same as Download(), but for a caller-supplied version label.
        ''' </summary>
        Friend Function Download(ByVal versionLabel As String) As System.IO.Stream
            Dim fileStream As New System.IO.MemoryStream
            Dim parameters As New NameValueCollection
            Web.RequestManager.Authenticator.SendRequestWithStream(Web.Url, ToRelativePath(Path), parameters, fileStream, versionLabel)
            fileStream.Position = 0

            Return fileStream

        End Function

        Public Function Upload(ByVal fileStream As System.IO.Stream, ByVal comment As String, ByVal ignoreVersioningSettings As Boolean) As Boolean
            ' The comment is kept locally before the request, whether or not the upload succeeds.
            Me.mstrCheckInComment = comment
            If ignoreVersioningSettings Then
                ' Both branches send the pending parameters and the cached version text along with
                ' the content; they differ only in the request method used.
                Return Web.RequestManager.Authenticator.UploadFileWithValueRef(Web.Url, ToRelativePath(Path), fileStream, comment, Me.mobjParameters, Me.mstrVersion)
            Else
                Return Web.RequestManager.Authenticator.UploadFileWithValue(Web.Url, ToRelativePath(Path), fileStream, comment, Me.mobjParameters, Me.mstrVersion)

            End If

        End Function

#End Region

        Public Function DeleteFile(ByVal filePath As String) As Boolean
            ' Sends this document's relative path together with the relative form of the given
            ' path.
            Return Web.RequestManager.Authenticator.PostEncodedPair(Web.Url, ToRelativePath(Path), ToRelativePath(filePath))

        End Function

        ''' <summary>
        ''' Deletes another file in the same folder. A trailing "/" is trimmed, the path is cut
        ''' after its last separator, and the sibling name is appended. With no separator,
        ''' LastIndexOf gives -1, so the new path is the sibling name alone.
        ''' </summary>
        Public Function DeleteSibling(ByVal siblingName As String) As Boolean
            Dim trimmedPath As String
            Dim siblingPath As String
            trimmedPath = Path.TrimEnd("/"c)
            siblingPath = trimmedPath.Substring(0, trimmedPath.LastIndexOf(Decompressor.ayd()) + 1) + siblingName
            Return DeleteFile(siblingPath)
        End Function

        Public Function Delete() As Boolean
            ' A successful delete marks the object NotVerified, so the next Metadata read fetches
            ' again.
            If Web.RequestManager.Authenticator.SubmitListRequest(Web.Url, ToRelativePath(Path)) Then
                menmStatus = RemoteObjectStatus.NotVerified
                mblnIsVerified = False
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Records one property change in the pending bag; nothing is sent until Upload or
        ''' SaveProperties. Set replaces any earlier value for the same key. The return value is
        ''' always Nothing.
        ''' </summary>
        Public Function SetProperty(ByVal name As String, ByVal value As String) As String
            ' If the bag was dropped, it is rebuilt and reloaded from the server before the change
            ' is applied.
            If Me.mobjParameters Is Nothing Then
                Me.mobjParameters = New NameValueCollection
                LoadProperties()

            End If

            ' Three known names, matched case-insensitively, are renamed to their internal keys.
            If String.Compare(Decompressor.azu(), name, True, CultureInfo.InvariantCulture) = 0 Then
                name = Decompressor.bhr()

            ElseIf String.Compare(Decompressor.axp(), name, True, CultureInfo.InvariantCulture) = 0 Then
                name = Decompressor.TextAt28168Len30()

            ElseIf String.Compare(Decompressor.TextAt31810Len30(), name, True, CultureInfo.InvariantCulture) = 0 Then
                name = Decompressor.TextAt30890Len22()

            ElseIf String.Compare(Decompressor.TextAt15480Len6(), name, True, CultureInfo.InvariantCulture) = 0 Then
                If String.IsNullOrEmpty(value) Then
                    Me.mstrExpires = String.Empty

                ElseIf value.IndexOf(Decompressor.TextAt27032Len14()) >= 0 Then
                    Me.mstrExpires = value.Substring(value.IndexOf(Decompressor.TextAt27032Len14()))

                ElseIf value.IndexOf(Decompressor.TextAt5250Len16()) >= 0 Then
                    Me.mstrExpires = value.Substring(value.IndexOf(Decompressor.TextAt5250Len16()))

                Else
                    Me.mstrExpires = String.Empty

                End If
            Else
                ' Any other name is encoded with EncodingHelpers.EncodeFieldName before it is
                ' stored.
                name = EncodingHelpers.EncodeFieldName(name)

            End If

            Me.mobjParameters.Set(name, value)
            Return Nothing

        End Function

        ''' <summary>
        ''' Works like SetProperty, but an existing key, matched case-insensitively, keeps its
        ''' value.
        ''' </summary>
        Public Function SetPropertyIfAbsent(ByVal name As String, ByVal value As String) As String
            If Me.mobjParameters Is Nothing Then
                Me.mobjParameters = New NameValueCollection
                LoadProperties()

            End If

            If String.Compare(Decompressor.azu(), name, True, CultureInfo.InvariantCulture) = 0 Then
                name = Decompressor.bhr()

            ElseIf String.Compare(Decompressor.axp(), name, True, CultureInfo.InvariantCulture) = 0 Then
                name = Decompressor.TextAt28168Len30()

            ElseIf String.Compare(Decompressor.TextAt31810Len30(), name, True, CultureInfo.InvariantCulture) = 0 Then
                name = Decompressor.TextAt30890Len22()

            ElseIf String.Compare(Decompressor.TextAt15480Len6(), name, True, CultureInfo.InvariantCulture) = 0 Then
                ' Unlike SetProperty, the expiry value is cached here without trimming.
                Me.mstrExpires = value

            Else
                name = EncodingHelpers.EncodeFieldName(name)

            End If

            ' The check runs on the renamed or encoded key, so an alias and its internal key count
            ' as the same entry.
            If Not Array.Exists(Me.mobjParameters.AllKeys, Function(k) String.Compare(k, name, True, CultureInfo.InvariantCulture) = 0) Then
                Me.mobjParameters.Set(name, value)

            End If

            Return Nothing

        End Function

        Public Function SaveProperties() As Boolean
            ' Sends the pending parameters together with the cached version and size text.
            Return Web.RequestManager.Authenticator.QueryTwoValues(Web.Url, ToRelativePath(Path), Me.mobjParameters, Me.mstrVersion, Me.mstrSize)

        End Function

        ''' <summary>
        ''' Fills mobjMetadata, which the Metadata getter has just replaced with an empty table, and
        ''' records Verified or Error. Exceptions are logged and also give Error.
        ''' </summary>
        Friend Sub LoadMetadata()
            Try
                mdtTimeVerified = DateTime.Now
                Dim relativePath As String = ToRelativePath(Path)

                ' GetPairs writes into the existing table, so the getter must create it before
                ' calling here.
                If Web.RequestManager.Authenticator.GetPairs(Web.Url, relativePath, mobjMetadata) Then
                    menmStatus = RemoteObjectStatus.Verified

                Else
                    menmStatus = RemoteObjectStatus.Error

                End If

            Catch ex As Exception
                menmStatus = RemoteObjectStatus.Error
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt7992Len12(), Decompressor.bkm(), ex.Message)
            End Try

        End Sub

        ''' <summary>
        ''' Fills mobjParameters from the server and sets Verified or Error. Exceptions are logged
        ''' and give Error.
        ''' </summary>
        Friend Sub LoadProperties()
            Try
                mdtTimeVerified = DateTime.Now
                Dim relativePath As String = ToRelativePath(Path)
                If Web.RequestManager.Authenticator.QueryPairsAlt(Web.Url, relativePath, Me.mobjParameters) Then
                    menmStatus = RemoteObjectStatus.Verified

                Else
                    menmStatus = RemoteObjectStatus.Error

                End If

                '' Removing from the hashtable, because of the frequent updates
                Me.mobjParameters.Remove(Decompressor.bii())

            Catch ex As Exception
                menmStatus = RemoteObjectStatus.Error
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt7992Len12(), Decompressor.TextAt486Len24(), ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Creating a CollectHandler starts the collect in its constructor. Exceptions are logged,
        ''' and the handler reference is then dropped.
        ''' </summary>
        Friend Sub InitializeFields()
            Dim handler As CollectHandler

            Try
                handler = New CollectHandler(Me)

            Catch ex As Exception

                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt7992Len12(), Decompressor.bjj(), ex.Message)

            Finally
                handler = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Codes 0 to 4 map to fixed labels; any other code is returned as its number text, for
        ''' example 7 gives "7".
        ''' </summary>
        Friend Shared Function DescribeListType(ByVal typeCode As Integer) As String
            Select Case typeCode
                Case 0
                    Return Decompressor.bkh()
                Case 1
                    Return Decompressor.bki()
                Case 2
                    Return Decompressor.bkj()
                Case 3
                    Return Decompressor.bkk()
                Case 4
                    Return Decompressor.bkl()
                Case Else
                    Return CStr(typeCode)
            End Select
        End Function

#End Region

#Region " Private Methods Declarations "

        Private Sub ClearNames()
            mstrFileName = String.Empty
            mstrPath = String.Empty

        End Sub

        ''' <summary>
        ''' Copies path, name, size and version from the element's attributes, then rebuilds the
        ''' field table from every field of the list.
        ''' </summary>
        Private Sub ParseElement(ByVal element As XmlElement)
            Me.mobjElement = element
            ' The preferred path attribute keeps only the text after the first '#', prefixed with
            ' the separator. Example: "abc#def" becomes the separator plus "def". Without '#',
            ' IndexOf gives -1, so the whole value is kept.
            If element.HasAttribute(Decompressor.bjl()) Then
                Me.mstrPath = element.Attributes(Decompressor.bjl()).Value
                Me.mstrPath = String.Concat(Decompressor.ayd(), Me.mstrPath.Substring(Me.mstrPath.IndexOf("#"c) + 1))
            ElseIf element.HasAttribute(Decompressor.czj()) Then
                Me.mstrPath = element.Attributes(Decompressor.czj()).Value
            End If

            ' The name is taken from the first of three attributes that is present. For the first
            ' one, the text before the first '#' is removed in the same way as for the path.
            If element.HasAttribute(Decompressor.bjm()) Then
                Me.mstrFileName = element.Attributes(Decompressor.bjm()).Value
                Me.mstrFileName = Me.mstrFileName.Substring(Me.mstrFileName.IndexOf("#"c) + 1)
            ElseIf element.HasAttribute(Decompressor.bjn()) Then
                Me.mstrFileName = element.Attributes(Decompressor.bjn()).Value
            ElseIf element.HasAttribute(Decompressor.bjo()) Then
                Me.mstrFileName = element.Attributes(Decompressor.bjo()).Value
            End If
            If element.HasAttribute(Decompressor.bjr()) Then
                Me.mstrSize = element.Attributes(Decompressor.bjr()).Value
                ' Keeps the text after the first marker; without a marker the whole value is kept.
                Me.mstrSize = Me.mstrSize.Substring(Me.mstrSize.IndexOf(Decompressor.bhj()) + 1)
            End If

            If element.HasAttribute(Decompressor.bjs()) Then
                Me.mstrVersion = element.Attributes(Decompressor.bjs()).Value
            End If

            ' The table is cleared rather than replaced, so references handed out earlier by
            ' Fields see the new values.
            If mobjFields Is Nothing Then
                mobjFields = New Hashtable
            Else
                mobjFields.Clear()
            End If

            Dim field As SharePointField
            ' Each list field ends up with a key. It holds the parsed value, an empty string when
            ' the element lacks the attribute, or Nothing when that field's parse threw.
            For Each field In Me.List.Fields
                Try
                    ' The attribute name is the prefix plus the internal name, HTML-decoded so
                    ' that encoded characters in internal names match the element's attributes.
                    Dim attributeName As String = HttpUtility.HtmlDecode(String.Concat(Decompressor.bju(), field.InternalName))
                    If Not Me.mobjFields.ContainsKey(field.InternalName) Then
                        Me.mobjFields.Add(field.InternalName, Nothing)

                    End If
                    If element.HasAttribute(attributeName) Then
                        ' For this attribute, the numeric template id is turned into a template
                        ' name. A non-numeric id throws in CInt and is caught by the per-field
                        ' handler below.
                        If attributeName = Decompressor.bjv() Then
                            Dim templateId As String = element.Attributes(attributeName).Value
                            Me.mobjFields(field.InternalName) = Me.List.GetTemplateName(CInt(templateId))

                        Else
                            Dim fieldType As String = field.Type
                            Dim fieldValue As String = element.Attributes(attributeName).Value
                            Select Case fieldType
                                Case Decompressor.bjw()
                                    Me.mobjFields(field.InternalName) = fieldValue

                                    ' Reading Metadata here can itself trigger LoadMetadata when
                                    ' the status is NotVerified.
                                    If Metadata IsNot Nothing Then
                                        Dim metadataKey As String = EncodingHelpers.EncodeFieldName(field.InternalName)
                                        ' A non-empty metadata value, after two marker
                                        ' replacements, is preferred over the element value. It is
                                        ' also written back to the metadata table.
                                        If Metadata.ContainsKey(metadataKey) Then
                                            Dim metadataValue As String = CStr(Metadata.Item(metadataKey))
                                            If metadataValue IsNot Nothing AndAlso metadataValue <> String.Empty Then
                                                metadataValue = metadataValue.Replace(Decompressor.bjx(), Decompressor.bjy())
                                                metadataValue = metadataValue.Replace(Decompressor.bjz(), Decompressor.bjy())
                                                Me.Metadata.Item(metadataKey) = metadataValue
                                                Me.mobjFields(field.InternalName) = metadataValue

                                            End If

                                        End If

                                    End If
                                Case Decompressor.bht()
                                    ' Date values drop their leading segment, are parsed by
                                    ' ServiceClient.ParseDateTime, and are stored as text in the
                                    ' list's language culture, which is the culture the Modified
                                    ' and Created getters parse with.
                                    fieldValue = StripLeadingSegment(fieldValue)
                                    Dim dateValue As DateTime = ServiceClient.ParseDateTime(fieldValue)
                                    Dim culture As New CultureInfo(Me.List.LanguageCode, False)
                                    Me.mobjFields(field.InternalName) = dateValue.ToString(culture.DateTimeFormat)

                                    If Metadata IsNot Nothing Then
                                        Metadata.Item(EncodingHelpers.EncodeFieldName(field.InternalName)) = dateValue.ToString(culture.DateTimeFormat)

                                        ' On the 2007 family, the creation field is also copied to
                                        ' a second metadata key.
                                        If Me.mobjList.Context.SiteContext.Family = SPVersionFamily.SharePoint2007 And field.InternalName.Equals(Decompressor.bhn(), StringComparison.InvariantCultureIgnoreCase) Then
                                            Metadata.Item(Decompressor.big()) = dateValue.ToString(culture.DateTimeFormat)

                                        End If

                                    End If
                                Case Decompressor.bka(), Decompressor.bkb()
                                    Me.mobjFields(field.InternalName) = StripLeadingSegment(fieldValue)

                                ' For this type, the value first has its leading segment removed.
                                ' It is treated as a date when the field's scope equals the date
                                ' type key.
                                Case Decompressor.bhs()
                                    fieldValue = StripLeadingSegment(fieldValue)
                                    Me.mobjFields(field.InternalName) = fieldValue
                                    If field.Scope = Decompressor.bht() Then
                                        Dim scopedDate As DateTime = ServiceClient.ParseDateTime(fieldValue)
                                        Dim scopedCulture As New CultureInfo(Me.List.LanguageCode, False)
                                        Me.mobjFields(field.InternalName) = scopedDate.ToString(scopedCulture.DateTimeFormat)

                                        If Metadata IsNot Nothing Then
                                            Metadata.Item(EncodingHelpers.EncodeFieldName(field.InternalName)) = scopedDate.ToString(scopedCulture.DateTimeFormat)

                                        End If
                                    End If

                                Case Decompressor.bhw()
                                    ' User values are resolved to a display name through
                                    ' ResolveUser, then stored in both tables.
                                    fieldValue = ResolveUser(fieldValue)
                                    Me.mobjFields(field.InternalName) = fieldValue

                                    If Metadata IsNot Nothing Then
                                        Metadata.Item(EncodingHelpers.EncodeFieldName(field.InternalName)) = fieldValue

                                        ' On the 2007 family, the modifier and author fields are
                                        ' also copied to their own metadata keys.
                                        If Me.mobjList.Context.SiteContext.Family = SPVersionFamily.SharePoint2007 And field.InternalName.Equals(Decompressor.bkc(), StringComparison.InvariantCultureIgnoreCase) Then
                                            Metadata.Item(Decompressor.bkd()) = fieldValue

                                        End If

                                        If Me.mobjList.Context.SiteContext.Family = SPVersionFamily.SharePoint2007 And field.InternalName.Equals(Decompressor.bke(), StringComparison.InvariantCultureIgnoreCase) Then
                                            Metadata.Item(Decompressor.bkf()) = fieldValue

                                        End If

                                    End If
                                Case Decompressor.bhx()
                                    ' Multi-user values become a list of resolved names; see
                                    ' ResolveUserIds.
                                    fieldValue = ResolveUserIds(fieldValue)
                                    Me.mobjFields(field.InternalName) = fieldValue

                                    If Metadata IsNot Nothing Then
                                        Metadata.Item(EncodingHelpers.EncodeFieldName(field.InternalName)) = fieldValue

                                    End If
                                Case Decompressor.bhu()
                                    fieldValue = EncodeLookupValue(fieldValue)
                                    Me.mobjFields(field.InternalName) = fieldValue

                                    If Metadata IsNot Nothing Then
                                        Metadata.Item(EncodingHelpers.EncodeFieldName(field.InternalName)) = fieldValue

                                        ' On the 2003 family, this lookup field is copied to the
                                        ' same metadata key that the 2007 date branch writes.
                                        If Me.mobjList.Context.SiteContext.Family = SPVersionFamily.SharePoint2003 And field.InternalName.Equals(Decompressor.bkg(), StringComparison.InvariantCultureIgnoreCase) Then
                                            Metadata.Item(Decompressor.big()) = fieldValue

                                        End If

                                    End If
                                Case Decompressor.bhv()
                                    fieldValue = EncodeMultiValue(fieldValue)
                                    Me.mobjFields(field.InternalName) = fieldValue

                                    If Metadata IsNot Nothing Then
                                        Metadata.Item(EncodingHelpers.EncodeFieldName(field.InternalName)) = fieldValue

                                    End If
                                Case Else
                                    Me.mobjFields(field.InternalName) = fieldValue

                            End Select
                        End If
                    Else
                        Me.mobjFields(field.InternalName) = String.Empty

                    End If
                Catch ex As Exception
                    ' A failure is logged with the field name and the loop continues, so one bad
                    ' field does not stop the others.
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt7992Len12(), Decompressor.azr(), field.InternalName, ex.Message)
                End Try
            Next

        End Sub

        ''' <summary>
        ''' Returns the text after the first marker, skipping two characters from where it starts;
        ''' input without the marker is returned unchanged.
        ''' </summary>
        Public Shared Function StripLeadingSegment(ByVal value As String) As String
            If value.IndexOf(Decompressor.azp()) >= 0 Then
                value = value.Substring(value.IndexOf(Decompressor.azp()) + 2)
            End If
            Return value

        End Function

        ''' <summary>
        ''' Returns the text before the first marker, or the whole value when there is none.
        ''' </summary>
        Public Shared Function StripTrailingSegment(ByVal value As String) As String
            If value.IndexOf(Decompressor.azp()) >= 0 Then
                value = value.Substring(0, value.IndexOf(Decompressor.azp()))
            End If
            Return value

        End Function

        ''' <summary>
        ''' Removes the leading segment and trims. A value containing the separator from
        ''' Decompressor.bhq() is escaped and wrapped between a leading marker and a closing suffix.
        ''' Other non-empty values are returned trimmed, and blank input gives an empty string.
        ''' </summary>
        Public Shared Function EncodeLookupValue(ByVal value As String) As String
            Dim trimmedValue As String = StripLeadingSegment(value).Trim()
            If Not String.IsNullOrEmpty(trimmedValue) Then
                If trimmedValue.IndexOf(Decompressor.bhq()) >= 0 Then
                    Return Decompressor.azp() + trimmedValue.Replace(Decompressor.TextAt37150Len4(), Decompressor.bhq()).Replace(Decompressor.azp(), Decompressor.TextAt37150Len6()) + Decompressor.TextAt20938Len6()
                End If
                Return trimmedValue
            End If
            Return String.Empty
        End Function

        ''' <summary>
        ''' Splits the value with EncodingHelpers.ParseArray. Integer entries are dropped, and each
        ''' other entry is escaped and followed by the suffix. A non-blank result gets the leading
        ''' marker; otherwise an empty string is returned.
        ''' </summary>
        Public Shared Function EncodeMultiValue(ByVal value As String) As String
            Dim values As String() = EncodingHelpers.ParseArray(value)
            Dim result As String = String.Empty
            For Each entry As String In values
                Dim number As Integer

                If Not Integer.TryParse(entry, number) Then
                    result = String.Concat(result, entry.Replace(Decompressor.TextAt37150Len4(), Decompressor.bhq()).Replace(Decompressor.azp(), Decompressor.TextAt37150Len6()), Decompressor.TextAt20938Len6())
                End If

            Next

            If result.Trim() <> String.Empty Then
                Return String.Concat(Decompressor.azp(), result)
            End If
            Return String.Empty

        End Function

        ''' <summary>
        ''' Splits "id marker name" into its two halves. A non-blank id is looked up through the
        ''' list's web, and a non-empty name found there replaces the embedded name. Without a
        ''' marker, both halves are the whole value.
        ''' </summary>
        Public Function ResolveUser(ByVal value As String) As String
            Dim userId As String = String.Empty
            Dim userName As String = String.Empty
            userId = StripTrailingSegment(value)
            userName = StripLeadingSegment(value)
            If userId.Trim() <> String.Empty Then
                Dim resolvedName As String = Me.List.Context.GetUserName(userId)
                If resolvedName IsNot Nothing AndAlso resolvedName <> String.Empty Then
                    userName = resolvedName
                End If
            End If
            Return userName
        End Function

        ''' <summary>
        ''' Splits on the marker and drops empty parts. Each part that parses as an integer is
        ''' looked up, and each name found is appended with a trailing separator. Non-numeric parts
        ''' and ids with no name are skipped, so the result may be empty.
        ''' </summary>
        Public Function ResolveUserIds(ByVal value As String) As String
            Dim ids As String = value

            Dim parts As String() = ids.Split(New String() {Decompressor.azp()}, StringSplitOptions.RemoveEmptyEntries)

            Dim number As Integer
            Dim result As String = String.Empty
            For Each part As String In parts
                If Int32.TryParse(part, number) Then
                    Dim userName As String = Me.List.Context.GetUserName(CStr(number))
                    If userName IsNot Nothing AndAlso userName <> String.Empty Then
                        result = result + userName + Decompressor.bhq()

                    End If

                End If

            Next

            Return result

        End Function


        ''' <summary>
        ''' Clears and releases the cached tables and version collection, and drops the references
        ''' to the list, folder and element. Later calls that reach Web will then fail.
        ''' </summary>
        Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)

            If Not Me.mblnDisposed Then
                If disposing Then
                    If Not Me.mobjFields Is Nothing Then
                        Me.mobjFields.Clear()
                        Me.mobjFields = Nothing

                    End If

                    If Not Me.mobjMetadata Is Nothing Then
                        Me.mobjMetadata.Clear()
                        Me.mobjMetadata = Nothing

                    End If

                    If Not Me.mobjVersions Is Nothing Then
                        Me.mobjVersions.Dispose()
                        Me.mobjVersions = Nothing

                    End If

                    Me.mobjList = Nothing
                    Me.mobjFolder = Nothing
                    Me.mobjElement = Nothing

                End If

            End If

            ' Set outside the disposing check, so a second call does nothing.
            Me.mblnDisposed = True

        End Sub

        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            Me.Dispose(True)
            GC.SuppressFinalize(Me)

        End Sub

#End Region

#Region " Public Properties Implementation "
        ''' <summary>
        ''' Only the flag changes. The next Metadata read, and therefore the next VerifyStatus,
        ''' reloads from the server.
        ''' </summary>
        Public Sub ResetStatus() Implements IStatusVerifiable.ResetStatus
            menmStatus = RemoteObjectStatus.NotVerified
        End Sub

        Public ReadOnly Property TimeVerified() As DateTime
            Get
                ' Nothing for a DateTime is MinValue, which signals "not verified".
                If menmStatus = RemoteObjectStatus.NotVerified Then
                    Return Nothing

                End If

                Return mdtTimeVerified

            End Get
        End Property

        Public Sub VerifyStatus() Implements IStatusVerifiable.VerifyStatus
            ' Metadata is read first, which may reload it. Nothing is updated when the status is
            ' Error, so the previous values stay.
            If Not Me.Metadata Is Nothing AndAlso Not menmStatus = RemoteObjectStatus.Error Then
                ' The size key acts as the sign that the file exists. Without it, the document
                ' counts as unverified and has no owner.
                If mobjMetadata.ContainsKey(Decompressor.bjk()) Then
                    mblnIsVerified = True
                    mstrSize = CStr(mobjMetadata.Item(Decompressor.bjk()))
                    If mobjMetadata.ContainsKey(Decompressor.TextAt37028Len58()) Then
                        mblnHasOwner = True
                        mstrOwner = CStr(mobjMetadata.Item(Decompressor.TextAt37028Len58()))
                    Else
                        mblnHasOwner = False
                        mstrOwner = ""
                    End If
                    If mobjMetadata.ContainsKey(Decompressor.bii()) Then
                        mstrVersion = CStr(mobjMetadata.Item(Decompressor.bii()))

                    Else
                        ' When no version key is present, the default label used by Download() is
                        ' stored.
                        mstrVersion = Decompressor.bac()

                    End If
                    If mobjMetadata.ContainsKey(Decompressor.TextAt36330Len62()) Then
                        mstrCheckInComment = CStr(mobjMetadata.Item(Decompressor.TextAt36330Len62()))

                    Else
                        mstrCheckInComment = String.Empty

                    End If

                Else
                    mblnIsVerified = False
                    mblnHasOwner = False
                    mstrOwner = ""

                End If

            End If

        End Sub

#End Region

#Region " Public Methods Implementation "

#Region " ResetProperties Overloads Methods "

        ''' <summary>
        ''' Empties the pending parameters without reloading them from the server, unlike the
        ''' Nothing branch of SetProperty.
        ''' </summary>
        Public Sub ResetParameters()
            If Me.mobjParameters IsNot Nothing Then
                Me.mobjParameters.Clear()

            Else
                mobjParameters = New NameValueCollection

            End If

        End Sub

#End Region

#End Region

        ''' <summary>
        ''' Makes a path relative to the list. A leading list name, matched case-insensitively, is
        ''' removed, and then one leading character is dropped if the rest starts with the
        ''' separator. Example: "Docs" plus separator plus "a.txt", with list "Docs", gives "a.txt".
        ''' </summary>
        Private Function ToRelativePath(ByVal url As String) As String
            Dim relativePath As String = url
            If url.StartsWith(List.LocalizedName, StringComparison.InvariantCultureIgnoreCase) Then
                relativePath = url.Substring(mobjList.LocalizedName.Length)
            End If
            If relativePath.StartsWith(Decompressor.ayd()) Then
                relativePath = relativePath.Substring(1)
            End If
            Return relativePath
        End Function

        Partial Friend Class CollectHandler
            Implements IPrepareCollectable

#Region " Private Declarations "
            ''' <summary>
            ''' The document whose folder is collected and whose ParseElement receives the result.
            ''' </summary>
            Private mobjDocument As RemoteDocument
            ''' <summary>
            ''' Never assigned here, so ViewQuery returns Nothing.
            ''' </summary>
            Private mobjViewQuery As HistoryOptions
#End Region

#Region " Ctors Declarations "
            ''' <summary>
            ''' Starts the collect as soon as the handler is built; InitializeFields relies on this.
            ''' </summary>
            Friend Sub New(ByVal document As RemoteDocument)
                mobjDocument = document
                BeginCollect()

            End Sub

#End Region
            Public Sub OnPrepareCollect() Implements IPrepareCollectable.OnPrepareCollect

            End Sub

            ''' <summary>
            ''' Only elements that carry the required attribute are parsed into the document's
            ''' fields. Any other element is logged and ignored.
            ''' </summary>
            Public Sub OnCollect(ByVal result As CollectResult) Implements ICollectBase.OnCollect
                Dim element As XmlElement
                Dim itemResult As CollectItem = DirectCast(result, CollectItem)
                element = itemResult.Node

                If element.HasAttribute(Decompressor.ayq()) Then
                    Me.mobjDocument.ParseElement(element)
                Else
                    Global.Logging.LogManager.GetInstance().WriteToLog("", "", Decompressor.TextAt34866Len64())

                End If

            End Sub

            ''' <summary>
            ''' The document's folder, relative to the list. The path is cut before its last
            ''' separator and then passed through ToRelativePath. A path with no separator makes
            ''' Substring throw.
            ''' </summary>
            Public ReadOnly Property RelativeUrl() As String Implements IPrepareCollectable.RelativeUrl
                Get
                    Dim folderPath As String = mobjDocument.Path.Substring(0, mobjDocument.Path.LastIndexOf(Decompressor.ayd()))
                    Dim relativePath As String = mobjDocument.ToRelativePath(folderPath)

                    Return relativePath
                End Get

            End Property

            Public ReadOnly Property ViewGuid() As Guid Implements IPrepareCollectable.ViewGuid
                Get
                    ' Nothing for a Guid is Guid.Empty, so no particular view is requested.
                    Return Nothing

                End Get

            End Property

            Public ReadOnly Property ViewQuery() As HistoryOptions Implements IPrepareCollectable.ViewQuery
                Get
                    Return mobjViewQuery

                End Get
            End Property

            Public ReadOnly Property ListGuid() As Guid Implements ICollectBase.ListGuid
                Get
                    Return Me.mobjDocument.List.Id
                End Get

            End Property

            Public ReadOnly Property Url() As String Implements ICollectBase.Url
                Get
                    Return Me.mobjDocument.List.Context.Url
                End Get

            End Property

            Public ReadOnly Property CollectFolderOnly() As Boolean Implements IPrepareCollectable.CollectFolderOnly
                Get
                    ' False asks for items as well as folders.
                    Return False
                End Get

            End Property

        End Class

    End Class

End Namespace
