' These methods query SharePoint SOAP services for one site, list, item or view named by a request
' object. Most of them turn each node of the XML reply into an info object and pass it to the
' request's OnCollect callback. Each service client is created here, pointed at a URL that
' SharePointRequestClient.BuildManagementUrl builds from the request URL, given the class
' Credentials and a cookie from _clientHelper, and disposed in a Finally block. A SoapException
' from a service call is usually logged and rethrown as AreaException, while other failures are
' logged and swallowed. Failures on a single node are logged and the loop moves on.
Imports System.Xml
Imports System.Web.Services.Protocols
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.VersionManagement
Imports Pelvera.Office.SharePoint.Remoting.SiteDataManagement
Imports Pelvera.Office.SharePoint.Remoting.ListManagement
Imports Pelvera.Office.SharePoint.Remoting.UserGroupManagement
Imports Pelvera.Office.SharePoint.Remoting.ViewManagement
Imports App.Resources
Imports App.VersionHistory
Imports Logging
Imports PermissionManagement

Namespace App.SharePoint.Sync
Partial Public Class PageSearcher

#Region "Version Methods"
    ''' <summary>
    ''' Reads the version list of request.RelativeUrl, then raises OnCollect once per version
    ''' element, pairing it with properties found in _clientHelper.Authenticator records. If the
    ''' fetch fails with a non-SOAP error, VersionResults stays Nothing and no events fire.
    ''' </summary>
    Friend Sub CollectVersions(ByVal request As IItemCollection)
        ' Variable
        Dim VersionWebService As Versions = Nothing
        Dim VersionResults As XmlElement = Nothing

        ' Get History Details
        Try
            VersionWebService = New Versions
            VersionWebService.Url = SharePointRequestClient.BuildManagementUrl(request.Url, SharePointRequestClient.ManagementType.Version)
            VersionWebService.Credentials = Me.Credentials
            _clientHelper.AttachCookie(VersionWebService)
            ' CType throws InvalidCastException if the reply is not an XmlElement, and the general
            ' Catch below logs it.
            VersionResults = CType(VersionWebService.GetVersions(request.RelativeUrl), XmlElement)
        Catch soapEx As SoapException
            Global.Logging.LogManager.GetInstance().WriteToLog( _
            Decompressor.TextAt11648Len36(), _
            Decompressor.cdf(), soapEx.Message, _
            soapEx.Detail.InnerText, _
            request.Url, _
            request.RelativeUrl, _
            request.ServerRelativeUrl, _
            request.ItemID)
            Throw New AreaException(Decompressor.cdg(), soapEx)
        Catch exp As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog( _
          Decompressor.TextAt11648Len36(), _
          Decompressor.cdf(), exp.Message, _
          request.Url, _
          request.RelativeUrl, _
          request.ServerRelativeUrl, _
          request.ItemID)
        Finally
            ' Dispose the web services client and set it to null
            If Not VersionWebService Is Nothing Then
                ' The Finally runs on every path, including before the AreaException leaves the
                ' method, so the client is never left undisposed.
                VersionWebService.Dispose()
                VersionWebService = Nothing
            End If
        End Try

        ' Fire Collect event
        Try
            If Not VersionResults Is Nothing Then
                Dim ItemRelativeUrl As String = request.RelativeUrl
                ' Makes the lookup key relative to the site, ignoring case. For example,
                ' "/sites/a/Docs/f.doc" with ServerRelativeUrl "/sites/a" becomes "/Docs/f.doc".
                If ItemRelativeUrl.StartsWith(request.ServerRelativeUrl, StringComparison.InvariantCultureIgnoreCase) Then
                    ItemRelativeUrl = ItemRelativeUrl.Substring(request.ServerRelativeUrl.Length)
                End If
                ' When the key starts with the ayd() string, Substring(1) drops exactly one
                ' leading character, whatever ayd() returns.
                If ItemRelativeUrl.StartsWith(Decompressor.ayd(), StringComparison.InvariantCultureIgnoreCase) Then
                    ItemRelativeUrl = ItemRelativeUrl.Substring(1)
                End If
                ' Each version looks up its own properties in this dictionary, using the bkz()
                ' prefix joined to its file-name attribute as the key.
                Dim AllProperties As Dictionary(Of String, Hashtable) = _clientHelper.Authenticator.GetRecordsByKey(request.Url, ItemRelativeUrl)
                Dim VersionNode As XmlElement
                ' AllProps is declared outside the loop and is reset for each version. A version
                ' without the file-name attribute, or with a name that has no matching key, is
                ' reported with no properties.
                Dim AllProps As Hashtable = Nothing
                Dim IsNewItemProperty As Boolean = True
                Dim Index As Integer = 0
                ' GetElementsByTagName matches descendants at any depth, not only direct children
                ' of the reply.
                Dim Versions As XmlNodeList = VersionResults.GetElementsByTagName(Decompressor.cdh())
                For Each VersionNode In Versions
                    Try
                        AllProps = Nothing
                        ' Check for file by version property
                        If VersionNode.HasAttribute(Decompressor.bit()) Then
                            ' Value is read only after HasAttribute succeeds, so the attribute
                            ' object cannot be Nothing here.
                            Dim FileName As String = VersionNode.Attributes(Decompressor.bit()).Value
                            If FileName.StartsWith(Decompressor.biu()) Then
                                AllProps = Nothing
                            ElseIf AllProperties.ContainsKey(Decompressor.bkz() & FileName) Then
                                ' This version related to file version
                                AllProps = AllProperties.Item(Decompressor.bkz() & FileName)
                            End If
                        End If

                        ' Fire the collect event
                        request.OnCollect(New CollectedItem(VersionNode, AllProps))
                    Catch ex As Exception
                        ' A failure on one version is logged and the loop continues with the next
                        ' version.
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
                            Decompressor.cdf(), _
                            Decompressor.cdi(), request.Url, _
                            request.ServerRelativeUrl, _
                            request.RelativeUrl, ex.Message)
                    End Try
                Next
                Versions = Nothing
            End If
        Catch exp As Exception
            ' Some errors
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cdf(), request.Url, _
                request.ServerRelativeUrl, request.RelativeUrl, exp.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fetches the item's history through GetVersionCollection, using the field name from bid().
    ''' When the reply has more than one child node, it raises OnCollect for each history entry,
    ''' each with a small XML fragment and a two-entry property table. If the fetch fails, the error
    ''' is logged and nothing is collected.
    ''' </summary>
    Friend Sub CollectItemAttributes(ByVal request As IItemCollection)
        Dim MembersXml As New XmlDocument
        Dim HistoryXml As XmlElement = Nothing

        Try
            ' Get History Details
            HistoryXml = Me.GetVersionCollection(request.Url, request.ListGuid, request.ItemID, Decompressor.bid())
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
             Decompressor.cda(), ex.Message)
        End Try

        Try
            ' Fire Collect event
            If HistoryXml IsNot Nothing Then
                ' Variables
                Dim HistoryListItemProperties As Hashtable
                Dim HistoryItemLastModifieUTC As DateTime = Date.Now
                Dim HistoryItemEditor As String = String.Empty
                ' Check whether history item or current item
                If HistoryXml.ChildNodes.Count > 1 Then
                    ' History item
                    Dim liUsers As XmlNodeList = HistoryXml.GetElementsByTagName(Decompressor.bid())
                    Dim liVersionItem As XmlElement
                    ' MembersXml only serves as the owner document for the elements created below;
                    ' they are never appended to it.
                    MembersXml.LoadXml(Decompressor.cdb())
                    ' Looping
                    Dim MemberNode As XmlElement = MembersXml.CreateElement(Decompressor.cdc())
                    Dim UsersNode As XmlElement = MembersXml.CreateElement(Decompressor.cdd())
                    Dim liCount As Integer = liUsers.Count
                    Dim Index As Integer
                    ' Walks backwards and never visits index 0. For example, liCount 4 visits 3, 2
                    ' and then 1, while liCount 1 visits nothing.
                    For Index = liCount - 1 To 1 Step -1
                        liVersionItem = Nothing
                        Try
                            ' Loop the user elements
                            liVersionItem = CType(liUsers(Index), XmlElement)
                            If Not liVersionItem Is Nothing Then
                                ' Get History Data
                                HistoryItemLastModifieUTC = ServiceClient.ParseDateTime(liVersionItem.Attributes(Decompressor.bhn()).Value)
                                HistoryItemEditor = CStr(IIf(Not liVersionItem.Attributes(Decompressor.bid()).Value Is DBNull.Value, liVersionItem.Attributes(Decompressor.bid()).Value, ""))
                                HistoryListItemProperties = New Hashtable
                                HistoryListItemProperties.Add(Decompressor.big(), liVersionItem.Attributes(Decompressor.bhn()).Value)
                                HistoryListItemProperties.Add(Decompressor.bii(), HistoryItemEditor)
                                ' Replacing InnerXml on each pass gives FirstChild a fresh element
                                ' each time. The editor and the raw modification value are the
                                ' format arguments.
                                MemberNode.InnerXml = String.Format(Decompressor.cde(), HistoryItemEditor, liVersionItem.Attributes(Decompressor.bhn()).Value)
                                ' If the formatted text does not start with an element, the cast
                                ' throws and only this entry is lost.
                                request.OnCollect(New CollectedItem(CType(MemberNode.FirstChild, XmlElement), HistoryListItemProperties))
                            End If
                        Catch ex As Exception
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
                             Decompressor.cda(), ex.Message)
                            HistoryItemLastModifieUTC = DateTime.UtcNow
                        Finally
                            liVersionItem = Nothing
                        End Try
                    Next
                End If
            End If
        Catch exp As Exception
            ' Some errors
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cda(), exp.Message)
        Finally
            MembersXml = Nothing
        End Try
    End Sub
#End Region


#Region "User Information"
    ''' <summary>
    ''' Gets the items of the list
    ''' </summary>
    Friend Sub CollectListItems(ByVal request As IFieldCollector)
        ' Variable
        Dim strMemberInfoXml As String
        ' Reads the items of request.ListGuid through the SiteData service and raises one
        ' ListItemInfo per child element of the first element named by cct(). Every item gets the
        ' same total child count.
        Dim SiteDataWebService As SiteData = Nothing

        Try
            ' Get User Informations
            SiteDataWebService = New SiteData
            SiteDataWebService.Url = SharePointRequestClient.BuildManagementUrl(request.Url, SharePointRequestClient.ManagementType.SiteData)
            SiteDataWebService.Credentials = Me.Credentials
            _clientHelper.AttachCookie(SiteDataWebService)
            strMemberInfoXml = SiteDataWebService.GetListItems(request.ListGuid.ToString, "", "", Convert.ToUInt32(1))
            ' Cuts the reply at the first occurrence of ccr() and appends ccs(). If ccr() is
            ' absent, IndexOf returns -1 and Remove throws, which the general Catch logs, so no
            ' items are collected.
            strMemberInfoXml = strMemberInfoXml.Remove(strMemberInfoXml.IndexOf(Decompressor.ccr())) + Decompressor.ccs()

            ' Load xml and get element
            Dim memberXml As New XmlDocument
            memberXml.LoadXml(strMemberInfoXml)
            Dim userInfoList As XmlNodeList = memberXml.GetElementsByTagName(Decompressor.cct())
            ' Only the first matching element is used. If there is none, userInfoList(0) is
            ' Nothing, reading ChildNodes throws, and the general Catch logs it.
            Dim userInfoCollection As XmlElement = CType(userInfoList(0), XmlElement)
            ' ChildNodes.Count includes non-element nodes, so colCount can exceed the number of
            ' items collected.
            Dim colCount As Integer = userInfoCollection.ChildNodes.Count

            ' Loop the userinfo element
            For Each userInfoElement As XmlElement In userInfoCollection
                ' The For Each converts each child to XmlElement outside this Try. A non-element
                ' child therefore ends the whole loop, and the outer Catch logs it.
                Try
                    ' The item's first child is taken as the ID node; the cast throws for this
                    ' item if that child is not an element.
                    Dim userIDNode As XmlElement = CType(userInfoElement.ChildNodes(0), XmlElement)
                    ' The last text argument is bht() when the ccw() attribute equals
                    ' TextAt10044Len16(), and TextAt1538Len8() otherwise.
                    request.OnCollect(New ListItemInfo(userInfoElement, userInfoElement.Attributes(Decompressor.ccu()).Value, _
                                                userInfoElement.Attributes(Decompressor.ccv()).Value, _
                                                CStr(IIf(userIDNode.Attributes(Decompressor.ccw()).Value = Decompressor.TextAt10044Len16(), Decompressor.bht(), Decompressor.TextAt1538Len8())), colCount))
                Catch ex As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
                        Decompressor.ccx(), _
                        Decompressor.ccy(), ex.Message)
                End Try
            Next

        Catch soapEx As SoapException
            ' SOAP Exceptions
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
                Decompressor.ccx(), soapEx.Message, _
                soapEx.Detail.InnerText)
            Throw New AreaException(Decompressor.ccz(), soapEx)
        Catch exception As Exception
            ' Some errors
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
                Decompressor.ccx(), exception.Message)
        Finally
            ' Dispose the web services client and set it to null
            If Not SiteDataWebService Is Nothing Then
                SiteDataWebService.Dispose()
                SiteDataWebService = Nothing
            End If
        End Try
    End Sub
