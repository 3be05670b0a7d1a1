Imports System.Globalization
Imports System.Xml
Imports App.Resources
Imports App.SharePoint.Sync
Imports App.Text
Imports Logging
Imports Pelvera.Office.SharePoint.Remoting.Schema

Namespace App.VersionHistory
	''' <summary>
	''' Class to represent the collection of version objects of an item
	''' </summary>
	''' <remarks></remarks>
	Public Class ItemVersionCollection2
		Inherits System.Collections.CollectionBase
		Implements IItemCollection, IDisposable

		#Region "Private Members"

		Private _parent As RemoteObject2
		Private _disposed As Boolean = False

		#End Region

		#Region "Constructor"

		''' <summary>
		''' Function to initialize a new instance of the collection.
		''' </summary>
		''' <param name="web">The item whose versions the collection holds.</param>
		''' <remarks></remarks>
		Friend Sub New(ByVal web As RemoteObject2)
			_parent = web
		End Sub

		#End Region

		#Region "Public Members"

		''' <summary>
		''' Read-only property to get a version object of the collection.
		''' </summary>
		''' <value>The version at the given index.</value>
		''' <returns>A version object.</returns>
		''' <remarks></remarks>
		Default Public ReadOnly Property Item(ByVal index As Integer) As UserProfile
			Get
				' Throws if the index is out of range or the entry is not a UserProfile.
				Return DirectCast(InnerList(index), UserProfile)
			End Get
		End Property

		''' <summary>
		''' Read-only property to get the id of the parent list
		''' </summary>
		Public ReadOnly Property ListGuid() As Guid Implements IItemCollection.ListGuid
			Get
				Return _parent.ParentList.Id
			End Get
		End Property

		''' <summary>
		''' Read-only property to get the url of the parent list
		''' </summary>
		Public ReadOnly Property ServerRelativeUrl() As String Implements IItemCollection.ServerRelativeUrl
			Get
				Return _parent.ParentList.LocalizedName
			End Get
		End Property

		''' <summary>
		''' Read-only property to get the relative url of the item
		''' </summary>
		Public ReadOnly Property RelativeUrl() As String Implements IItemCollection.RelativeUrl
			Get
				Return _parent.Path
			End Get
		End Property

		''' <summary>
		''' Read-only property to get the id of the item
		''' </summary>
		Public ReadOnly Property ItemID() As Integer Implements IItemCollection.ItemID
			Get
				Return _parent.Id
			End Get
		End Property

		''' <summary>
		''' Read-only property to get the url of the site
		''' </summary>
		Public ReadOnly Property Url() As String Implements IItemCollection.Url
			Get
				Return _parent.Context.Url
			End Get
		End Property

		#End Region

		#Region "ICollector Members"

		''' <summary>
		''' Function that is invoked when XML document is parsed
		''' </summary>
		''' <param name="result"></param>
		''' <remarks></remarks>
		Public Sub OnCollect(ByVal result As CollectResult) Implements IItemCollection.OnCollect
			' The cast is outside the Try block, so a result that is not a CollectedItem throws to
			' the caller instead of being logged.
			Dim urlResult As CollectedItem = DirectCast(result, CollectedItem)
			Try
				' Only rows whose unique id attribute exists and does not start with the prefix
				' become versions. Other rows are ignored.
				If (urlResult.Node.HasAttribute(Decompressor.UniqueIdAttribute())) AndAlso Not urlResult.Node.Attributes(Decompressor.UniqueIdAttribute()).Value.StartsWith(Decompressor.UniqueIdPrefix()) Then
					InnerList.Add(New UserProfile(urlResult.Node, urlResult.Properties, _parent))
				End If
			Catch ex As Exception
				' Errors are logged and swallowed, so one bad row does not stop the rest of the
				' collection.
				Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.OnCollectErrorKey(), ex.Message)
			End Try
		End Sub

		#End Region

		#Region "Field Value - Document Versioning"

		''' <summary>
		''' This function is used to get the modified date from the field version datatable
		''' </summary>
		''' <param name="fieldVer">the field version data table</param>
		''' <param name="versionNumber">the version number of the file</param>
		''' <returns>the factual modified date</returns>
		''' <remarks></remarks>
		Friend Function GetVersionDate(ByVal fieldVer As DataTable, ByVal versionNumber As String) As DateTime
			Dim factualModifiedDate As DateTime = DateTime.MinValue
			Try
				Dim fieldVersionRows As ItemHistory.FieldVersionRow() = Nothing
				fieldVersionRows = DirectCast(fieldVer.[Select](Decompressor.VersionFilterPrefix() & versionNumber & Decompressor.QuoteSuffix()), ItemHistory.FieldVersionRow())
				' Zero matches, or more than one, give DateTime.MinValue. Callers use MinValue to
				' mean "no date found".
				If Not (fieldVersionRows Is Nothing) AndAlso fieldVersionRows.Length = 1 Then
					factualModifiedDate = CDate(fieldVersionRows(0)(Decompressor.ModifiedField()))
				End If

			Catch ex As Exception
				' Failures are logged, not thrown. The caller then sees MinValue, exactly as when
				' no row matches.
				Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.VersionDateErrorKey(), ex.Message)
			End Try
			Return factualModifiedDate
		End Function

		''' <summary>
		''' Function to set the modified date of the item and of each of its versions.
		''' </summary>
		''' <remarks></remarks>
		Friend Sub LoadItemHistory()

			Dim fieldVer As ItemHistory.FieldVersionDataTable = Nothing
			Dim xChildnodelist As IEnumerator
			Dim fieldName As String = Decompressor.InternalVersionField()
			Dim currentWeb As SharePointWeb = Nothing
			Dim nameNode As XmlElement = Nothing

			Try

				currentWeb = Me._parent.Context
				' The item id is read from the item's own id field and converted with CInt. A
				' value that is not numeric throws, and that exception is logged below.
				nameNode = currentWeb.RequestManager.Collector.GetVersionCollection(currentWeb.Url, _parent.ParentList.Id, CInt(_parent(Decompressor.IdField()).ToString()), fieldName)

			Catch ex As AreaException
				Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.ItemHistoryRemoteErrorKey(), ex.InnerException.Message)
			Catch ex As Exception
				Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.ItemHistoryErrorKey(), ex.Message)
			End Try

			' If the remote call failed, the node stays Nothing and no dates are written.
			If Not nameNode Is Nothing Then
				Dim objItem As UserProfile = Nothing
				Dim descent As Integer = -1
				Dim factualDate As DateTime = DateTime.Now
				Dim inputDate As DateTime = DateTime.Now
				Dim psField As Hashtable = Nothing
				Try
					fieldVer = New ItemHistory.FieldVersionDataTable()
					PopulateFieldVersionDataTable(fieldName, nameNode, fieldVer)

					' The item's date comes from the row whose version matches the item's own
					' Version. Each stored version is then matched by its own Version.
					factualDate = GetVersionDate(fieldVer, _parent.Version.ToString())
					If factualDate <> DateTime.MinValue Then
						psField = _parent.RawFields
						If Not (psField Is Nothing) Then
							' ApplyFieldVersions reads this key later to choose each field's past
							' value, so this method has to run first.
							psField(Decompressor.ModifiedDateTimeKey()) = factualDate
						End If
					Else
						Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.ItemHistoryErrorKey(), Decompressor.NullModifiedDateMessage())
					End If

					Try
						xChildnodelist = InnerList.GetEnumerator
						While xChildnodelist.MoveNext
							objItem = CType(xChildnodelist.Current, UserProfile)
							Try
								factualDate = GetVersionDate(fieldVer, objItem.Version.ToString)
								If factualDate <> DateTime.MinValue Then
									psField = objItem.Properties
									If Not psField Is Nothing Then
										psField(Decompressor.ModifiedDateTimeKey()) = factualDate
									End If
								Else
									Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.ItemHistoryErrorKey(), objItem.Version, Decompressor.NullVersionDateMessage())
								End If
							Catch ex As Exception
								Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.ItemHistoryErrorKey(), Decompressor.ItemHistoryErrorPrefix(), ex.Message, fieldName)
							End Try
						End While
					Finally
						If TypeOf xChildnodelist Is IDisposable Then
							TryCast(xChildnodelist, IDisposable).Dispose()
						End If
					End Try
				Catch ex As Exception
					Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.ItemHistoryErrorKey(), ex.Message, fieldName)
				Finally
					If Not fieldVer Is Nothing Then
						fieldVer.Dispose()
						fieldVer = Nothing
					End If
				End Try
			End If
		End Sub

		''' <summary>
		''' Function to store the current internal version of the item.
		''' </summary>
		''' <remarks></remarks>
		Friend Sub LoadCurrentVersion()
			Dim fieldName As String = Decompressor.InternalVersionField()
			Dim versionNode As XmlElement = Nothing
			Dim currentWeb As SharePointWeb = Nothing
			Try
				currentWeb = Me._parent.Context
				versionNode = currentWeb.RequestManager.Collector.GetVersionCollection(currentWeb.Url, _parent.ParentList.Id, CInt(_parent(Decompressor.IdField()).ToString()), fieldName)
				If Not versionNode Is Nothing Then
					' Only the first child node is read. The loop exits after one pass.
					For Each versionEntry As XmlElement In versionNode.ChildNodes
						Dim versionValue As String
						versionValue = CStr(IIf(Not (versionEntry.Attributes(Decompressor.InternalVersionField()).Value Is DBNull.Value), versionEntry.Attributes(Decompressor.InternalVersionField()).Value, ""))
						_parent.RawFields(Decompressor.CurrentVersionKey()) = versionValue
						Exit For
					Next
				End If
			Catch ex As AreaException
				Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.CurrentVersionRemoteErrorKey(), ex.InnerException.Message)
			Catch ex As Exception
				Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.CurrentVersionErrorKey(), ex.Message)
			End Try
		End Sub

		''' <summary>
		''' This will get the prior values of each field both for the item and its versions
		''' </summary>
		''' <remarks></remarks>
		Friend Sub ApplyFieldVersions()
			Dim fieldVer As ItemHistory.FieldVersionDataTable = Nothing
			Dim currentWeb As SharePointWeb = Nothing
			Dim siteUrl As String = String.Empty
			Dim listInstance As PageSearcher = Nothing
			Dim listGuid As New System.Guid
			Dim tmp As String = String.Empty
			Dim ci As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture

			Dim oMeta As SharePointList = Nothing

			Dim name As String = String.Empty
			Dim itemid As String = String.Empty
			Dim nodeExt As XmlElement = Nothing
			Dim factualModifiedDate As DateTime
			Dim versionNumber As Integer = -1
			Dim ps As System.Collections.Hashtable = Nothing
			Try
				currentWeb = Me._parent.Context
				siteUrl = currentWeb.Url
				listInstance = Me._parent.Context.RequestManager.Collector

				oMeta = _parent.ParentList
				listGuid = oMeta.Id
				' Dates read back from the property sets are parsed with the thread culture, the
				' same culture CStr uses when it turns the stored DateTime into text.
				ci = System.Globalization.CultureInfo.CurrentCulture
				itemid = _parent(Decompressor.IdField()).ToString()


				For Each doc As SharePointField In oMeta.Fields
					nodeExt = Nothing
					name = EncodingHelpers.EncodeFieldName(doc.InternalName)

					Try
						' These three fields are skipped because LoadItemHistory,
						' LoadCurrentVersion and LoadVersionNumbers fill them from their own
						' queries.
						If (doc.InternalName = Decompressor.ModifiedField() Or doc.InternalName = Decompressor.InternalVersionField() Or doc.InternalName = Decompressor.VersionLabelField()) Then
							Continue For
						End If
						nodeExt = listInstance.GetVersionCollection(siteUrl, listGuid, CInt(itemid), doc.InternalName)
					Catch ex As AreaException
						Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.FieldHistoryRemoteErrorKey(), ex.InnerException.Message)
					Catch ex As Exception
						Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.FieldHistoryErrorKey(), ex.Message)
					End Try

					If Not nodeExt Is Nothing Then
						ps = Nothing
						versionNumber = -1
						factualModifiedDate = DateTime.Now
						Dim inputDate As DateTime = DateTime.Now
						Try

							' A new table is built for each field and disposed in Finally, so rows
							' from one field never take part in the next field's lookup.
							fieldVer = New ItemHistory.FieldVersionDataTable()
							PopulateFieldVersionDataTable(doc.InternalName, nodeExt, fieldVer)
							ps = _parent.RawFields
							' This relies on LoadItemHistory having already written the modified
							' date under ModifiedDateTimeKey. Without it, ContainsKey fails and no
							' past value is applied. The stored date is parsed with the thread
							' culture and treated as UTC.
							If Not ps Is Nothing AndAlso ps.ContainsKey(Decompressor.ModifiedDateTimeKey()) AndAlso DateTime.TryParse(CStr(ps(Decompressor.ModifiedDateTimeKey())), ci, DateTimeStyles.AdjustToUniversal Or DateTimeStyles.AssumeUniversal, factualModifiedDate) Then
								' Passing True picks the earliest row modified on or after this
								' version's date. An empty result leaves the existing value
								' untouched.
								tmp = GetVersion(factualModifiedDate, fieldVer, True)
								If Not String.IsNullOrEmpty(tmp) Then
									SetFieldValue(doc, ps, tmp)
								End If
							End If

							For Each objVersion As UserProfile In InnerList
								Try
									ps = objVersion.Properties
									If Not ps Is Nothing AndAlso ps.ContainsKey(Decompressor.ModifiedDateTimeKey()) AndAlso System.DateTime.TryParse(CStr(ps(Decompressor.ModifiedDateTimeKey())), ci, DateTimeStyles.AdjustToUniversal Or DateTimeStyles.AssumeUniversal, factualModifiedDate) Then

										tmp = GetVersion(factualModifiedDate, fieldVer, True)
										If Not String.IsNullOrEmpty(tmp) Then
											SetFieldValue(doc, ps, tmp)
										End If
									End If
								Catch ex As Exception
									Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.FieldVersionsErrorKey(), Decompressor.VersionItemErrorPrefix(), ex.Message, name)
								End Try
							Next
						Catch ex As Exception
							Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.FieldVersionsErrorKey(), ex.Message, doc.InternalName, name)
						Finally
							If Not fieldVer Is Nothing Then
								fieldVer.Dispose()
								fieldVer = Nothing
							End If
						End Try
					End If
				Next

			Catch ex As AreaException
				Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.FieldVersionsRemoteErrorKey(), ex.InnerException.Message)
			Catch ex As Exception
				Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.FieldVersionsErrorKey(), ex.Message)
			End Try

		End Sub

		''' <summary>
		''' Function to set the version label of the item and of each of its versions.
		''' </summary>
		''' <remarks></remarks>
		Friend Sub LoadVersionNumbers()
			Dim fieldName As String = Decompressor.VersionLabelField()
			Dim versionNode As XmlElement = Nothing
			Dim currentWeb As SharePointWeb = Nothing
			Try
				currentWeb = Me._parent.Context
				versionNode = currentWeb.RequestManager.Collector.GetVersionCollection(currentWeb.Url, _parent.ParentList.Id, CInt(_parent(Decompressor.IdField()).ToString()), fieldName)
			Catch ex As AreaException
				Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.VersionNumbersRemoteErrorKey(), ex.InnerException.Message)
			Catch ex As Exception
				Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.VersionNumbersErrorKey(), ex.Message)
			End Try

			Dim fieldVer As ItemHistory.FieldVersionDataTable = Nothing
			If Not versionNode Is Nothing Then
				Dim versionItem As UserProfile = Nothing
				Dim properties As Hashtable = Nothing
				Dim descent As Integer = -1
				Dim factualDate As DateTime = DateTime.Now
				Dim inputDate As DateTime = DateTime.Now
				Dim position As Integer
				Dim versionLabel As String
				Dim itemLabel As String
				Try
					fieldVer = New ItemHistory.FieldVersionDataTable()
					PopulateFieldVersionDataTable(fieldName, versionNode, fieldVer)
					properties = _parent.RawFields
					If Not properties Is Nothing Then
						Try
							' The item itself takes the row numbered with the node count, which is
							' the first child node, as numbered by PopulateFieldVersionDataTable.
							versionLabel = GetVersion(versionNode.ChildNodes.Count, fieldVer)
							If Not String.IsNullOrEmpty(versionLabel) Then
								properties(fieldName) = _parent.ParentList.GetTemplateName(CInt(versionLabel))
							End If
						Catch ex As Exception
							Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.VersionNumbersErrorKey(), Decompressor.VersionNumbersErrorPrefix(), ex.Message, fieldName)
						End Try
					End If
					' Stored versions are matched to rows 1, 2, 3 in list order, which is the
					' reverse of node order. With 3 nodes, InnerList(0) gets the last node's label
					' and the item gets the first node's label.
					position = 1
					For Each versionItem In InnerList
						Try
							properties = versionItem.Properties
							If Not properties Is Nothing Then
								itemLabel = GetVersion(position, fieldVer)
								If Not String.IsNullOrEmpty(itemLabel) Then
									properties(fieldName) = _parent.ParentList.GetTemplateName(CInt(itemLabel))
								End If
								' The position advances only for versions that have a property
								' set. A version with no properties does not use up a row, so the
								' next version takes that row instead.
								position = position + 1
							End If
						Catch ex As Exception
							Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.VersionNumbersErrorKey(), Decompressor.VersionItemErrorPrefix(), ex.Message, fieldName)
						End Try
					Next
				Catch ex As Exception
					Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.RemotingLogSource(), Decompressor.VersionNumbersErrorKey(), ex.Message, fieldName)
				Finally
					If Not fieldVer Is Nothing Then
						fieldVer.Dispose()
						fieldVer = Nothing
					End If
				End Try
			End If
		End Sub

		''' <summary>
		''' This function is used to selectively update the field value.
		''' </summary>
		''' <param name="fieldValue">the field whose value is updated</param>
		''' <param name="keyValues">the list of hash table</param>
		''' <param name="versionNumber">the field value of the version</param>
		''' <remarks></remarks>
		Private Sub SetFieldValue(ByVal fieldValue As SharePointField, ByVal keyValues As Hashtable, ByVal versionNumber As String)
			Dim fieldVersion As String = RemoteObject2.StripTypePrefix(versionNumber)
			Dim tmpName As String = EncodingHelpers.EncodeFieldName(fieldValue.InternalName)
			Select Case fieldValue.InternalName
				Case Decompressor.VersionLabelField()
					keyValues(Decompressor.VersionLabelField()) = _parent.ParentList.GetTemplateName(CInt(fieldVersion))
				Case Decompressor.EditorField()
					' The editor is stored under EditorKey, not under the encoded field name that
					' the other fields use.
					keyValues(Decompressor.EditorKey()) = fieldVersion
				Case Else
					Select Case fieldValue.Type
						Case Decompressor.DateTimeType()
							Select Case fieldValue.Scope
								' Date-only values are reformatted with the list's language, so
								' they match how that list displays dates.
								Case Decompressor.DateOnlyFormat()
									Dim dt As DateTime
									dt = ServiceClient.ParseDateTime(fieldVersion)
									Dim myfi As System.Globalization.CultureInfo = New System.Globalization.CultureInfo(_parent.ParentList.LanguageCode, False)
									keyValues(tmpName) = dt.ToString(myfi.DateTimeFormat)
								Case Else
									keyValues(tmpName) = fieldVersion
							End Select
						Case Decompressor.UrlType()
							Dim result As String = Nothing
							' The field itself turns the raw link value into the stored text. That
							' result may be Nothing.
							fieldValue.ResolveItemValue(fieldVersion, result)
							keyValues(tmpName) = result
						Case Decompressor.NoteType()
							keyValues(tmpName) = RemoteObject2.RemoveNumericParts(fieldVersion)
						Case Decompressor.UserType()
							' User values are cut from the raw value before any prefix is
							' stripped, keeping only the text before the separator. That text is
							' then resolved to a user through the site context.
							fieldVersion = RemoteObject2.TakeBeforeSeparator(versionNumber)
							keyValues(tmpName) = _parent.Context.GetUserName(fieldVersion)
						Case Decompressor.LookupMultiType()
							keyValues(tmpName) = StripNumericTokens(fieldVersion)
						Case Else
							keyValues(tmpName) = fieldVersion
					End Select
			End Select
		End Sub

		''' <summary>
		''' This function is used to strip the internal id from MultiSelect Lookup field.
		''' </summary>
		''' <param name="strValues">The string containing the multi values with their ids</param>
		''' <returns>Return the string without the internal id.</returns>
		''' <remarks></remarks>
		Public Shared Function StripNumericTokens(ByVal strValues As String) As String
			Dim tempID As Integer
			Dim strResult As String
			' Empty entries are dropped. An empty input gives an empty result, and a Nothing input
			' throws on Split.
			Dim values As String() = strValues.Split(New String() {Decompressor.MultiValueSeparator()}, System.StringSplitOptions.RemoveEmptyEntries)
			Dim listItem As String
			strResult = String.Empty
			For Each listItem In values
				' Every token that parses as an integer is treated as an id and dropped, including
				' a lookup value whose text is itself a number. Each kept token is followed by the
				' separator, including the last. For example, tokens 3, Alpha, 7, Beta give Alpha,
				' separator, Beta, separator.
				If Not Int32.TryParse(listItem, tempID) Then
					strResult = strResult + CType(listItem, String) + Decompressor.MultiChoiceSeparator()
				End If
			Next
			Return strResult
		End Function

		''' <summary>
		''' This function is used to populate the field version datatable.
		''' </summary>
		''' <param name="fieldName">the current field name</param>
		''' <param name="ownerNode">the node which holds all the previous occurrences</param>
		''' <param name="fieldVer">the datatable which holds the field version information</param>
		''' <remarks></remarks>
		Private Sub PopulateFieldVersionDataTable(ByVal fieldName As String, ByVal ownerNode As XmlElement, ByVal fieldVer As ItemHistory.FieldVersionDataTable)
			Dim Modified_x0020_Val As String
			Dim currentVersion As Integer
			If Not ownerNode Is Nothing AndAlso Not fieldVer Is Nothing Then
				Dim inputDate As DateTime = DateTime.Now
				Modified_x0020_Val = String.Empty
				' The first child node gets the highest number. GetVersion(count) and
				' LoadVersionNumbers rely on this numbering.
				currentVersion = ownerNode.ChildNodes.Count
				Dim childnodelist As IEnumerator
				Try
					childnodelist = ownerNode.ChildNodes.GetEnumerator
					While childnodelist.MoveNext
						Dim subfield As XmlElement = DirectCast(childnodelist.Current, XmlElement)
						Try
							inputDate = ServiceClient.ParseDateTime(subfield.Attributes(Decompressor.ModifiedField()).Value)
							Modified_x0020_Val = subfield.GetAttribute(fieldName)
						Catch ex As Exception
							Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.GeneralLogSource(), Decompressor.FieldVersionTableErrorKey(), ex.Message)
							inputDate = DateTime.UtcNow
						Finally
							' A row is added for every child node, even when parsing that node
							' fails, so each row's number stays tied to the node's position.
							' Numbers count down from the node count: with 3 nodes, the first node
							' gets 3, the next 2 and the last 1.
							fieldVer.AddFieldVersionRow(Modified_x0020_Val, inputDate, currentVersion)
							currentVersion = currentVersion - 1
						End Try

					End While
				Finally
					If TypeOf childnodelist Is IDisposable Then
						TryCast(childnodelist, IDisposable).Dispose()
					End If
				End Try
			End If

		End Sub
		''' <summary>
		''' Function to get the appropriate corresponding version of the item based on the factual date specified.
		''' </summary>
		''' <param name="factualDate">the modified date from which the version is identified</param>
		''' <param name="fieldVer">the datatable which holds the field version information</param>
		''' <param name="fieldProps">whether the version on or after the date is searched</param>
		''' <returns>the version of the item which falls under the specified date</returns>
		''' <remarks></remarks>
		Private Function GetVersion(ByVal factualDate As DateTime, ByVal fieldVer As ItemHistory.FieldVersionDataTable, Optional ByVal fieldProps As Boolean = False) As String
			Dim ver As String = String.Empty
			If Not fieldVer Is Nothing Then
				Dim rows() As DataRow
				Dim rowExp As String = Nothing
				Dim sortExp As String = Nothing
				' Without fieldProps, the latest row on or before the date is chosen (descending
				' sort). With it, the earliest row on or after the date is chosen (ascending
				' sort). Only the first row counts.
				If Not fieldProps Then
					rowExp = Decompressor.ModifiedOnOrBeforeFilter() & CType(factualDate, String) & Decompressor.FilterSuffix()
					sortExp = Decompressor.ModifiedDescending()
				Else
					rowExp = Decompressor.ModifiedOnOrAfterFilter() & CType(factualDate, String) & Decompressor.FilterSuffix()
					sortExp = Decompressor.ModifiedAscending()
				End If
				rows = fieldVer.Select(rowExp, sortExp)
				Dim fieldVersionRow As System.Data.DataRow
				For Each fieldVersionRow In rows
					' A null version value in the first row ends the search, and an empty string
					' is returned rather than looking at later rows.
					If (fieldVersionRow(Decompressor.VersionNumberColumn()) Is DBNull.Value) Then
						Exit For
					End If
					ver = CType(fieldVersionRow(Decompressor.VersionNumberColumn()), String)
					Exit For
				Next
			End If
			Return ver
		End Function
		''' <summary>
		''' Function to get the version of the item based on the sequence provided
		''' </summary>
		''' <param name="count">the index value of the sequence</param>
		''' <param name="fieldVer">the datatable which holds the field version information</param>
		''' <returns>the version based on the index value</returns>
		''' <remarks></remarks>
		Private Function GetVersion(ByVal count As Integer, ByVal fieldVer As ItemHistory.FieldVersionDataTable) As String
			Dim ver As String = String.Empty
			If Not fieldVer Is Nothing Then
				Dim fieldVersionRows As DataRow()
				' Only the first matching row is used. No match, or a null value, gives an empty
				' string, which callers treat as "leave unchanged".
				Dim expression As String = Decompressor.VersionCountFilter() & TextEncoder.FormatValue(count)
				fieldVersionRows = fieldVer.[Select](expression)
				Dim fieldVersionRow As System.Data.DataRow
				For Each fieldVersionRow In fieldVersionRows
					If (fieldVersionRow(Decompressor.VersionNumberColumn()) Is DBNull.Value) Then
						Exit For
					End If
					ver = CType(fieldVersionRow(Decompressor.VersionNumberColumn()), String)
					Exit For
				Next
			End If
			Return ver
		End Function

		#End Region

		#Region "IDisposable Members"

		''' <summary>
		''' Method to dispose the current object
		''' </summary>
		''' <param name="disposing">Boolean parameter that indicates whether the method is called from the destructor or IDisposable.Dispose().</param>
		''' <remarks></remarks>
		Protected Overridable Sub Dispose(ByVal disposing As Boolean)
			' A second call does nothing. Each version is disposed before the list is cleared, so
			' the collection owns its UserProfile entries.
			If Not (_disposed) Then
				If (disposing) Then
					Dim ci As UserProfile
					Dim childnodelist As IEnumerator
					Try
						childnodelist = InnerList.GetEnumerator
						While childnodelist.MoveNext()
							ci = CType(childnodelist.Current, UserProfile)
							ci.Dispose()
						End While
					Finally
						If TypeOf childnodelist Is IDisposable Then
							TryCast(childnodelist, IDisposable).Dispose()
						End If
					End Try
					InnerList.Clear()
					InnerList.TrimToSize()
				End If
			End If
			' The object is marked disposed even when called with disposing False, and in that
			' case the versions are left as they are.
			_disposed = True
		End Sub

		''' <summary>
		''' Method to dispose the current object
		''' </summary>
		''' <remarks></remarks>
		Public Sub Dispose() Implements System.IDisposable.Dispose
			Dispose(True)
			GC.SuppressFinalize(Me)
		End Sub

		#End Region 'IDisposable Members

	End Class

	''' <summary>
	''' Class to hold the options for reading the version history
	''' </summary>
	''' <remarks></remarks>
	Public Class HistoryOptions
		#Region "Private Members"

		Private _label As String
		Private _sortField As String
		Private _filterText As String
		Private _pageSize As Integer
		Private _includeCurrent As Boolean
		Private _includeDeleted As Boolean
		Private _includeHidden As Boolean

		#End Region

		#Region "Constructor"

		''' <summary>
		''' Constructor to initialize the default options
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			_label = ""
			_includeDeleted = True
			_includeCurrent = True
			' The defaults are 1000 rows per page, current and deleted entries included, and
			' hidden entries excluded. The setters do not validate, so a zero or negative page
			' size is stored unchanged.
			_pageSize = 1000
			_sortField = String.Empty
			_filterText = String.Empty
			_includeHidden = False

		End Sub

		#End Region

		#Region "Public  Members"

		''' <summary>
		''' Property to get or set the label
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Property Label() As String
			Get
				Return _label
			End Get
			Set(ByVal value As String)
				_label = value

			End Set
		End Property

		''' <summary>
		''' Property to get or set the sort field
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Property SortField() As String
			Get
				Return _sortField
			End Get
			Set(ByVal value As String)
				_sortField = value

			End Set
		End Property

		''' <summary>
		''' Property to get or set the filter text
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Property FilterText() As String
			Get
				Return _filterText
			End Get
			Set(ByVal value As String)
				_filterText = value

			End Set
		End Property

		''' <summary>
		''' Property to get or set the page size
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Property PageSize() As Integer
			Get
				Return _pageSize
			End Get
			Set(ByVal value As Integer)
				_pageSize = value

			End Set
		End Property

		''' <summary>
		''' Property to get or set whether the current version is included
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Property IncludeCurrent() As Boolean
			Get
				Return _includeCurrent
			End Get
			Set(ByVal value As Boolean)
				_includeCurrent = value

			End Set
		End Property

		''' <summary>
		''' Property to get or set whether deleted entries are included
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Property IncludeDeleted() As Boolean
			Get
				Return _includeDeleted
			End Get
			Set(ByVal value As Boolean)
				_includeDeleted = value

			End Set
		End Property

		''' <summary>
		''' Property to get or set whether hidden entries are included
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Property IncludeHidden() As Boolean
			Get
				Return _includeHidden
			End Get
			Set(ByVal value As Boolean)
				_includeHidden = value

			End Set
		End Property

		#End Region

		''' <summary>
		''' Options whose query selects the one item at the given server path, by its FileRef
		''' field. The item handlers load their object's own row with it.
		''' </summary>
		Friend Shared Function ForItem(ByVal serverPath As String) As HistoryOptions
			Dim options As New HistoryOptions
			Dim fieldName As String = Decompressor.FileRefAttribute().Substring(Decompressor.FieldAttributePrefix().Length)
			options.Label = Decompressor.TextAt18924Len54() & fieldName & Decompressor.TextAt1504Len46() & _
							System.Web.HttpUtility.HtmlEncode(serverPath) & Decompressor.CamlValueClose()
			Return options
		End Function

	End Class
End Namespace
