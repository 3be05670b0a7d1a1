' Wraps the SharePoint Lists, Webs and SiteData web services so the sync code can read list
' metadata, resolve URLs, check in files and push column, list, item and content-type changes.
' Every method follows the same pattern: create a proxy, point it at the management endpoint built
' from the given site URL, attach the shared Credentials and the cookie from _clientHelper, make
' one or two calls, and dispose the proxy in Finally. Method descriptors are turned into XML with
' ObjectSerializer before they are sent, and list results are read back into ListResultSchema. A
' SoapException is logged with its fault detail and rethrown as AreaException. Some methods also
' log other exceptions and return their default result instead of throwing.
Imports System.Web.Services.Protocols
Imports System.Xml

Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.Schema

Imports App.Resources
Imports App.VersionHistory
Imports Logging
Imports SchemaSerialization

Imports Lists_WS = Pelvera.Office.SharePoint.Remoting.ListManagement.Lists
Imports Webs_WS = Pelvera.Office.SharePoint.Remoting.WebManagement.Webs
Imports SiteData_WS = Pelvera.Office.SharePoint.Remoting.SiteDataManagement.SiteData

Namespace App.SharePoint.Sync
Partial Public Class PageSearcher
#Region "Declarations"
#End Region ' Declarations

#Region "List"
	''' <summary>
	''' Fetches a list's XML definition by GUID. When the value read through TextAt14426Len20 does
	''' not start with the URL separator, it treats that value as relative. It then fetches the list
	''' again by its own ID attribute, works out the owning web's URL, and adds that URL to the
	''' element as an attribute and as a nested element, unless both are already there.
	''' </summary>
	Friend Function GetListElement(ByVal url As String, ByVal id As Guid) As XmlElement
		Dim rtn As XmlElement = Nothing
		Dim lists As Lists_WS = Nothing

		Try
			lists = New Lists_WS()
			' The URL, credentials and cookie must all be set before the first service call,
			' because each request carries them.
			lists.Url = SharePointRequestClient.BuildManagementUrl(url, SharePointRequestClient.ManagementType.List)
			lists.Credentials = Credentials
			_clientHelper.AttachCookie(lists)
			rtn = CType(lists.GetList(id.ToString()), XmlElement)

			' The first response is only used to decide whether the location is relative. If it
			' already starts with the separator, the element is returned as fetched.
			Dim location As String = rtn.Attributes(Decompressor.TextAt14426Len20()).Value
			If (Not location.StartsWith(Decompressor.UrlSeparator())) Then
				Dim listID As String = rtn.Attributes(Decompressor.ListIdAttribute()).Value
				' The second fetch replaces rtn, so the attribute and element added below belong
				' to this response, not the first one.
				rtn = CType(lists.GetList(listID), XmlElement)
				Dim listURL As String = rtn.Attributes(Decompressor.TextAt14426Len20()).Value
				' The web URL is the part of the list URL in front of the relative location. With
				' the separator written as S, listURL "SwebSdocs" and location "docs" give
				' "SwebS", which the next step trims to "Sweb". If the location and the list URL
				' are identical, the prefix is empty and becomes a lone S.
				If (listURL.EndsWith(location)) Then
					' EndsWith has just matched, so the last case-insensitive occurrence is the
					' suffix itself, and Remove keeps exactly the prefix.
					Dim webURL As String = listURL.Remove(listURL.LastIndexOf(location, _
						System.StringComparison.InvariantCultureIgnoreCase))
					If (webURL = String.Empty) Then
						webURL = Decompressor.UrlSeparator()
					ElseIf (Not webURL = Decompressor.UrlSeparator() And webURL.EndsWith(Decompressor.UrlSeparator())) Then
						webURL = webURL.Remove(webURL.Length - 1)
					End If
					Dim ownerDocument As XmlDocument = rtn.OwnerDocument
					' The attribute is added only when missing, so a value already returned by the
					' server is never overwritten.
					If (Not rtn.HasAttribute(Decompressor.TextAt28644Len20())) Then
						Dim webUrlAttr As XmlAttribute = ownerDocument.CreateAttribute(Decompressor.TextAt28644Len20())
						webUrlAttr.Value = webURL
						rtn.Attributes.Append(webUrlAttr)
					End If
					' The default indexer returns the first child element with this name. The
					' wrapper and its inner URL element are built only when no such child exists.
					If (rtn(Decompressor.TextAt25804Len28()) Is Nothing) Then
						Dim siteElement As XmlElement = ownerDocument.CreateElement(Decompressor.TextAt25804Len28())
						Dim siteUrlElement As XmlElement = ownerDocument.CreateElement(Decompressor.TextAt25320Len34())
						siteUrlElement.InnerText = webURL
						siteElement.AppendChild(siteUrlElement)
						rtn.AppendChild(siteElement)
					End If
				End If
			End If
		Catch ex As SoapException
			' The SOAP path logs the fault detail and rethrows. The general path below only logs,
			' so the caller gets whatever rtn held at that point: Nothing if the first fetch
			' failed, otherwise the element fetched so far.
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.GetListLogKey(), ex.Message, ex.Detail.InnerText, _
				url, id)
			Throw New AreaException(Decompressor.GetListErrorMessage(), ex)
		Catch ex As System.Exception
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.GetListLogKey(), ex.Message, _
				url, id)
		Finally
			' This runs on success, on rethrow and on swallowed errors alike, so every proxy is
			' disposed.
			If (Not lists Is Nothing) Then
				lists.Dispose()
				lists = Nothing
			End If
		End Try

		Return rtn
	End Function