#End Region

#Region "List Item Permission"
    ''' <summary>
    ''' Gets the list element from GetListElement and raises one CollectedItem2 for each child of
    ''' its TextAt2704Len12() element. If either lookup yields Nothing, nothing is collected.
    ''' </summary>
    Friend Sub CollectListProperties(ByVal request As IFieldCollector)
        Dim Permissions As XmlElement = Nothing
        Dim ListsService As Lists = Nothing
        Dim liItemAttachments As XmlElement = Nothing
        Dim RoleAuthoringInfoNode As XmlElement = Nothing
        Try
            liItemAttachments = Me.GetListElement(request.Url, request.ListGuid)
            If liItemAttachments IsNot Nothing Then
                ' The XmlElement default indexer returns the first child element with that name,
                ' or Nothing if there is none.
                Permissions = liItemAttachments(Decompressor.TextAt2704Len12())
                If Permissions IsNot Nothing Then
                    ' Each child is converted to XmlElement by the For Each, outside the inner
                    ' Try. A non-element child therefore ends the loop through the outer Catch.
                    For Each RoleAuthoringInfoNode In Permissions.ChildNodes
                        Try
                            request.OnCollect(New CollectedItem2(RoleAuthoringInfoNode))
                        Catch ex As Exception
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ccp(), ex.Message)
                        Finally
                            RoleAuthoringInfoNode = Nothing
                        End Try
                    Next
                End If
            End If
        Catch soapEx As SoapException
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ccp(), soapEx.Message, soapEx.Detail.InnerText)
            Throw New AreaException(Decompressor.ccq(), soapEx)
        Catch exp As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ccp(), exp.Message)
        Finally
            liItemAttachments = Nothing
            Permissions = Nothing
        End Try
    End Sub
