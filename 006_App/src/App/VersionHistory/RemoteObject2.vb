' Wraps one item, file or folder in a remote SharePoint list, loading its state lazily and sending
' field changes back. Two sources feed the state: LoadProperties fills the raw property table from
' the server, and ParseElement reads a list-row XML element into the formatted field table, also
' writing converted values into the raw table. The element arrives either through the XML
' constructor, from an update response, or through the nested CollectHandler, whose OnCollect
' passes each collected node to ParseElement. Getters such as Created, CreatedBy or Title cache
' their first result, while mStatus, ResetStatus and Delete decide when the tables are fetched
' again. Changes are staged in the query parameter collection and sent by Update or serialized by
' BuildBatchXml.
Imports System.Collections.Specialized
Imports System.Globalization
Imports System.Web
Imports System.Xml
Imports App.Resources
Imports App.SharePoint.Sync
Imports Logging
Imports SchemaSerialization
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement
Imports Pelvera.Office.SharePoint.Remoting.Schema
Imports App.Text

Namespace App.VersionHistory

	Public Class RemoteObject2
		Implements IStatusVerifiable, IRemoteObject, IDisposable

#Region "Member Variables"
		''' <summary>
		''' Owning list; ParseElement, Url, ToRelativePath and most getters read it, so it must be
		''' set before any of them run.
		''' </summary>
		Private mList As SharePointList
		Private mFolder As RemoteObject
		''' <summary>
		''' Version history; built only on first access to Versions, and only for the SharePoint2007
		''' family.
		''' </summary>
		Private mVersions As ItemVersionCollection2 = Nothing
		''' <summary>
		''' Formatted field values keyed by field internal name; ParseElement reuses and clears this
		''' table instead of replacing it.
		''' </summary>
		Private mFields As Hashtable = Nothing
		''' <summary>
		''' Server property pairs keyed by encoded field name; ParseElement overwrites some entries
		''' with converted values and adds mirror keys.
		''' </summary>
		Private mRawFields As Hashtable = Nothing
		''' <summary>
		''' Pending field changes; Update and BuildBatchXml turn each key and value into one field
		''' of the outgoing method.
		''' </summary>
		Friend _queryParams As NameValueCollection
		Private mItemManager As ListItemManager = Nothing
		''' <summary>
		''' Last element given to ParseElement; ObjectType reads its attributes, so it stays Nothing
		''' until an element has been parsed.
		''' </summary>
		Private mElement As XmlElement
		''' <summary>
		''' DateTime.MinValue marks "not yet read"; Created and Modified parse into these on first
		''' access.
		''' </summary>
		Private mCreated As DateTime = DateTime.MinValue
		Private mModified As DateTime = DateTime.MinValue
		Private mPath As String = String.Empty
		Private mName As String = String.Empty
		Private mDisplayName As String = String.Empty
		Private mTypeId As String = String.Empty
		Private mVersion As String = String.Empty
		''' <summary>
		''' An empty string marks "not yet resolved" for CreatedBy and ModifiedBy, while Title,
		''' Description and Comment use Nothing for the same purpose.
		''' </summary>
		Private mCreatedBy As String = String.Empty
		Private mModifiedBy As String = String.Empty
		Private mTitle As String = Nothing
		Private mDescription As String = Nothing
		Private mComment As String = Nothing
		Private mFieldsLoaded As Boolean = False
		Private mId As Integer = 0
		''' <summary>
		''' NotVerified makes the next RawFields read fetch from the server; LoadProperties moves it
		''' to Verified or Error.
		''' </summary>
		Private mStatus As RemoteObjectStatus = RemoteObjectStatus.NotVerified
		Private mExists As Boolean = False
		Private mDisposed As Boolean = False
		''' <summary>
		''' Set when LoadProperties starts, and reported by TimeVerified only once the status has
		''' left NotVerified.
		''' </summary>
		Private mTimeVerified As DateTime = DateTime.Now
#End Region