#End Region ' List


	''' <summary>
	''' Asks SiteData to split url into its site collection URL and web URL, and returns them
	''' through the ByRef arguments. The result is True only when both come back non-null. The two
	''' segment outputs are requested but then discarded.
	''' </summary>
	Friend Function TryGetUrlSegments(ByVal siteUrl As String, ByVal url As String, _
	ByRef siteCollectionUrl As String, ByRef webUrl As String) As Boolean
		Dim secondSegment As String = Nothing
		Dim firstSegment As String = Nothing
		Dim valid As Boolean
		Dim siteData As SiteData_WS = Nothing
		valid = False

		Try
			siteData = New SiteData_WS()
			siteData.Url = SharePointRequestClient.BuildManagementUrl(siteUrl, SharePointRequestClient.ManagementType.SiteData)
			siteData.Credentials = Credentials
			_clientHelper.AttachCookie(siteData)
			siteData.GetURLSegments(url, firstSegment, secondSegment, siteCollectionUrl, webUrl)

			' If the service returns without error but leaves either URL null, the method returns
			' False rather than throwing.
			If (Not webUrl Is Nothing AndAlso Not siteCollectionUrl Is Nothing) Then
				valid = True
			End If
		Catch ex As SoapException
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.GetUrlSegmentsLogKey(), ex.Message, ex.Detail.InnerText, _
				siteUrl, url, siteCollectionUrl, webUrl)
			Throw New AreaException(Decompressor.GetUrlSegmentsErrorMessage(), ex)
		Catch ex As System.Exception
			' A non-SOAP failure is logged and the method returns False. The ByRef arguments keep
			' whatever value they held before the failure.
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.GetUrlSegmentsLogKey(), ex.Message, _
				siteUrl, url, siteCollectionUrl, webUrl)
		Finally
			If (Not siteData Is Nothing) Then
				siteData.Dispose()
				siteData = Nothing
			End If
		End Try
		Return valid
	End Function

	''' <summary>
	''' Returns the version history XML for one field of one list item. Non-SOAP failures are logged
	''' and give Nothing.
	''' </summary>
	Friend Function GetVersionCollection(ByVal url As String, ByVal id As Guid, ByVal listItemID As Integer, ByVal fieldName As String) As XmlElement
		Dim lists As Lists_WS = Nothing
		Dim node As XmlElement = Nothing
		Try
			lists = New Lists_WS()
			lists.Url = SharePointRequestClient.BuildManagementUrl(url, SharePointRequestClient.ManagementType.List)
			lists.Credentials = Credentials
			_clientHelper.AttachCookie(lists)

			' The service takes every argument as text. The item ID is converted with CStr and the
			' list GUID with its default ToString format.
			node = CType(lists.GetVersionCollection(id.ToString(), CStr(listItemID), fieldName), XmlElement)
		Catch ex As SoapException
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.GetVersionCollectionLogKey(), ex.Message, ex.Detail.InnerText, _
				url, id, listItemID, fieldName)
			Throw New AreaException(Decompressor.GetVersionCollectionErrorMessage(), ex)
		Catch ex As System.Exception
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.GetVersionCollectionLogKey(), ex.Message, _
				url, id, listItemID, fieldName)
		Finally
			If (Not lists Is Nothing) Then
				lists.Dispose()
				lists = Nothing
			End If
		End Try
		Return node
	End Function

	''' <summary>
	''' Cancels the current loader and then calls ExecuteSearch on the current sync task, skipping
	''' either one that is null.
	''' </summary>
	Friend Sub ReleaseResources()
		' Every exception is discarded, so callers never see a failure from this method. If Cancel
		' throws, ExecuteSearch is not reached.
		Try
			If (Not _currentLoader Is Nothing) Then
				_currentLoader.Cancel()
			End If
			If (Not _currentSyncTask Is Nothing) Then
				_currentSyncTask.ExecuteSearch()
			End If
		Catch ex As System.Exception
		End Try
	End Sub

	''' <summary>
	''' Checks in the file at url plus separator plus listName, passing the reservation text and the
	''' check-in type. Returns the service's Boolean, or False when a non-SOAP error is logged.
	''' </summary>
	Friend Function CheckInFile(ByVal url As String, ByVal listName As String, ByVal reservation As String, ByVal checkoutType As RequestManagement.CheckInType) As Boolean
		Dim lists As Lists_WS = Nothing
		Dim rtn As Boolean = False

		Try
			lists = New Lists_WS()
			lists.Url = SharePointRequestClient.BuildManagementUrl(url, SharePointRequestClient.ManagementType.List)
			lists.Credentials = Credentials
			_clientHelper.AttachCookie(lists)
			' The enum is cast to its integer value and formatted with CheckInTypeFormat, because
			' the service expects the check-in type as a string.
			rtn = lists.CheckInFile((url & Decompressor.UrlSeparator() & listName), reservation, String.Format(Decompressor.CheckInTypeFormat(), CInt(checkoutType)))
		Catch ex As SoapException
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.CheckInFileLogKey(), ex.Message, ex.Detail.InnerText, _
				url, listName, reservation, checkoutType)
			' The AreaException message is the fault detail text itself, so callers can show the
			' server's own reason.
			Throw New AreaException(ex.Detail.InnerText, ex)
		Catch ex As System.Exception
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.CheckInFileLogKey(), ex.Message, _
				url, listName, reservation, checkoutType)
		Finally
			If (Not lists Is Nothing) Then
				lists.Dispose()
				lists = Nothing
			End If
		End Try
		Return rtn
	End Function

	''' <summary>
	''' Reads the column definitions of the web at siteUrl. Non-SOAP failures are logged and give
	''' Nothing.
	''' </summary>
	Friend Function GetColumns(ByVal siteUrl As String) As XmlElement
		Dim colBase As XmlElement
		Dim webs As Webs_WS = Nothing
		colBase = Nothing

		Try
			webs = New Webs_WS()
			webs.Url = SharePointRequestClient.BuildManagementUrl(siteUrl, SharePointRequestClient.ManagementType.Web)
			webs.Credentials = Credentials
			_clientHelper.AttachCookie(webs)

			colBase = CType(webs.GetColumns(), XmlElement)
		Catch ex As SoapException
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.CheckInFileLogKey(), ex.Message, ex.Detail.InnerText, siteUrl)
			' This AreaException carries only the fault detail text, without the SoapException as
			' its inner exception.
			Throw New AreaException(ex.Detail.InnerText)
		Catch ex As System.Exception
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.CheckInFileLogKey(), ex.Message, siteUrl)
		Finally
			If (Not webs Is Nothing) Then
				webs.Dispose()
				webs = Nothing
			End If
		End Try
		Return colBase
	End Function

	''' <summary>
	''' Sends one batch of column changes to the web at siteUrl and logs the raw XML response. Only
	''' SOAP faults are caught. Any other exception, including a serialization error, passes to the
	''' caller after the proxy is disposed.
	''' </summary>
	Friend Function UpdateColumns(ByVal siteUrl As String, ByVal addColumnsMethod As MethodDescriptor) As XmlElement
		Dim batchElement As XmlElement
		Dim output As XmlElement
		Dim webs As Webs_WS = Nothing

		batchElement = Nothing
		output = Nothing

		Try
			webs = New Webs_WS()
			webs.Url = SharePointRequestClient.BuildManagementUrl(siteUrl, SharePointRequestClient.ManagementType.Web)
			webs.Credentials = Credentials
			_clientHelper.AttachCookie(webs)
			' The descriptor is serialized under MethodElementName and sent as the only non-null
			' argument of UpdateColumns.
			batchElement = CType(ObjectSerializer(Of MethodDescriptor).ToXmlElement(addColumnsMethod, Decompressor.MethodElementName()), XmlElement)
			output = CType(webs.UpdateColumns(batchElement, Nothing, Nothing), XmlElement)
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.UpdateColumnsLogKey(), output.OuterXml)
		Catch ex As SoapException
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.UpdateColumnsLogKey(), ex.Message, ex.Detail.InnerText, siteUrl)
			Throw New AreaException(ex.Detail.InnerText, ex)
		Finally
			If (Not webs Is Nothing) Then
				webs.Dispose()
				webs = Nothing
			End If
		End Try
		Return output
	End Function

	''' <summary>
	''' Applies a list-level change described by addListMethod to the named list. The XML result is
	''' parsed into ListResultSchema.
	''' </summary>
	Friend Function UpdateList(ByVal url As String, ByVal name As String, ByVal listVersion As String, ByVal addListMethod As MethodDescriptor) As ListResultSchema
		Dim inner As XmlElement
		Dim lists As Lists_WS = Nothing
		inner = Nothing
		Dim output As ListResultSchema = Nothing

		Try
			lists = New Lists_WS()
			lists.Url = SharePointRequestClient.BuildManagementUrl(url, SharePointRequestClient.ManagementType.List)
			lists.Credentials = Credentials
			_clientHelper.AttachCookie(lists)

			inner = CType(ObjectSerializer(Of MethodDescriptor).ToXmlElement(addListMethod, Decompressor.MethodElementName()), XmlElement)
			' The serialized descriptor is passed as the third argument. UpdateListFields passes
			' its own descriptor as the fourth argument instead. listVersion is forwarded
			' unchanged, so the server can check it against the list's current version.
			Dim result As XmlElement = CType(lists.UpdateList(name, Nothing, inner, Nothing, Nothing, listVersion), XmlElement)
			output = ObjectSerializer(Of ListResultSchema).FromXml(result)
		Catch ex As SoapException
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.UpdateListLogKey(), ex.Message, ex.Detail.InnerText, url, name, listVersion)
			Throw New AreaException(ex.Detail.InnerText, ex)
		Finally
			If (Not lists Is Nothing) Then
				lists.Dispose()
				lists = Nothing
			End If
		End Try
		Return output
	End Function

	''' <summary>
	''' Sends a field change to the named list through the same UpdateList call, but with a
	''' FieldUpdateMethodDescriptor serialized under FieldMethodElementName. Non-SOAP exceptions
	''' pass straight to the caller.
	''' </summary>
	Friend Function UpdateListFields(ByVal url As String, ByVal listName As String, ByVal listVersion As String, ByVal addFieldMethod As FieldUpdateMethodDescriptor) As ListResultSchema
		Dim innerXml As XmlElement
		Dim lists As Lists_WS = Nothing
		innerXml = Nothing
		Dim output As ListResultSchema = Nothing

		Try
			lists = New Lists_WS()
			lists.Url = SharePointRequestClient.BuildManagementUrl(url, SharePointRequestClient.ManagementType.List)
			lists.Credentials = Credentials
			_clientHelper.AttachCookie(lists)
			innerXml = CType(ObjectSerializer(Of FieldUpdateMethodDescriptor).ToXmlElement(addFieldMethod, Decompressor.FieldMethodElementName()), XmlElement)
			Dim resultXmlDoc As XmlElement = CType(lists.UpdateList(listName, Nothing, Nothing, innerXml, Nothing, listVersion), XmlElement)
			output = ObjectSerializer(Of ListResultSchema).FromXml(resultXmlDoc)
		Catch ex As SoapException
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.UpdateListFieldsLogKey(), ex.Message, ex.Detail.InnerText, _
				url, listName, listVersion)
			Throw New AreaException(ex.Detail.InnerText)
		Finally
			If (Not lists Is Nothing) Then
				lists.Dispose()
				lists = Nothing
			End If
		End Try
		Return output
	End Function

	''' <summary>
	''' Wraps one item method in a batch and sends it to UpdateListItems, returning the raw result
	''' XML.
	''' </summary>
	Friend Function UpdateListItems(ByVal siteUrl As String, ByVal rootFolder As String, ByVal listName As String, ByVal version As String, ByVal method As XMethodListItem) As XmlElement
		Dim batchWrapper As XBatchListItem
		Dim lists As Lists_WS = Nothing
		batchWrapper = Nothing
		Dim result As XmlElement = Nothing

		Try
			lists = New Lists_WS()
			lists.Url = SharePointRequestClient.BuildManagementUrl(siteUrl, SharePointRequestClient.ManagementType.List)
			lists.Credentials = Credentials
			_clientHelper.AttachCookie(lists)

			batchWrapper = New XBatchListItem()
			' version must be numeric text. CInt throws on any other input, and since only
			' SoapException is caught, that error reaches the caller.
			batchWrapper.ListVersion = CInt(version)
			batchWrapper.Method = method
			' RootFolder is set only for a non-empty value. Otherwise it stays at the wrapper's
			' default.
			If (Not String.IsNullOrEmpty(rootFolder)) Then
				batchWrapper.RootFolder = rootFolder
			End If
			Dim batchXmlElement As XmlElement = CType(ObjectSerializer(Of XBatchListItem).ToXmlElement(batchWrapper, ""), XmlElement)
			result = CType(lists.UpdateListItems(listName, batchXmlElement), XmlElement)
		Catch ex As SoapException
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.UpdateListItemsLogKey(), ex.Message, ex.Detail.InnerText, _
				siteUrl, rootFolder, listName, version)
			Throw New AreaException(ex.Detail.InnerText, ex)
		Finally
			If (Not lists Is Nothing) Then
				lists.Dispose()
				lists = Nothing
			End If
		End Try
		Return result
	End Function

	''' <summary>
	''' Same as UpdateListItems, but every method in the list goes into a single batch, so all of
	''' them are sent in one service call.
	''' </summary>
	Friend Function UpdateListItemsBatch(ByVal siteUrl As String, ByVal rootFolder As String, ByVal listName As String, ByVal version As String, ByVal method As List(Of XMethodListItem)) As XmlElement
		Dim batchWrapper As XBatchListItemEx
		Dim lists As Lists_WS = Nothing
		batchWrapper = Nothing
		Dim result As XmlElement = Nothing

		Try
			lists = New Lists_WS()
			lists.Url = SharePointRequestClient.BuildManagementUrl(siteUrl, SharePointRequestClient.ManagementType.List)
			lists.Credentials = Credentials
			_clientHelper.AttachCookie(lists)

			batchWrapper = New XBatchListItemEx()
			batchWrapper.ListVersion = CInt(version)
			batchWrapper.Method = method
			If (Not String.IsNullOrEmpty(rootFolder)) Then
				batchWrapper.RootFolder = rootFolder
			End If
			Dim batchXmlElement As XmlElement = CType(ObjectSerializer(Of XBatchListItemEx).ToXmlElement(batchWrapper, ""), XmlElement)
			result = CType(lists.UpdateListItems(listName, batchXmlElement), XmlElement)
		Catch ex As SoapException
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.UpdateListItemsBatchLogKey(), ex.Message, ex.Detail.InnerText, _
				siteUrl, rootFolder, listName, version)
			Throw New AreaException(ex.Detail.InnerText, ex)
		Finally
			If (Not lists Is Nothing) Then
				lists.Dispose()
				lists = Nothing
			End If
		End Try
		Return result
	End Function

	''' <summary>
	''' Sends one item method with its command forced to NewCommand. The result is returned as
	''' Object even though it is always an XmlElement or Nothing.
	''' </summary>
	Friend Function UpdateListItem(ByVal siteUrl As String, ByVal url As String, ByVal version As String, ByVal method As XMethodListItem) As Object
		Dim batchWrapper As XBatchListItem
		Dim lists As Lists_WS = Nothing
		Dim result As XmlElement = Nothing
		batchWrapper = Nothing

		Try
			lists = New Lists_WS()
			lists.Url = SharePointRequestClient.BuildManagementUrl(siteUrl, SharePointRequestClient.ManagementType.List)
			lists.Credentials = Credentials
			_clientHelper.AttachCookie(lists)

			batchWrapper = New XBatchListItem()
			batchWrapper.ListVersion = CInt(version)
			batchWrapper.Method = method
			' Any Cmd already set on the method is replaced before serialization, so this path
			' always sends the same command.
			batchWrapper.Method.Cmd = Decompressor.NewCommand()
			Dim batchXmlElement As XmlElement = CType(ObjectSerializer(Of XBatchListItem).ToXmlElement(batchWrapper, ""), XmlElement)
			' url is passed in the list-name position of UpdateListItems, and no root folder is
			' set.
			result = CType(lists.UpdateListItems(url, batchXmlElement), XmlElement)
		Catch ex As SoapException
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.UpdateListItemLogKey(), ex.Detail.InnerText, _
				siteUrl, url, version)
			Throw New AreaException(ex.Detail.InnerText, ex)
		Finally
			If (Not lists Is Nothing) Then
				lists.Dispose()
				lists = Nothing
			End If
		End Try
		Return result
	End Function

	''' <summary>
	''' Creates a content type on the named list, or updates it when update is True, under the
	''' parent ID from ParentContentTypeId. Returns the string the service gives back, which is also
	''' logged.
	''' </summary>
	Friend Function CreateContentType(ByVal siteUrl As String, ByVal listName As String, ByVal displayName As String, ByVal update As Boolean, ByVal newContentType As ContentTypeMethodDescriptor) As String
		Dim newXmlDoc As XmlElement
		Dim lists As Lists_WS = Nothing
		newXmlDoc = Nothing
		Dim oldXmlDoc As XmlElement = Nothing
		Dim rtn As String = String.Empty

		Try
			lists = New Lists_WS()
			lists.Url = SharePointRequestClient.BuildManagementUrl(siteUrl, SharePointRequestClient.ManagementType.List)
			lists.Credentials = Credentials
			_clientHelper.AttachCookie(lists)

			' The same descriptor is serialized twice, once under the new element name and once
			' under the old one, and both copies are sent with the same content.
			newXmlDoc = CType(ObjectSerializer(Of ContentTypeMethodDescriptor).ToXmlElement(newContentType, Decompressor.NewContentTypeElementName()), XmlElement)
			oldXmlDoc = CType(ObjectSerializer(Of ContentTypeMethodDescriptor).ToXmlElement(newContentType, Decompressor.OldContentTypeElementName()), XmlElement)

			' update.ToString() sends "True" or "False", as produced by Boolean.ToString.
			rtn = lists.CreateContentType(listName, displayName, Decompressor.ParentContentTypeId(), newXmlDoc, oldXmlDoc, update.ToString())
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.CreateContentTypeLogKey(), rtn)
		Catch ex As SoapException
			Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
				Decompressor.UpdateListItemLogKey(), ex.Message, ex.Detail.InnerText, siteUrl, _
				listName, displayName, update)
			Throw New AreaException(ex.Detail.InnerText, ex)
		Finally
			If (Not lists Is Nothing) Then
				lists.Dispose()
				lists = Nothing
			End If
		End Try

		Return rtn
	End Function

End Class
End Namespace