#End Region

#Region "AreaService"
    ''' <summary>
    ''' Searches depth-first below AreaID for a sub-area whose WebUrl matches areaUrl, ignoring
    ''' case. It returns that area's ID, or Guid.Empty when there is no match. The starting area's
    ''' own WebUrl is never compared.
    ''' </summary>
    Friend Function FindAreaByUrl(ByVal AreaService As AreaManagement.AreaService, ByVal AreaID As System.Guid, ByVal areaUrl As String) As System.Guid
        ' Under the VB = operator, Nothing also equals String.Empty, so a Nothing URL returns
        ' AreaID unchanged as well.
        If areaUrl = String.Empty Then
            Return AreaID
        End If
        Try
            Dim SubAreas() As System.Guid = AreaService.GetSubAreas(AreaID)
            Dim SubAreaId As System.Guid
            For Each SubAreaId In SubAreas
                Try
                    Dim Data As AreaManagement.AreaData = AreaService.GetAreaData(SubAreaId)
                    ' String.Compare with ignoreCase True compares using the current culture.
                    If String.Compare(areaUrl, Data.WebUrl, True) = 0 Then
                        Return SubAreaId
                    Else
                        ' A child is compared first, then its whole subtree is searched before the
                        ' next sibling. For example, with children A and B and the target under A,
                        ' B is never fetched.
                        Dim subAreaGuid As System.Guid = Me.FindAreaByUrl(AreaService, SubAreaId, areaUrl)
                        If Not subAreaGuid.Equals(System.Guid.Empty) Then
                            Return subAreaGuid
                        End If
                    End If
                Catch exp As Exception
                    ' An error in one sub-area is logged and the search continues with its
                    ' siblings.
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ccn(), Decompressor.cco(), exp.Message)
                End Try
            Next
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ccn(), ex.Message)
        End Try
        Return System.Guid.Empty
    End Function
#End Region

#Region "ListItem to MetaData"
    ''' <summary>
    ''' Gets the item attachments from the specific list item
    ''' </summary>
    Friend Sub CollectAttachments(ByVal request As ListItemBase)
        ' Variables
        Dim ListsService As Lists = Nothing
        ' Reads the attachment list of one list item through the Lists service and raises one
        ' AttachmentInfo per child node.
        Dim liItemAttachments As XmlElement = Nothing

        ' Get List Fields
        Try
            ListsService = New Lists
            ListsService.Url = SharePointRequestClient.BuildManagementUrl(request.Url, SharePointRequestClient.ManagementType.List)
            ListsService.Credentials = Me.Credentials
            _clientHelper.AttachCookie(ListsService)
            ' Any non-SOAP exception during setup or this call is not caught here. It reaches the
            ' caller after the Finally has disposed the client.
            liItemAttachments = CType(ListsService.GetAttachmentCollection(request.ListGuid, request.ListItemID), XmlElement)
        Catch soapEx As SoapException
            ' SOAP Exceptions
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ccl(), soapEx.Message)
            ' The AreaException message is the SOAP fault's detail text.
            Throw New AreaException(soapEx.Detail.InnerText)
        Finally
            ' Dispose the web services client and set it to null
            If Not ListsService Is Nothing Then
                ListsService.Dispose()
                ListsService = Nothing
            End If
        End Try

        ' Attachment element
        If Not liItemAttachments Is Nothing Then

            ' Loop the attachment property
            For Each xmlAttachment As XmlNode In liItemAttachments.ChildNodes
                Try
                    ' Every child node, element or not, becomes one AttachmentInfo built from its
                    ' InnerText.
                    request.OnCollect(New AttachmentInfo(xmlAttachment.InnerText))
                Catch exp As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), _
                        Decompressor.ccl(), _
                        Decompressor.ccm(), exp.Message)
                End Try
            Next
        End If
    End Sub