#Region "Constructor"
		''' <summary>
		''' Builds an item from a known name and path. mId is still 0 here and is passed with the
		''' path to the web's ExtractWebName, whereas the XML constructor takes the id from the
		''' element.
		''' </summary>
		Friend Sub New(ByVal itemName As String, ByVal itemPath As String, ByVal parentFolder As RemoteObject, ByVal list As SharePointList)
			mName = itemName
			mPath = itemPath
			mFolder = parentFolder
			mList = list
			_queryParams = New NameValueCollection()
			mList.Context.ExtractWebName(mPath, mId)
		End Sub

		''' <summary>
		''' The list and folder are assigned before ParseElement because parsing reads ParentList,
		''' Context and the list's fields; reversing the order would fail on a Nothing list.
		''' </summary>
		Friend Sub New(ByVal element As XmlElement, ByVal parentFolder As RemoteObject, ByVal list As SharePointList)
			ResetNames()
			mFolder = parentFolder
			mList = list
			_queryParams = New NameValueCollection()
			ParseElement(element)
		End Sub
#End Region

#Region "Properties"
		Public ReadOnly Property Context() As SharePointWeb
			Get
				Return mList.Context
			End Get
		End Property

		Public ReadOnly Property RequestManager() As SharePointRequestClient Implements IRemoteObject.RequestManager
			Get
				Return Context.RequestManager
			End Get
		End Property

		Public ReadOnly Property ParentList() As SharePointList
			Get
				Return mList
			End Get
		End Property

		Public ReadOnly Property Name() As String
			Get
				Return mName
			End Get
		End Property

		''' <summary>
		''' Lazily builds the parent folder from this item's path with its last segment trimmed, and
		''' keeps it for later calls.
		''' </summary>
		Public ReadOnly Property Folder() As RemoteObject
			Get
				If mFolder Is Nothing Then
					Dim parentPath As String = SharePointRequestClient.TrimTrailingPath(mPath)
					mFolder = New RemoteObject(parentPath, Nothing, ParentList)
				End If
				Return mFolder
			End Get
		End Property

		Public ReadOnly Property DisplayName() As String
			Get
				' Lists with template 1 show the plain name; others show the display name that
				' ParseElement read.
				If ParentList.ListTemplate = 1 Then
					Return mName
				End If
				Return mDisplayName
			End Get
		End Property

		Public ReadOnly Property Path() As String
			Get
				Return mPath
			End Get
		End Property

		''' <summary>
		''' When the web URL already ends with the list's localized name (compared
		''' case-insensitively), that tail is cut at its last occurrence before the item path is
		''' appended. A web URL ending in "/site/Docs" with list name "Docs" becomes ".../site/"
		''' plus the path, so the list name is not doubled.
		''' </summary>
		Public ReadOnly Property Url() As String
			Get
				Dim listName As String
				Dim webUrl As String = Context.Url
				listName = ParentList.LocalizedName
				If webUrl.EndsWith(listName, True, CultureInfo.InvariantCulture) Then
					Return webUrl.Remove(webUrl.LastIndexOf(listName, StringComparison.InvariantCultureIgnoreCase)) & mPath
				End If
				Return webUrl & mPath
			End Get
		End Property

		Public ReadOnly Property RawFields() As Hashtable
			Get
				' Or evaluates both sides. The table is rebuilt and refetched whenever it is
				' missing or the status is NotVerified; after a load, Verified and Error both keep
				' the cached table until ResetStatus or Delete.
				If mRawFields Is Nothing Or mStatus = RemoteObjectStatus.NotVerified Then
					mRawFields = New Hashtable()
					LoadProperties()
				End If
				Return mRawFields
			End Get
		End Property

		Public ReadOnly Property Fields() As Hashtable
			Get
				' The flag is set even when loading fails, so a failed load is not retried until
				' ResetStatus clears it; the result may be Nothing if no element was ever parsed.
				If Not mFieldsLoaded Then
					LoadFieldValues()
					mFieldsLoaded = True
				End If
				Return mFields
			End Get
		End Property

		Public ReadOnly Property ItemManager() As ListItemManager
			Get
				Try
					' The manager is created only for editable lists, and attachments are
					' collected into it right away. If that request throws, the manager is already
					' assigned, so it is returned as is and never rebuilt.
					If mItemManager Is Nothing AndAlso mList.CanEdit Then
						mItemManager = New ListItemManager(Me)
						RequestManager.ExecuteRequest(RequestType.CollectAttachments, mItemManager, False)
					End If
				Catch ex As Exception
					Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.TextAt10518Len22(), ex.Message)
				End Try
				Return mItemManager
			End Get
		End Property

		Default Public ReadOnly Property FieldValue(ByVal key As String) As Object
			Get
				' IIf evaluates both branches, so touching Fields here runs LoadFieldValues the
				' first time. The new empty table ensures the key lookup below never hits Nothing.
				If mFields Is Nothing Then
					mFields = New Hashtable()
					IIf(Nothing Is Fields, True, False)
				End If
				Return mFields(key)
			End Get
		End Property

		Public ReadOnly Property Versions() As ItemVersionCollection2
			Get
				Try
					' History exists only for the SharePoint2007 family; other families always get
					' Nothing. The collection is kept even if the request throws, so a failed
					' fetch is not repeated.
					If mVersions Is Nothing And Context.SiteContext.Family = SPVersionFamily.SharePoint2007 Then
						mVersions = New ItemVersionCollection2(Me)
						Context.RequestManager.ExecuteRequest(RequestType.CollectFolderVersions, mVersions, False)
						' The three follow-up loads run in this order and only when at least one
						' version came back.
						If mVersions.Count > 0 Then
							mVersions.LoadCurrentVersion()
							mVersions.LoadVersionNumbers()
							mVersions.ApplyFieldVersions()
						End If
					End If
				Catch ex As Exception
					Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.TextAt2728Len16(), ex.Message)
				End Try
				Return mVersions
			End Get
		End Property

		Public ReadOnly Property ObjectType() As RemoteObjectType
			Get
				Dim typeValue As String = String.Empty
				Dim result As RemoteObjectType = RemoteObjectType.Unknown
				' Requires mElement, which only ParseElement sets. The type text comes from the
				' type attribute if present; otherwise it falls back to one of two fixed values,
				' and the SharePoint2003 family always gets the primary one.
				If mElement.HasAttribute(Decompressor.ObjectTypeAttribute()) Then
					typeValue = mElement.Attributes(Decompressor.ObjectTypeAttribute()).Value
				ElseIf mElement.HasAttribute(Decompressor.SecondaryTypeAttribute()) Then
					typeValue = Decompressor.PrimaryTypeValue()
				Else
					typeValue = Decompressor.SecondaryTypeValue()
					If Context.SiteContext.Family = SPVersionFamily.SharePoint2003 Then
						typeValue = Decompressor.PrimaryTypeValue()
					End If
				End If
				' A folder suffix wins over the list template; otherwise template 1 means a file
				' and any other template means a list item.
				If typeValue.EndsWith(Decompressor.FolderTypeSuffix()) Then
					result = RemoteObjectType.Folder
				ElseIf ParentList.ListTemplate = 1 Then
					result = RemoteObjectType.File
				Else
					result = RemoteObjectType.ListItem
				End If
				Return result
			End Get
		End Property

		Public ReadOnly Property Id() As Integer
			Get
				Return mId
			End Get
		End Property

		Public ReadOnly Property Created() As DateTime
			Get
				' The SharePoint2003 branch parses as invariant UTC text, and the other branch
				' uses the list's language culture, the same culture ParseElement formats dates
				' with. A failed TryParse leaves MinValue, so the next call tries again; an
				' exception instead caches the current UTC time.
				If DateTime.Compare(mCreated, DateTime.MinValue) = 0 Then
					Dim values As Hashtable = Nothing
					Try
						values = Fields
						If values IsNot Nothing Then
							If Context.SiteContext.Family = SPVersionFamily.SharePoint2003 AndAlso values.ContainsKey(Decompressor.TextAt23986Len36()) Then
								DateTime.TryParse(CStr(values(Decompressor.TextAt23986Len36())), CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal Or DateTimeStyles.AssumeUniversal, mCreated)
							ElseIf values.ContainsKey(Decompressor.TextAt5948Len14()) Then
								Dim culture As New CultureInfo(ParentList.LanguageCode, False)
								DateTime.TryParse(CStr(values(Decompressor.TextAt5948Len14())), culture, DateTimeStyles.None, mCreated)
							End If
						End If
					Catch ex As Exception
						Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.TextAt5940Len22(), ex.Message)
						mCreated = DateTime.UtcNow
					Finally
						values = Nothing
					End Try
				End If
				Return mCreated
			End Get
		End Property

		Public ReadOnly Property Modified() As DateTime
			Get
				' Same lookup as Created, using the modified keys: a failed parse is retried on
				' the next access, and an exception caches the current UTC time.
				If DateTime.Compare(mModified, DateTime.MinValue) = 0 Then
					Dim values As Hashtable = Nothing
					Try
						values = Fields
						If values IsNot Nothing Then
							If Context.SiteContext.Family = SPVersionFamily.SharePoint2003 AndAlso values.ContainsKey(Decompressor.ModifiedKeyLegacy()) Then
								DateTime.TryParse(CStr(values(Decompressor.ModifiedKeyLegacy())), CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal Or DateTimeStyles.AssumeUniversal, mModified)
							ElseIf values.ContainsKey(Decompressor.ModifiedKey()) Then
								Dim culture As New CultureInfo(ParentList.LanguageCode, False)
								DateTime.TryParse(CStr(values(Decompressor.ModifiedKey())), culture, DateTimeStyles.None, mModified)
							End If
						End If
					Catch ex As Exception
						Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.TextAt37126Len24(), ex.Message)
						mModified = DateTime.UtcNow
					Finally
						values = Nothing
					End Try
				End If
				Return mModified
			End Get
		End Property

		Public ReadOnly Property CreatedBy() As String
			Get
				' A value that does not contain the resolved-user marker is treated as still
				' unresolved and passed through GetUserName for a display name. A missing author
				' key leaves the field empty, so the lookup repeats on each call.
				If mCreatedBy = String.Empty Then
					Dim values As Hashtable = Nothing
					Try
						values = Fields
						If values IsNot Nothing AndAlso values.ContainsKey(Decompressor.AuthorKey()) Then
							mCreatedBy = values(Decompressor.AuthorKey()).ToString()
							If Not mCreatedBy.Contains(Decompressor.ResolvedUserMarker()) Then
								mCreatedBy = Context.GetUserName(mCreatedBy, UserNameQueryType.DisplayName)
							End If
						End If
					Catch ex As Exception
						Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.AuthorKey(), ex.Message)
						mCreatedBy = ""
					Finally
						values = Nothing
					End Try
				End If
				Return mCreatedBy
			End Get
		End Property

		Public ReadOnly Property ModifiedBy() As String
			Get
				' Mirrors CreatedBy for the editor field, with the same resolution and retry
				' behavior.
				If mModifiedBy = String.Empty Then
					Dim values As Hashtable = Nothing
					Try
						values = Fields
						If values IsNot Nothing AndAlso values.ContainsKey(Decompressor.EditorKey()) Then
							mModifiedBy = values(Decompressor.EditorKey()).ToString()
							If Not mModifiedBy.Contains(Decompressor.ResolvedUserMarker()) Then
								mModifiedBy = Context.GetUserName(mModifiedBy, UserNameQueryType.DisplayName)
							End If
						End If
					Catch ex As Exception
						Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.EditorLogMessage(), ex.Message)
						mModifiedBy = ""
					Finally
						values = Nothing
					End Try
				End If
				Return mModifiedBy
			End Get
		End Property

		Public ReadOnly Property Title() As String
			Get
				' A missing key leaves Nothing and the lookup repeats next time; an exception
				' stores an empty string, which stops further attempts.
				If mTitle Is Nothing Then
					Dim values As Hashtable = Nothing
					Try
						values = Fields
						If values IsNot Nothing AndAlso values.ContainsKey(Decompressor.TitleKey()) Then
							mTitle = values(Decompressor.TitleKey()).ToString()
						End If
					Catch ex As Exception
						Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.TitleLogMessage(), ex.Message)
						mTitle = ""
					Finally
						values = Nothing
					End Try
				End If
				Return mTitle
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				' Same caching rules as Title, using the description key.
				If mDescription Is Nothing Then
					Dim values As Hashtable = Nothing
					Try
						values = Fields
						If values IsNot Nothing AndAlso values.ContainsKey(Decompressor.DescriptionKey()) Then
							mDescription = values(Decompressor.DescriptionKey()).ToString()
						End If
					Catch ex As Exception
						Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.DescriptionLogMessage(), ex.Message)
						mDescription = ""
					Finally
						values = Nothing
					End Try
				End If
				Return mDescription
			End Get
		End Property

		Public ReadOnly Property Comment() As String
			Get
				' Same caching rules as Title, using the comment key.
				If mComment Is Nothing Then
					Dim values As Hashtable = Nothing
					Try
						values = Fields
						If values IsNot Nothing AndAlso values.ContainsKey(Decompressor.CommentKey()) Then
							mComment = values(Decompressor.CommentKey()).ToString()
						End If
					Catch ex As Exception
						Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.DescriptionLogMessage(), ex.Message)
						mComment = ""
					Finally
						values = Nothing
					End Try
				End If
				Return mComment
			End Get
		End Property

		Public ReadOnly Property Exists() As Boolean
			Get
				' VerifyStatus runs on every read, so while the status is NotVerified this can
				' start a server request.
				VerifyStatus()
				Return mExists
			End Get
		End Property

		Public ReadOnly Property Version() As System.Version
			Get
				' VerifyStatus refreshes mVersion from the raw table before the version text is
				' cleaned and parsed.
				VerifyStatus()
				Return PermissionParser.ParseVersion(mVersion.Replace(Decompressor.VersionTrimText(), ""))
			End Get
		End Property

		Public ReadOnly Property HasQueryParams() As Object
			Get
				Return _queryParams IsNot Nothing AndAlso _queryParams.Keys.Count > 0
			End Get
		End Property

		Public ReadOnly Property TimeVerified() As DateTime
			Get
				' MinValue signals that no verified load has happened since creation, ResetStatus
				' or Delete.
				If mStatus = RemoteObjectStatus.NotVerified Then
					Return DateTime.MinValue
				End If
				Return mTimeVerified
			End Get
		End Property
#End Region

#Region "Methods"
		Public Function ExistsAt(ByVal relativeUrl As String) As Boolean
			' Both this item's path and the target are made relative to the list before the
			' authenticator posts them together against the web URL.
			Return Context.RequestManager.Authenticator.PostEncodedPair(Context.Url, ToRelativePath(Path), ToRelativePath(relativeUrl))
		End Function

		Public Function ExistsSibling(ByVal siblingName As String) As Boolean
			Dim currentPath As String = Path
			Dim siblingPath, trimmedPath As String
			' Everything after the last path separator is replaced by siblingName. If the path has
			' no separator, LastIndexOf returns -1, the cut falls at 0, and only the bare sibling
			' name is checked.
			trimmedPath = currentPath.TrimEnd("/"c)
			siblingPath = trimmedPath.Substring(0, trimmedPath.LastIndexOf(Decompressor.PathSeparator()) + 1) & siblingName
			Return ExistsAt(siblingPath)
		End Function

		Public Function Delete() As Boolean
			' On success the cached state is marked stale: NotVerified makes RawFields refetch,
			' and clearing mFields and mFieldsLoaded makes Fields reload on next use.
			If Context.RequestManager.Authenticator.SubmitListRequest(Context.Url, ToRelativePath(Path)) Then
				mStatus = RemoteObjectStatus.NotVerified
				mExists = False
				mFields = Nothing
				mFieldsLoaded = False
				Return True
			End If
			Return False
		End Function

		Public Function SetQueryParam(ByVal key As String, ByVal value As String) As String
			If _queryParams Is Nothing Then
				_queryParams = New NameValueCollection()
			End If
			' Set replaces any earlier value for the same key, so staging a field twice sends only
			' the last value.
			_queryParams.Set(key, value)
		End Function

		''' <summary>
		''' Builds one list-item method from the staged parameters and sends it through
		''' UpdateListItems. Any failure surfaces as an AreaException, so when the function returns,
		''' it returns True.
		''' </summary>
		Public Function Update() As Boolean
			Dim errorMessage As String
			Dim method As New XMethodListItem()
			Dim success As Boolean = True
			errorMessage = String.Empty
			Try
				If _queryParams IsNot Nothing Then
					' An existing item is updated under its current ID taken from Fields; a new
					' item gets the new-command value in the ID field, so that field is always
					' added first.
					method.ID = CInt(Decompressor.MethodId())
					If Exists Then
						method.Cmd = Decompressor.UpdateCommand()
						method.Field.Add(New XFieldListItem(Decompressor.IdFieldName(), CStr(Fields(Decompressor.IdFieldName()))))
					Else
						method.Cmd = Decompressor.NewCommand()
						method.Field.Add(New XFieldListItem(Decompressor.IdFieldName(), Decompressor.NewCommand()))
					End If
					' A key that fails to convert is logged and skipped, and the remaining keys
					' are still sent.
					For Each key As String In _queryParams.Keys
						Try
							method.Field.Add(New XFieldListItem(key, _queryParams(key)))
						Catch ex As Exception
							Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.UpdateLogMessage(), Decompressor.FieldErrorFormat(), key, ex.Message)
						End Try
					Next
				End If
			Catch ex As Exception
				Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.UpdateLogMessage(), ex.Message)
			End Try

			' The ID field alone gives a count of 1, so a count above 1 means at least one staged
			' value. For example, after ClearQueryParams the count is 1, no request is made, and
			' True is returned with a logged message.
			If method.Field.Count > 1 Then
				Try
					Dim response As XmlElement = RequestManager.Collector.UpdateListItems(Context.Url, Folder.FullPath, ParentList.Id.ToString(), CStr(ParentList.Version), method)
					If response IsNot Nothing Then
						Dim resultNode As XmlElement = Nothing
						Dim codeNode As XmlElement = Nothing
						Dim messageNode As XmlElement = Nothing
						Dim lastNode As XmlElement = Nothing
						Try
							' The response's first child is the result node: its first child
							' carries the code and its last child the returned row. If either is
							' missing, parsing is skipped and success is left unchanged.
							resultNode = CType(response.FirstChild, XmlElement)
							If resultNode IsNot Nothing Then
								codeNode = CType(resultNode.FirstChild, XmlElement)
								lastNode = CType(resultNode.LastChild, XmlElement)
								If codeNode Is Nothing OrElse lastNode Is Nothing Then
									GoTo ParseDone
								End If
								If codeNode.InnerText = Decompressor.SuccessCode() Then
									' On the success code the returned row is parsed back in,
									' refreshing path, id and both field tables from the server's
									' copy.
									ParseElement(lastNode)
								Else
									success = False
									messageNode = CType(codeNode.NextSibling, XmlElement)
									' The detailed error is raised only when the message node
									' directly follows the code and is also the last child. That
									' AreaException is caught by the handler below, which records
									' its message for the final throw.
									If messageNode IsNot Nothing AndAlso messageNode Is lastNode Then
										Dim errorCode As String = codeNode.InnerText
										Dim errorText As String = messageNode.InnerText
										Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.UpdateLogMessage(), Decompressor.ResponseErrorText(), codeNode.OuterXml)
										Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.UpdateLogMessage(), Decompressor.ResponseErrorText(), messageNode.OuterXml)
										Throw New AreaException(String.Format(Decompressor.UpdateErrorFormat(), errorText, errorCode))
									End If
								End If
							Else
								success = False
								errorMessage = Decompressor.NoResponseMessage()
								Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.UpdateLogMessage(), Decompressor.ResponseErrorText(), response.OuterXml)
							End If
