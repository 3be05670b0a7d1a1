' Holds the content types of one SharePoint list or web and exchanges them with the server. The
' constructor used fixes the mode: built from a list, it reads and creates content types on that
' list; built from a web, it works on the web itself. Load fills the collection through a
' management web service, keeping one ListItemData per content type with its full schema. Lookups
' by name or Id and GetItemsNotIn compare collections. ApplyContentTypes turns chosen items into
' method descriptors, sends them to the server, and joins the returned XML. Errors are logged and
' swallowed rather than thrown, so callers get partial results or Nothing.
Imports System.Text
Imports System.Xml
Imports Logging
Imports App.Resources
Imports App.SharePoint.Sync
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.Schema


Namespace App.VersionHistory

	''' <summary>
	''' Provides methods for SharePoint ContentType Collection
	''' </summary>
	''' <remarks></remarks>
    Public NotInheritable Class ContentTypeCollection
        Inherits CollectionBase

#Region " ContentTypes "

        ''' <summary>
        ''' Parent list; set only in list mode and Nothing in web mode.
        ''' </summary>
        Private m_objParent As SharePointList
        Private m_objParentWeb As SharePointWeb
        Private mstrParentUrl As String
        ''' <summary>
        ''' True when built from a web and False when built from a list. It picks the server calls
        ''' made by Load and ApplyContentTypes and decides whether List can be read.
        ''' </summary>
        Private m_Handle_Server_Calls As Boolean = False

        ''' <summary>
        ''' Constructor for the List Parent
        ''' </summary>
        ''' <param name="objParent"></param>
        ''' <remarks></remarks>
        Friend Sub New(ByVal objParent As SharePointList)
            ' List mode takes its web and URL from the list's Context, so objParent must not be
            ' Nothing.
            m_objParent = objParent
            m_objParentWeb = objParent.Context
            mstrParentUrl = objParent.Context.Url
            m_Handle_Server_Calls = False
        End Sub

        ''' <summary>
        ''' Constructor for Web Parent
        ''' </summary>
        ''' <param name="objParent"></param>
        ''' <remarks></remarks>
        Friend Sub New(ByVal objParent As SharePointWeb)
            ' Web mode has no parent list; the List property throws rather than return the Nothing
            ' stored here.
            m_objParentWeb = objParent
            mstrParentUrl = objParent.Url
            m_objParent = Nothing
            m_Handle_Server_Calls = True
        End Sub

        ''' <summary>
        ''' Points to the Parent List object
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public ReadOnly Property List() As SharePointList
            Get
                If Me.m_Handle_Server_Calls = False Then
                    Return m_objParent
                Else
                    ' Guards web mode, where no list exists.
                    Throw New AreaException(Decompressor.TextAt42632Len246())
                End If
            End Get
        End Property

        ''' <summary>
        ''' Points to Parent Web object
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public ReadOnly Property Site() As SharePointWeb
            Get
                Return m_objParentWeb
            End Get
        End Property

        ''' <summary>
        ''' Gets the Url of the parent web
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public ReadOnly Property SiteUrl() As String
            Get
                Return mstrParentUrl
            End Get
        End Property

        ''' <summary>
        ''' Get the ContentType object based on the index position (zero based)
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Default Public ReadOnly Property Item(ByVal intIndexPosition As Integer) As ListItemData
            Get
                ' Casts straight from the underlying ArrayList, so an index outside 0 to Count-1
                ' throws instead of returning Nothing.
                Return DirectCast(MyBase.InnerList(intIndexPosition), ListItemData)
            End Get
        End Property

        ''' <summary>
        ''' Returns a ContentType object based on the given name
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Default Public ReadOnly Property Item(ByVal strContentTypeName As String) As ListItemData
            Get
                Dim mobjcoll As ListItemData = Nothing
                Dim objContentType As ListItemData
                Try
                    ' Linear scan in insertion order; with duplicate names the first match wins.
                    ' The argument is trimmed but stored names are not, so "Doc" matches " doc "
                    ' as an argument but not a stored "Doc ".
                    For Each objContentType In MyBase.InnerList
                        If String.Equals(objContentType.Name, strContentTypeName.Trim, StringComparison.InvariantCultureIgnoreCase) Then
                            mobjcoll = objContentType
                            Exit For
                        End If
                    Next
                Catch exp As Exception
                    ' Any failure, such as a Nothing argument when the list is not empty, is only
                    ' logged, and the caller gets Nothing just as for a missing name.
                    Dim objlogmanager As Logger = Global.Logging.LogManager.GetInstance()
                    objlogmanager.WriteToLog(Decompressor.TextAt38986Len46(), Decompressor.TextAt1404Len8(), strContentTypeName, exp.Message)
                End Try
                Return mobjcoll
            End Get
        End Property

        ''' <summary>
        ''' Returns a ContentType object based on the given Id
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function FindById(ByVal strContentTypeId As String) As ListItemData
            Dim mobjcoll As ListItemData = Nothing
            Dim objContentType As ListItemData
            Try
                ' Same scan as the name lookup but on Id, ignoring case; the first match wins and
                ' Nothing means absent or failed.
                For Each objContentType In MyBase.InnerList
                    If String.Equals(objContentType.Id, strContentTypeId.Trim, StringComparison.InvariantCultureIgnoreCase) Then
                        mobjcoll = objContentType
                        Exit For
                    End If
                Next
            Catch exp As Exception
                Dim objlogmanager As Logger = Global.Logging.LogManager.GetInstance()
                objlogmanager.WriteToLog(Decompressor.TextAt38986Len46(), Decompressor.TextAt38272Len36(), strContentTypeId, exp.Message)
            End Try

            Return mobjcoll
        End Function

        ''' <summary>
        ''' Returns the content types of the first collection that the second collection does not contain
        ''' </summary>
        ''' <param name="objContentTypes"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetItemsNotIn(ByVal objContentTypes As ContentTypeCollection, ByVal objOtherContentTypes As ContentTypeCollection) As List(Of ListItemData)
            Dim objError As Exception
            Dim objContType As ListItemData
            Dim objDiffContentTypes As List(Of ListItemData) = Nothing
            Dim objNewContentType As ListItemData
            Try
                objDiffContentTypes = New List(Of ListItemData)()
                ' Compares by trimmed name through the default string indexer, ignoring case. For
                ' example, first {A, B} and second {a} give [B].
                For Each objContType In objContentTypes
                    objNewContentType = Nothing
                    Try
                        ' The indexer logs and swallows its own errors, so a failed lookup returns
                        ' Nothing and the item is counted as missing.
                        objNewContentType = objOtherContentTypes(objContType.Name.Trim())
                        If objNewContentType Is Nothing Then
                            objDiffContentTypes.Add(objContType)
                        End If
                    Catch exp As Exception
                        Dim objlogmanager As Logger = Global.Logging.LogManager.GetInstance()
                        ' A failure for one item is logged and the loop goes on with the next.
                        objlogmanager.WriteToLog(Decompressor.TextAt38986Len46(), Decompressor.TextAt37756Len52(), Decompressor.CompareMessageText(), exp.Message)
                    End Try
                Next
            Catch objError
                Dim objlogmanager As Logger = Global.Logging.LogManager.GetInstance()
                ' On an outer failure the items gathered so far are still returned; the result is
                ' Nothing only if the list could not be created.
                objlogmanager.WriteToLog(Decompressor.TextAt38986Len46(), Decompressor.TextAt37756Len52(), objError.Message)
            End Try
            Return objDiffContentTypes
        End Function

        ''' <summary>
        ''' Adds a content type to the collection
        ''' </summary>
        ''' <param name="objContentType"></param>
        ''' <remarks></remarks>
        Friend Sub AddItem(ByVal objContentType As ListItemData)
            ' No duplicate or Nothing check; the item is appended as given.
            MyBase.InnerList.Add(objContentType)
        End Sub

        ''' <summary>
        ''' To get xml representation for the given content types
        ''' </summary>
        ''' <param name="objContentTypes"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ApplyContentTypes(ByVal objContentTypes As List(Of ListItemData)) As String
            Dim objContentTypeDescriptor As ContentTypeMethodDescriptor = Nothing
            Dim strXMl As New StringBuilder
            ' A Nothing list skips all work, and an empty string is returned.
            If objContentTypes IsNot Nothing Then
                Dim iFlag As Boolean
                Dim objError As Exception
                Dim objOuterError As Exception
                Dim objContType As ListItemData
                Dim objLinkFieldSchema As ContentTypeLinkFieldSchema
                Dim objContentTypeMethod As ContentTypeMethodSchema
                Dim arrayField As String
                iFlag = True
                Try
                    For Each objContType In objContentTypes
                        ' Method indices restart at 1 for each content type.
                        Dim index As Integer = 1
                        Try
                            iFlag = True
                            objContentTypeDescriptor = New ContentTypeMethodDescriptor()

                            ' One method per field name, numbered in order. For example, Names
                            ' {"Title", "Owner"} gives method 1 linking Title and method 2 linking
                            ' Owner.
                            For Each arrayField In objContType.Names
                                objLinkFieldSchema = New ContentTypeLinkFieldSchema(arrayField)
                                objContentTypeMethod = New ContentTypeMethodSchema(index, objLinkFieldSchema)
                                objContentTypeDescriptor.Methods.Add(objContentTypeMethod)
                                index = index + 1
                            Next

                            ' FirstAttribute becomes the group and SecondAttribute the description
                            ' of the content type sent.
                            objContentTypeDescriptor.ContentTypes.Description = objContType.SecondAttribute
                            objContentTypeDescriptor.ContentTypes.Group = objContType.FirstAttribute
                            Dim objlogmanager As Logger = Global.Logging.LogManager.GetInstance()
                            objlogmanager.WriteToLog(Decompressor.TextAt38986Len46(), Decompressor.SchemaMessageText(), objContType.FirstAttribute)
                        Catch objError
                            ' A descriptor that failed to build is never sent to the server.
                            iFlag = False
                            Dim objlogmanager As Logger = Global.Logging.LogManager.GetInstance()
                            objlogmanager.WriteToLog(Decompressor.TextAt38986Len46(), Decompressor.SchemaMessageText(), objError.Message)
                        Finally
                            ' The server call lives in Finally so it runs after a successful
                            ' build. An exception thrown here skips the Catch above and goes to
                            ' the outer handler.
                            If (iFlag = True) Then
                                Dim strXSLT As String = String.Empty
                                ' Web mode adds the content type to the site. List mode creates it
                                ' on the parent list, identified by its Id.
                                If (Me.m_Handle_Server_Calls = True) Then
                                    strXSLT = Me.Site.RequestManager.Collector.AddContentType(Site.Url, objContType.Name, objContentTypeDescriptor)
                                Else
                                    strXSLT = Site.RequestManager.Collector.CreateContentType(Site.Url, m_objParent.Id.ToString(), objContType.Name, True, objContentTypeDescriptor)
                                End If
                                ' Empty or Nothing responses are dropped, so the result has one
                                ' line per content type that returned XML.
                                If Not (String.IsNullOrEmpty(strXSLT)) Then
                                    strXMl.AppendLine(strXSLT)
                                End If
                            End If
                        End Try
                    Next
                Catch objOuterError
                    ' Reached when the server call or the loop fails. The loop stops there, and
                    ' the XML gathered from earlier content types is still returned.
                    iFlag = False
                    Dim objlogmanager As Logger = Global.Logging.LogManager.GetInstance()
                    objlogmanager.WriteToLog(Decompressor.TextAt38986Len46(), Decompressor.SchemaMessageText(), objOuterError.Message)
                End Try
            End If
            Return strXMl.ToString()
        End Function

        ''' <summary>
        ''' Reads the content types collection from the server
        ''' </summary>
        ''' <remarks></remarks>
        Friend Sub Load()
            ' Load does not clear the collection, so each call appends to the items already held.
            If (Me.m_Handle_Server_Calls = True) Then
                ReadContentTypes()
            Else
                ReadContentTypesFromSite()
            End If
        End Sub


        ''' <summary>
        ''' Reads the content types collection within a particular list
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ReadContentTypesFromSite()
            Dim objCTypeList As XmlElement
            Dim objList As ListManagement.Lists = Nothing
            Dim objContentTypeXML As XmlElement
            Dim strCTypeId As String, strCTypeName As String
            Dim objSpContentType As XmlElement
            Dim objErr As Exception
            Try
                ' Only the SharePoint 2007 family is read; for any other family the collection is
                ' left unchanged.
                If Me.Site.SiteContext.Family = SPVersionFamily.SharePoint2007 Then
                    objList = New ListManagement.Lists()
                    ' The Lists service proxy gets the site's management URL, credentials and
                    ' cookie before any call.
                    objList.Url = SharePointRequestClient.BuildManagementUrl(Me.Site.Url, SharePointRequestClient.ManagementType.List)
                    objList.Credentials = Me.Site.RequestManager.Credentials
                    Me.Site.RequestManager.AttachCookie(objList)
                    ' The first call returns a summary element per content type of the list; full
                    ' schemas are fetched one by one below.
                    objCTypeList = objList.GetListContentTypes(Me.m_objParent.Id.ToString, Decompressor.TextAt36392Len6())

                    For Each objContentTypeXML In objCTypeList
                        ' Id and Name are read outside the inner Try, so a missing attribute goes
                        ' to the outer handler and ends the whole read.
                        strCTypeId = objContentTypeXML.Attributes(Decompressor.IdAttributeText()).Value
                        strCTypeName = objContentTypeXML.Attributes(Decompressor.NameAttributeText()).Value
                        Try
                            ' A failed schema fetch skips only that content type; the rest are
                            ' still loaded.
                            objSpContentType = objList.GetListContentType(Me.m_objParent.Id.ToString, strCTypeId)
                            MyBase.InnerList.Add(New ListItemData(strCTypeName, strCTypeId, objSpContentType))
                        Catch objErr
                            Dim objlogmanager As Logger = Global.Logging.LogManager.GetInstance()
                            objlogmanager.WriteToLog(Decompressor.TextAt38986Len46(), Decompressor.TextAt36252Len58(), objErr.Message)
                        End Try
                    Next
                End If
            Catch objErr
                Dim objlogmanager As Logger = Global.Logging.LogManager.GetInstance()
                objlogmanager.WriteToLog(Decompressor.TextAt38986Len46(), Decompressor.TextAt29930Len38(), objErr.Message)
            Finally
                ' The proxy is disposed whether the read succeeds, fails or is skipped by the
                ' version check.
                If objList IsNot Nothing Then
                    objList.Dispose()
                    objList = Nothing
                End If
            End Try
        End Sub


        ''' <summary>
        ''' Reads the content types collection from a particluar web
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ReadContentTypes()
            Dim objCTypeList As XmlElement
            Dim objList As WebManagement.Webs = Nothing
            Dim objContentTypeXML As XmlElement
            Dim strCTypeId As String, strCTypeName As String
            Dim objSpContentType As XmlElement
            Dim objErr As Exception
            Try
                ' Repeats the mode check with And, which evaluates both sides. Only web mode on a
                ' SharePoint 2007 family server reads anything.
                If Me.m_Handle_Server_Calls = True And Me.Site.SiteContext.Family = SPVersionFamily.SharePoint2007 Then
                    objList = New WebManagement.Webs()
                    objList.Url = SharePointRequestClient.BuildManagementUrl(Me.Site.Url, SharePointRequestClient.ManagementType.Web)
                    objList.Credentials = Me.Site.RequestManager.Credentials
                    Me.Site.RequestManager.AttachCookie(objList)
                    ' Returns the web's content type summaries; each full schema is then fetched
                    ' by Id through the same proxy.
                    objCTypeList = objList.GetContentTypes()

                    For Each objContentTypeXML In objCTypeList
                        strCTypeId = objContentTypeXML.Attributes(Decompressor.IdAttributeText()).Value
                        strCTypeName = objContentTypeXML.Attributes(Decompressor.NameAttributeText()).Value
                        Try
                            objSpContentType = objList.GetContentType(strCTypeId)
                            ' Stores name, Id and full schema element, the shape later read by the
                            ' lookups and by ApplyContentTypes.
                            MyBase.InnerList.Add(New ListItemData(strCTypeName, strCTypeId, objSpContentType))
                        Catch objErr
                            Dim objlogmanager As Logger = Global.Logging.LogManager.GetInstance()
                            objlogmanager.WriteToLog(Decompressor.WebLogSourceText(), Decompressor.TextAt34706Len56(), objErr.Message)
                        End Try
                    Next
                End If
            Catch objErr
                Dim objlogmanager As Logger = Global.Logging.LogManager.GetInstance()
                ' Outer failures are logged and the items already added stay in the collection.
                objlogmanager.WriteToLog(Decompressor.WebLogSourceText(), Decompressor.TextAt33888Len36(), objErr.Message)
            Finally
                If objList IsNot Nothing Then
                    objList.Dispose()
                    objList = Nothing
                End If
            End Try
        End Sub

#End Region

    End Class

End Namespace