#End Region



#Region "GroupInfo"
    ''' <summary>
    ''' Gets the roles and their permissions of the site
    ''' </summary>
    Friend Sub CollectRolesAndPermissions(ByVal request As IObjectCollectionHost)
        ' Variable
        Dim UserGroupWebService As UserGroup = Nothing

        ' Collects the site's roles. The query used depends on request.Family; any other family
        ' collects nothing, and the client is still disposed.
        Try
            ' Get Group Information
            UserGroupWebService = New UserGroup
            UserGroupWebService.Url = SharePointRequestClient.BuildManagementUrl(request.Url, SharePointRequestClient.ManagementType.UserGroup)
            UserGroupWebService.Credentials = Me.Credentials
            _clientHelper.AttachCookie(UserGroupWebService)

            If request.Family = SPVersionFamily.SharePoint2007 Then
                Dim rolesxml As XmlElement
                Dim rolesnode As XmlNode = Nothing
                rolesnode = UserGroupWebService.GetRolesAndPermissionsForSite
                For Each rolesxml In rolesnode
                    ' Each role carries an ID parsed as Long, two string attributes, role type
                    ' None, the ccf() value parsed as an unsigned 64-bit number for permissions,
                    ' and empty rights. There is no per-role Try, so one unparsable role stops the
                    ' remaining ones through the outer Catch.
                    request.OnCollect(New RemoteObjectInfo(CLng(rolesxml.GetAttribute(Decompressor.axl())), rolesxml.GetAttribute(Decompressor.axm()), rolesxml.GetAttribute(Decompressor.axp()), SPRoleType.None, CType(CULng(rolesxml.GetAttribute(Decompressor.ccf())), SPBasePermissions), SPRights.EmptyMask))
                Next
            ElseIf request.Family = SPVersionFamily.SharePoint2003 Then
                ' This path takes two passes. It first builds the role table keyed by the axl()
                ' attribute text, then takes rights from the permission service and attaches them
                ' to the matching roles.
                Dim dict As New Dictionary(Of String, RemoteObjectInfo)
                Dim rolesexistxml, rolesexistnode As XmlNode
                Try
                    rolesexistxml = UserGroupWebService.GetRoleCollectionFromWeb()
                    rolesexistnode = rolesexistxml.FirstChild
                    Dim roleexists As XmlElement
                    For Each roleexists In rolesexistnode.ChildNodes
                        ' Add throws on a duplicate key, which stops this first pass. Roles added
                        ' so far are kept, and the permission pass still runs.
                        dict.Add(roleexists.GetAttribute(Decompressor.axl()), New RemoteObjectInfo(CLng(roleexists.GetAttribute(Decompressor.axl())), roleexists.GetAttribute(Decompressor.axm()), roleexists.GetAttribute(Decompressor.axp()), CType(CInt(roleexists.GetAttribute(Decompressor.axk())), SPRoleType), SPBasePermissions.EmptyMask, SPRights.EmptyMask))
                    Next
                Catch exp As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ccg(), exp.Message)
                End Try
                Dim PermissionService As PermissionsSoapClient = Nothing
                Dim roleGroupXml As XmlElement
                Dim roleGroupXmlResults As XmlNode
                Dim rolesnode As XmlNode

                Try

                    'Variable for retrieving mask value
                    Dim masklong As Long
                    Dim mask As SPRights
                    Dim maskValue As SPBasePermissions
                    'Create Webservice instance and execute
                    PermissionService = New PermissionsSoapClient
                    PermissionService.PermissionsServiceUrl = SharePointRequestClient.BuildManagementUrl(request.Url, SharePointRequestClient.ManagementType.Permission)
                    PermissionService.Credentials = Me.Credentials
                    _clientHelper.AttachCookie(PermissionService)
                    ' The permission query uses two fixed strings from Decompressor as arguments.
                    roleGroupXmlResults = PermissionService.GetPermissionCollection(Decompressor.TextAt134Len2(), Decompressor.cch())
                    rolesnode = roleGroupXmlResults.FirstChild
                    For Each roleGroupXml In rolesnode.ChildNodes
                        Try
                            masklong = CLng(roleGroupXml.GetAttribute(Decompressor.cci()))
                            mask = CType(CInt(roleGroupXml.GetAttribute(Decompressor.ccj())), SPRights)
                            ' The base permissions are derived from the rights mask, so both
                            ' fields on the role agree.
                            maskValue = PermissionParser.ToBasePermissions(mask)
                            ' The key is the cci() value after a round trip through Long. A role
                            ' with no matching key throws KeyNotFoundException, is logged below,
                            ' and is not collected. Roles with no permission entry are never
                            ' raised.
                            Dim rolesgroup As RemoteObjectInfo = dict(CStr(masklong))
                            rolesgroup.Rights = mask
                            rolesgroup.Permissions = maskValue
                            request.OnCollect(rolesgroup)
                        Catch exp As Exception
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ccg(), "", exp.Message)
                        End Try
                    Next
                Catch exp As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.cck(), exp.Message)
                Finally
                    If Not PermissionService Is Nothing Then
                        PermissionService.Dispose()
                        PermissionService = Nothing
                    End If
                    If Not dict Is Nothing Then
                        dict.Clear()
                        dict = Nothing
                    End If
                End Try
            End If
        Catch exception As Exception
            ' Some errors
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ccg(), exception.Message)
        Finally
            ' Dispose the web services client and set it to null
            If Not UserGroupWebService Is Nothing Then
                UserGroupWebService.Dispose()
                UserGroupWebService = Nothing
            End If
        End Try
    End Sub
#End Region

#Region "View"

    ''' <summary>
    ''' Returns the view definition for ListId and ViewId as an XmlElement typed as Object. The
    ''' result is Nothing when a non-SOAP error has been logged, and a SOAP fault is rethrown as
    ''' AreaException.
    ''' </summary>
    Friend Function GetViewXml(ByVal Url As String, ByVal ListId As Guid, ByVal ViewId As Guid) As Object
        ' Variables
        Dim ViewsService As Views = Nothing
        Dim ViewResults As XmlElement = Nothing

        ' Get View Xml
        Try
            ViewsService = New Views
            ViewsService.Url = SharePointRequestClient.BuildManagementUrl(Url, SharePointRequestClient.ManagementType.View)
            ViewsService.Credentials = Me.Credentials
            _clientHelper.AttachCookie(ViewsService)
            ' CType throws if the reply is not an XmlElement, and the general Catch logs it,
            ' leaving the result Nothing.
            ViewResults = CType(ViewsService.GetView(ListId.ToString, ViewId.ToString), XmlElement)
        Catch soapEx As SoapException
            ' SOAP Exceptions
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ccd(), soapEx.Message, soapEx.Detail.InnerText, Url, ListId, ViewId)
            Throw New AreaException(Decompressor.cce(), soapEx)
        Catch exp As Exception
            ' Some error
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt11648Len36(), Decompressor.ccd(), exp.Message, Url, ListId, ViewId)
        Finally
            ' Dispose the web services client and set it to null
            If Not ViewsService Is Nothing Then
                ViewsService.Dispose()
                ViewsService = Nothing
            End If
        End Try
        Return ViewResults
    End Function

#End Region

End Class
End Namespace