ParseDone:
						Catch ex As Exception
							success = False
							errorMessage = ex.Message
							Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.UpdateLogMessage(), Decompressor.UpdateFailedText(), response.OuterXml, ex.Message)
						End Try
					End If
				Catch ex As AreaException
					Throw
				Catch ex As Exception
					success = False
					errorMessage = Decompressor.UpdateFailedMessage()
					Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.UpdateLogMessage(), Decompressor.UpdateFailedText(), ex.Message)
				End Try
			Else
				success = True
				errorMessage = Decompressor.NothingToUpdateMessage()
				Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.UpdateLogMessage(), Decompressor.UpdateFailedText(), errorMessage)
			End If

			If Not success Then
				Throw New AreaException(errorMessage)
			End If
			Return success
		End Function

		''' <summary>
		''' Serializes the staged changes as an update batch rooted at elementName. It returns
		''' Nothing for items that do not exist, when no parameters were ever set, or on error.
		''' Unlike Update, no ID field is added.
		''' </summary>
		Public Function BuildBatchXml(ByVal elementName As String) As XmlElement
			Dim batch As XBatchListItem = Nothing
			Dim result As XmlElement
			Dim method As New XMethodListItem()
			result = Nothing
			Try
				' Exists triggers VerifyStatus, which may load the raw table from the server
				' first.
				If Exists And Not (_queryParams Is Nothing) Then
					method.ID = CInt(Decompressor.MethodId())
					method.Cmd = Decompressor.UpdateCommand()
					For Each key As String In _queryParams.Keys
						Try
							method.Field.Add(New XFieldListItem(key, _queryParams(key)))
						Catch ex As Exception
							Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.UpdateLogMessage(), Decompressor.FieldErrorFormat(), key, ex.Message)
						End Try
					Next
					batch = New XBatchListItem()
					batch.ListVersion = ParentList.Version
					batch.Method = method
					result = CType(ObjectSerializer(Of XBatchListItem).ToXmlElement(batch, elementName), XmlElement)
				End If
			Catch ex As Exception
				Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.UpdateLogMessage(), ex.Message)
			End Try
			Return result
		End Function

		Friend Sub LoadProperties()
			Try
				mTimeVerified = DateTime.Now
				Dim relativePath As String = ToRelativePath(Path)
				' GetPairs is given the table that RawFields has just created and fills it; its
				' result alone decides between Verified and Error.
				If Context.RequestManager.Authenticator.GetPairs(Context.Url, relativePath, mRawFields) Then
					mStatus = RemoteObjectStatus.Verified
				Else
					mStatus = RemoteObjectStatus.Error
				End If
			Catch ex As Exception
				mStatus = RemoteObjectStatus.Error
				Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.LoadPropertiesLogMessage(), ex.Message)
			End Try
		End Sub

		Friend Sub LoadFieldValues()
			Dim handler As CollectHandler
			Try
				' Creating the handler is the whole load: its OnCollect passes the collected node
				' to ParseElement, which refills mFields.
				handler = New CollectHandler(Me)
			Catch ex As Exception
				Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.LoadFieldsLogMessage(), ex.Message)
			Finally
				handler = Nothing
			End Try
		End Sub

		Friend Shared Function GetVersionFamilyName(ByVal familyId As Integer) As String
			' Family ids 0 to 4 map to fixed names; any other id comes back as its digits, so 7
			' gives "7".
			Select Case familyId
				Case 0
					Return Decompressor.FamilyName0()
				Case 1
					Return Decompressor.FamilyName1()
				Case 2
					Return Decompressor.FamilyName2()
				Case 3
					Return Decompressor.FamilyName3()
				Case 4
					Return Decompressor.FamilyName4()
				Case Else
					Return CStr(familyId)
			End Select
		End Function

		Private Sub ResetNames()
			mName = String.Empty
			mPath = String.Empty
		End Sub

		''' <summary>
		''' Reads identity attributes first, then converts every field of the parent list into both
		''' tables. Each field of the list gets an entry in mFields, holding an empty string when
		''' the element lacks that attribute.
		''' </summary>
		Friend Sub ParseElement(ByVal element As XmlElement)
			mElement = element
			If element.HasAttribute(Decompressor.PathAttribute()) Then
				mPath = element.Attributes(Decompressor.PathAttribute()).Value
				' Text after the first "#" is kept and prefixed with the separator. Without a "#",
				' IndexOf returns -1, the +1 makes it 0, and the whole value is kept.
				mPath = Decompressor.PathSeparator() & mPath.Substring(mPath.IndexOf("#"c) + 1)
			ElseIf element.HasAttribute(Decompressor.AltPathAttribute()) Then
				mPath = element.Attributes(Decompressor.AltPathAttribute()).Value
			End If
			If element.HasAttribute(Decompressor.NameAttribute()) Then
				mName = element.Attributes(Decompressor.NameAttribute()).Value
				mName = mName.Substring(mName.IndexOf("#"c) + 1)
			ElseIf element.HasAttribute(Decompressor.AltNameAttribute()) Then
				mName = element.Attributes(Decompressor.AltNameAttribute()).Value
			ElseIf element.HasAttribute(Decompressor.FallbackNameAttribute()) Then
				mName = element.Attributes(Decompressor.FallbackNameAttribute()).Value
			End If
			If element.HasAttribute(Decompressor.DisplayNameAttribute()) Then
				mDisplayName = element.Attributes(Decompressor.DisplayNameAttribute()).Value
			ElseIf element.HasAttribute(Decompressor.AltPathAttribute()) Then
				mDisplayName = element.Attributes(Decompressor.AltPathAttribute()).Value
			ElseIf element.HasAttribute(Decompressor.FallbackDisplayNameAttribute()) Then
				mDisplayName = element.Attributes(Decompressor.FallbackDisplayNameAttribute()).Value
			End If
			If element.HasAttribute(Decompressor.TypeIdAttribute()) Then
				mTypeId = element.Attributes(Decompressor.TypeIdAttribute()).Value
				mTypeId = mTypeId.Substring(mTypeId.IndexOf(Decompressor.TypeIdSeparator()) + 1)
			End If
			If element.HasAttribute(Decompressor.VersionAttribute()) Then
				mVersion = element.Attributes(Decompressor.VersionAttribute()).Value
			End If
			If element.HasAttribute(Decompressor.IdAttribute()) Then
				' CInt throws on a non-numeric id attribute, and that exception is not caught
				' here.
				mId = CInt(element.Attributes(Decompressor.IdAttribute()).Value)
			End If
			If mFields Is Nothing Then
				mFields = New Hashtable()
			Else
				mFields.Clear()
			End If
			' Reading RawFields ensures mRawFields exists, loading it if the status is
			' NotVerified, before the loop below writes straight into it.
			IIf(RawFields Is Nothing, True, False)
			If Context.SiteContext.Family = SPVersionFamily.SharePoint2003 Then
				' For the SharePoint2003 family the path is rebuilt from the root folder and the
				' id, replacing any path read from the attributes above.
				mPath = ParentList.RootFolder.FullPath & Decompressor.PathSeparator() & mId & Decompressor.ItemPathSuffix()
			End If

			For Each field As SharePointField In ParentList.Fields
				Try
					Dim attributeName As String = HttpUtility.HtmlDecode(Decompressor.FieldAttributePrefix() & field.InternalName)
					Dim encodedName As String = EncodingHelpers.EncodeFieldName(field.InternalName)
					' A placeholder key is added first, so a field whose conversion throws still
					' appears in mFields with a Nothing value.
					If Not mFields.ContainsKey(field.InternalName) Then
						mFields.Add(field.InternalName, Nothing)
					End If
					If element.HasAttribute(attributeName) Then
						' The template attribute holds a number, which is replaced by the list's
						' template name in both tables.
						If attributeName = Decompressor.TemplateAttribute() Then
							Dim templateValue As String = element.Attributes(attributeName).Value
							mFields(field.InternalName) = ParentList.GetTemplateName(CInt(templateValue))
							mRawFields(encodedName) = ParentList.GetTemplateName(CInt(templateValue))
						Else
							Dim fieldType As String = field.Type
							Dim value As String = element.Attributes(attributeName).Value
							Select Case fieldType
								Case Decompressor.NoteType()
									' A non-empty raw value takes precedence over the attribute,
									' after both line-break forms are replaced with the same
									' replacement text.
									mFields(field.InternalName) = value
									If RawFields IsNot Nothing Then
										Dim rawKey As String = EncodingHelpers.EncodeFieldName(field.InternalName)
										If RawFields.ContainsKey(rawKey) Then
											Dim rawValue As String = CStr(RawFields(rawKey))
											If rawValue IsNot Nothing AndAlso rawValue <> String.Empty Then
												rawValue = rawValue.Replace(Decompressor.LineBreakText(), Decompressor.LineBreakReplacement())
												rawValue = rawValue.Replace(Decompressor.AltLineBreakText(), Decompressor.LineBreakReplacement())
												RawFields(rawKey) = rawValue
												mFields(field.InternalName) = rawValue
											End If
										End If
									End If
								Case Decompressor.DateTimeType()
									' Dates are parsed and then re-formatted in the list's
									' language culture, the same culture Created and Modified use
									' when they parse. For SharePoint2007 the modified field is
									' also copied to a separate key.
									value = StripTypePrefix(value)
									Dim dateValue As DateTime = ServiceClient.ParseDateTime(value)
									Dim culture As New CultureInfo(ParentList.LanguageCode, False)
									mFields(field.InternalName) = dateValue.ToString(culture.DateTimeFormat)
									If RawFields IsNot Nothing Then
										RawFields(EncodingHelpers.EncodeFieldName(field.InternalName)) = dateValue.ToString(culture.DateTimeFormat)
										If mList.Context.SiteContext.Family = SPVersionFamily.SharePoint2007 And field.InternalName.Equals(Decompressor.ModifiedKey(), StringComparison.InvariantCultureIgnoreCase) Then
											RawFields(Decompressor.ModifiedDateKey()) = dateValue.ToString(culture.DateTimeFormat)
										End If
									End If
								Case Decompressor.LinkType(), Decompressor.AltLinkType()
									' Link values have their leading segment stripped before being
									' stored in both tables.
									mFields(field.InternalName) = RemoteDocument.StripLeadingSegment(value)
									mRawFields(encodedName) = RemoteDocument.StripLeadingSegment(value)
								Case Decompressor.CalculatedType()
									value = StripTypePrefix(value)
									mFields(field.InternalName) = value
									' Calculated values lose their type prefix; those whose scope
									' is the date type are also re-formatted like date fields.
									If field.Scope = Decompressor.DateTimeType() Then
										Dim calculatedDate As DateTime = ServiceClient.ParseDateTime(value)
										Dim calculatedCulture As New CultureInfo(ParentList.LanguageCode, False)
										mFields(field.InternalName) = calculatedDate.ToString(calculatedCulture.DateTimeFormat)
										If RawFields IsNot Nothing Then
											RawFields(EncodingHelpers.EncodeFieldName(field.InternalName)) = calculatedDate.ToString(calculatedCulture.DateTimeFormat)
										End If
									End If
								Case Decompressor.UserType()
									' User values are resolved to names; for SharePoint2007 the
									' editor and author fields are also copied to their name keys.
									value = ResolveUserName(value)
									mFields(field.InternalName) = value
									If RawFields IsNot Nothing Then
										RawFields(EncodingHelpers.EncodeFieldName(field.InternalName)) = value
										If mList.Context.SiteContext.Family = SPVersionFamily.SharePoint2007 And field.InternalName.Equals(Decompressor.EditorKey(), StringComparison.InvariantCultureIgnoreCase) Then
											RawFields(Decompressor.EditorNameKey()) = value
										End If
										If mList.Context.SiteContext.Family = SPVersionFamily.SharePoint2007 And field.InternalName.Equals(Decompressor.AuthorKey(), StringComparison.InvariantCultureIgnoreCase) Then
											RawFields(Decompressor.AuthorNameKey()) = value
										End If
									End If
								Case Decompressor.UserMultiType()
									' Multi-user values keep only the numeric ids that resolve to
									' a name.
									value = ResolveLookupIds(value)
									mFields(field.InternalName) = value
									If RawFields IsNot Nothing Then
										RawFields(EncodingHelpers.EncodeFieldName(field.InternalName)) = value
									End If
								Case Decompressor.LookupType()
									value = RemoteDocument.EncodeLookupValue(value)
									mFields(field.InternalName) = value
									If RawFields IsNot Nothing Then
										RawFields(EncodingHelpers.EncodeFieldName(field.InternalName)) = value
										' For SharePoint2003 the legacy modified field is a
										' lookup, so it is mirrored into the modified-date key
										' here instead of in the date case.
										If mList.Context.SiteContext.Family = SPVersionFamily.SharePoint2003 And field.InternalName.Equals(Decompressor.ModifiedKeyLegacy(), StringComparison.InvariantCultureIgnoreCase) Then
											RawFields(Decompressor.ModifiedDateKey()) = value
										End If
									End If
								Case Decompressor.LookupMultiType()
									value = RemoteDocument.EncodeMultiValue(value)
									mFields(field.InternalName) = value
									If RawFields IsNot Nothing Then
										RawFields(EncodingHelpers.EncodeFieldName(field.InternalName)) = value
									End If
								Case Else
									' Other types are copied unchanged, and one named field is
									' also mirrored to a second raw key.
									mFields(field.InternalName) = value
									mRawFields(encodedName) = value
									If field.InternalName.Equals(Decompressor.SpecialFieldName(), StringComparison.InvariantCultureIgnoreCase) Then
										RawFields(Decompressor.SpecialFieldKey()) = value
									End If
							End Select
						End If
					Else
						mFields(field.InternalName) = String.Empty
						mRawFields(encodedName) = String.Empty
					End If
				Catch ex As Exception
					' Errors are logged per field, so one bad value does not stop the rest of the
					' loop.
					Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogCategory(), Decompressor.FieldLogMessage(), field.InternalName, ex.Message)
				End Try
			Next
		End Sub

		Public Shared Function StripTypePrefix(ByVal value As String) As String
			' Drops everything before the separator plus two characters from the separator's
			' start; with the separator at index 3 the result starts at index 5. A value without
			' the separator is returned unchanged.
			If value.IndexOf(Decompressor.ValueSeparator()) >= 0 Then
				value = value.Substring(value.IndexOf(Decompressor.ValueSeparator()) + 2)
			End If
			Return value
		End Function

		Public Shared Function TakeBeforeSeparator(ByVal value As String) As String
			' Keeps only the text before the first separator, or the whole value when there is
			' none.
			If value.IndexOf(Decompressor.ValueSeparator()) >= 0 Then
				value = value.Substring(0, value.IndexOf(Decompressor.ValueSeparator()))
			End If
			Return value
		End Function

		Public Shared Function RemoveNumericParts(ByVal value As String) As String
			Dim number As Integer
			Dim result As String
			Dim parts As String()
			' Empty pieces are dropped and integer pieces removed. Each remaining piece is
			' followed by the list separator, so a non-empty result ends with one and an
			' all-numeric input gives an empty string.
			parts = value.Split(New String() {Decompressor.ValueSeparator()}, StringSplitOptions.RemoveEmptyEntries)
			result = String.Empty
			For Each part As String In parts
				If Not Integer.TryParse(part, number) Then
					result = result & part & Decompressor.ListSeparator()
				End If
			Next
			Return result
		End Function

		Public Function ResolveUserName(ByVal value As String) As String
			Dim userId As String = String.Empty
			Dim userName As String = String.Empty
			userId = TakeBeforeSeparator(value)
			userName = StripTypePrefix(value)
			' The id part is used only when it is not blank and the server returns a non-empty
			' name; otherwise the text after the separator is kept, or the whole value when there
			' is no separator.
			If userId.Trim() <> String.Empty Then
				Dim resolvedName As String = ParentList.Context.GetUserName(userId)
				If resolvedName IsNot Nothing AndAlso resolvedName <> String.Empty Then
					userName = resolvedName
				End If
			End If
			Return userName
		End Function

		Public Function ResolveLookupIds(ByVal value As String) As String
			Dim number As Integer
			Dim result As String
			Dim parts As String()
			Dim resolvedName As String
			parts = value.Split(New String() {Decompressor.ValueSeparator()}, StringSplitOptions.RemoveEmptyEntries)
			result = String.Empty
			For Each part As String In parts
				' The inverse of RemoveNumericParts: only integer pieces are kept, each is
				' resolved to a user name, and ids that resolve to nothing are dropped. Each name
				' is followed by the list separator.
				If Integer.TryParse(part, number) Then
					resolvedName = ParentList.Context.GetUserName(CStr(number))
					If resolvedName IsNot Nothing AndAlso resolvedName <> String.Empty Then
						result = result & resolvedName & Decompressor.ListSeparator()
					End If
				End If
			Next
			Return result
		End Function

		Protected Overridable Sub Dispose(ByVal disposing As Boolean)
			' Managed state is released once; mDisposed is set even when disposing is False, so
			' later calls do nothing.
			If Not mDisposed Then
				If disposing Then
					If mFields IsNot Nothing Then
						mFields.Clear()
						mFields = Nothing
					End If
					If mRawFields IsNot Nothing Then
						mRawFields.Clear()
						mRawFields = Nothing
					End If
					If mVersions IsNot Nothing Then
						mVersions.Dispose()
						mVersions = Nothing
					End If
					mList = Nothing
					mFolder = Nothing
					mElement = Nothing
				End If
			End If
			mDisposed = True
		End Sub

		Public Sub Dispose() Implements IDisposable.Dispose
			Dispose(True)
			GC.SuppressFinalize(Me)
		End Sub

		Public Sub ResetStatus() Implements IStatusVerifiable.ResetStatus
			' Marks both tables stale, so the next RawFields or Fields access reloads from the
			' server.
			mStatus = RemoteObjectStatus.NotVerified
			mFieldsLoaded = False
		End Sub

		Public Sub VerifyStatus() Implements IStatusVerifiable.VerifyStatus
			' For SharePoint2003 existence means fields are loaded and the id is not 0. Other
			' families rely on a raw-table load that did not end in Error.
			If Context.SiteContext.Family = SPVersionFamily.SharePoint2003 Then
				If Fields IsNot Nothing AndAlso Id <> 0 Then
					mExists = True
				End If
			ElseIf RawFields IsNot Nothing AndAlso mStatus <> RemoteObjectStatus.Error Then
				mExists = True
				' The version is refreshed only when the type id key is present, falling back to a
				' default when the version key is missing.
				If mRawFields.ContainsKey(Decompressor.TypeIdKey()) Then
					mTypeId = CStr(mRawFields(Decompressor.TypeIdKey()))
					If mRawFields.ContainsKey(Decompressor.VersionKey()) Then
						mVersion = CStr(mRawFields(Decompressor.VersionKey()))
					Else
						mVersion = Decompressor.DefaultVersion()
					End If
				End If
			Else
				mExists = False
			End If
		End Sub

		Public Sub ClearQueryParams()
			' Leaves an empty collection rather than Nothing, so Update still adds the ID field
			' but then finds nothing else to send.
			If _queryParams IsNot Nothing Then
				_queryParams.Clear()
			Else
				_queryParams = New NameValueCollection()
			End If
		End Sub

		Private Function ToRelativePath(ByVal fullPath As String) As String
			Dim result As String = fullPath
			' A path that starts with the list's localized name, ignoring case, loses that prefix,
			' then one leading separator character. With a four-character list name, the first
			' four characters are cut before the separator check.
			If fullPath.StartsWith(ParentList.LocalizedName, StringComparison.InvariantCultureIgnoreCase) Then
				result = fullPath.Substring(mList.LocalizedName.Length)
			End If
			If result.StartsWith(Decompressor.PathSeparator()) Then
				result = result.Substring(1)
			End If
			Return result
		End Function
#End Region

		Partial Friend Class CollectHandler
			Implements IPrepareCollectable

			''' <summary>
			''' The item being loaded; OnCollect writes the collected node back into it.
			''' </summary>
			Private mOwner As RemoteObject2
			Private mQuery As HistoryOptions

			Friend Sub New(ByVal owner As RemoteObject2)
				mOwner = owner
				Initialize()
			End Sub

			Public Sub OnPrepareCollect() Implements IPrepareCollectable.OnPrepareCollect
			End Sub

			''' <summary>
			''' The result must be a CollectItem, otherwise the cast throws; its node is parsed into
			''' the owner, replacing the owner's field values.
			''' </summary>
			Public Sub OnCollect(ByVal result As CollectResult) Implements ICollectBase.OnCollect
				Dim element As XmlElement
				Dim item As CollectItem = CType(result, CollectItem)
				element = item.Node
				mOwner.ParseElement(element)
			End Sub

			Public ReadOnly Property RelativeUrl() As String Implements IPrepareCollectable.RelativeUrl
				Get
					' Collection targets the folder containing the item: the path up to its last
					' separator, made relative to the list. A path without a separator yields an
					' empty string.
					If mOwner.Path.LastIndexOf(Decompressor.PathSeparator()) > -1 Then
						Dim parentPath As String = mOwner.Path.Substring(0, mOwner.Path.LastIndexOf(Decompressor.PathSeparator()))
						Dim relativePath As String = mOwner.ToRelativePath(parentPath)
						Return relativePath
					End If
					Return String.Empty
				End Get
			End Property

			Public ReadOnly Property ViewGuid() As Guid Implements IPrepareCollectable.ViewGuid
				Get
					' The local is never assigned, so a default-valued Guid is always returned.
					Dim viewId As Guid
					Return viewId
				End Get
			End Property

			Public ReadOnly Property ViewQuery() As HistoryOptions Implements IPrepareCollectable.ViewQuery
				Get
					Return mQuery
				End Get
			End Property

			Public ReadOnly Property ListGuid() As Guid Implements ICollectBase.ListGuid
				Get
					Return mOwner.ParentList.Id
				End Get
			End Property

			Public ReadOnly Property Url() As String Implements ICollectBase.Url
				Get
					Return mOwner.ParentList.Context.Url
				End Get
			End Property

			Public ReadOnly Property CollectFolderOnly() As Boolean Implements IPrepareCollectable.CollectFolderOnly
				Get
					' Returns False, so the collection covers items as well as folders.
					Return False
				End Get
			End Property
		End Class

	End Class

End Namespace
