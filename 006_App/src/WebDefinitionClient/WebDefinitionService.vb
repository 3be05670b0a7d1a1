' Client for a remote definition service on one SharePointWeb, used to create webs, read and
' update web definitions, and update list settings. The constructor takes the web's request
' manager, credentials and URL, resolves the service display name and path, encodes the two parity
' strings, and then calls Establish. Establish builds the service client, verifies it and keeps
' the returned ticket. Each public operation runs only when that client exists and verification
' succeeded. It then installs a fresh definition header with the ticket, a new request token and
' the destination parity before making its single call. SOAP header faults are rethrown as
' AreaException; other errors are logged and yield False or Nothing.
Imports System.Net
Imports System.Xml
Imports System.Web.Services.Protocols
Imports App.Resources
Imports App.SharePoint.Sync
Imports App.VersionHistory
Imports Logging
Imports SharePointRemotingResults
Imports Pelvera.Office.SharePoint.Remoting.Schema
Imports Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement

Namespace WebDefinitionClient
    Public Class WebDefinitionService
        Implements IDisposable

        Private m_requestClient As SharePointRequestClient = Nothing
        Private m_webApplicationcredential As ICredentials = Nothing
        Private m_webobject As SharePointWeb = Nothing

        Private m_clientROMDefinition As SharePointDefinitionService

        ''' <summary>
        ''' This field and m_DefinitionServicePath start from Decompressor text, but the constructor
        ''' replaces both with the request client's resolver results before Establish reads them.
        ''' </summary>
        Private m_HeaderROMDefManagementName As String = Decompressor.TextAt834Len80()
        Private m_Web As String = String.Empty
        Private m_DefinitionServicePath As String = Decompressor.TextAt22746Len76()

        Private m_ROMDefManagementverified As Boolean = False
        ''' <summary>
        ''' Filled from the service header after Verify and copied into every definition header. It
        ''' stays empty if Establish fails.
        ''' </summary>
        Private m_ROMDefManagementTicket As String = String.Empty

        ''' <summary>
        ''' The constructor replaces both parity strings with their ParityEncoder results. The
        ''' source value goes into the service header, and the destination value goes into every
        ''' definition header.
        ''' </summary>
        Private m_SourceEncParity As String = Decompressor.TextAt21294Len230()
        Private m_DestinationEncParity As String = Decompressor.TextAt16186Len214()
        ''' <summary>
        ''' This field and the next four are used only as arguments to ParityEncoder.Encode; nothing
        ''' else here reads them.
        ''' </summary>
        Private m_defaultencoding As String = Decompressor.TextAt42112Len18()
        Private m_encodingparity As String = Decompressor.TextAt12364Len24()
        Private m_indexofencinginByteArray As Integer = 2
        Private m_encodingchildparity As String = Decompressor.TextAt11820Len32()

        Private m_securitytokendefaultlength As Integer = 256

        Friend Sub New(ByVal w As SharePointWeb)
            Me.m_webobject = w
            ' The request client must be set first, because the following lines read its
            ' credentials and resolvers.
            Me.m_requestClient = w.RequestManager
            Me.m_webApplicationcredential = Me.m_requestClient.Credentials
            Me.m_Web = Me.m_webobject.Url
            Me.m_HeaderROMDefManagementName = Me.m_requestClient.UrlResolver.Invoke(SharePointRequestClient.RomServiceManagementType.Definition)
            Me.m_DefinitionServicePath = Me.m_requestClient.NameResolver.Invoke(SharePointRequestClient.RomServiceManagementType.Definition)
            ' Each parity string is encoded from its own initial value, and the encoded form
            ' replaces it before Establish uses the source one.
            Me.m_SourceEncParity = App.Text.ParityEncoder.Encode(Me.m_SourceEncParity, m_defaultencoding, m_encodingparity, m_indexofencinginByteArray, m_encodingchildparity, m_securitytokendefaultlength)
            Me.m_DestinationEncParity = App.Text.ParityEncoder.Encode(Me.m_DestinationEncParity, m_defaultencoding, m_encodingparity, m_indexofencinginByteArray, m_encodingchildparity, m_securitytokendefaultlength)
            ' Establish runs last because it needs the URL, name, path and encoded parity set
            ' above. A SOAP header fault there propagates out of the constructor as AreaException;
            ' any other failure leaves IsConnected False.
            Me.Establish()
        End Sub

        Private Sub Establish()
            Try

                Dim ObjROMDefManagementHeader As New SPServiceHeader
                ObjROMDefManagementHeader.ServiceParity = Me.m_SourceEncParity
                ObjROMDefManagementHeader.ServiceVersion = Decompressor.TextAt5296Len6()
                ObjROMDefManagementHeader.ServiceDisplayName = m_HeaderROMDefManagementName

                Me.m_clientROMDefinition = New SharePointDefinitionService
                ' The endpoint is formatted from the web URL and the resolved service path.
                Me.m_clientROMDefinition.ServiceUrl = String.Format(Decompressor.TextAt11170Len14(), Me.m_Web, Me.m_DefinitionServicePath)

                Me.m_clientROMDefinition.Credentials = Me.m_webApplicationcredential
                Me.m_clientROMDefinition.ServiceHeader = ObjROMDefManagementHeader
                ' Verify's result gates every later operation. The ticket is read from the header
                ' only after Verify returns.
                Me.m_ROMDefManagementverified = Me.m_clientROMDefinition.Verify()
                Me.m_ROMDefManagementTicket = Me.m_clientROMDefinition.ServiceHeader.ServiceTicket

            Catch se_ex As SoapHeaderException
                Me.m_ROMDefManagementverified = False
                Throw New AreaException(se_ex.Message)
            Catch ex As Exception
                Me.m_ROMDefManagementverified = False
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt10788Len38(), Decompressor.awb(), ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Builds a request token from an 11-byte random array (indices 0 to 10) whose byte at
        ''' index 2 records which slot holds the service number. Example: for ServiceNumber 110, if
        ''' Next(3, 10) returns 7, byte 2 becomes 7 and byte 7 becomes 110. The bytes are then read
        ''' as ASCII text and passed through XmlConvert.EncodeName so the result is a valid XML
        ''' name.
        ''' </summary>
        Private Function GetRequestToken(ByVal ServiceNumber As Integer) As String
            Dim ObjByteArray(10) As Byte
            Dim RngForAddTypeByte As Random
            Dim AddTypeByte As Integer

            Dim ZeroPosition As Integer = 2
            AddTypeByte = -1

            Dim Value As Object = ServiceNumber

            ' The result starts empty and the catch leaves it that way, so a failed build yields
            ' an empty token instead of an exception.
            GetRequestToken = String.Empty

            Try
                ObjByteArray = New Byte(10) {}
                Array.Clear(ObjByteArray, 0, 10)

                RngForAddTypeByte = New Random
                RngForAddTypeByte.NextBytes(ObjByteArray)

                ' Next's upper bound is exclusive, so the slot is between 3 and 9. It never
                ' overwrites the index byte at position 2 and always stays inside the array.
                AddTypeByte = RngForAddTypeByte.Next(3, 10)

                ObjByteArray(ZeroPosition) = CByte(AddTypeByte)
                ' CByte throws for values outside 0 to 255; the callers here pass 110, 111, 112
                ' and 150.
                ObjByteArray(AddTypeByte) = CByte(Value)

                GetRequestToken = XmlConvert.EncodeName(System.Text.Encoding.ASCII.GetString(ObjByteArray))
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt10788Len38(), Decompressor.TextAt9956Len40(), ex.Message)
            End Try
        End Function

        Public Function CreateWeb(ByVal ServerRelativeUrl As String, ByVal WebDetails As XWebCreate) As Boolean
            Dim ROMWeb As WebDefintionDetails = Nothing
            Dim ObjROMDefManagementHeader As SPDefinitionHeader
            Dim verified As Boolean = False
            Try
                ' When the client is missing or unverified, including after Dispose, the method
                ' returns False without calling the service.
                If Not Me.m_clientROMDefinition Is Nothing AndAlso Me.m_ROMDefManagementverified Then
                    'The static members should not be used here.
                    ObjROMDefManagementHeader = New SPDefinitionHeader
                    ObjROMDefManagementHeader.ServiceTicket = Me.m_ROMDefManagementTicket
                    ' Each call gets a fresh token. CreateWebWithOptions passes the same service
                    ' number, while reading a web, updating a web and updating a list each pass a
                    ' different one.
                    ObjROMDefManagementHeader.RequestToken = GetRequestToken(110)
                    ObjROMDefManagementHeader.RequestParity = Me.m_DestinationEncParity
                    ' The header is set on the shared client object just before the call, so every
                    ' operation replaces it; only the ticket is reused between calls.
                    Me.m_clientROMDefinition.DefinitionHeader = ObjROMDefManagementHeader
                    ROMWeb = New WebDefintionDetails
                    ROMWeb.Title = WebDetails.Title
                    ROMWeb.Description = WebDetails.Description
                    ' Language is copied but LocaleID is not; CreateWebWithOptions does the
                    ' reverse.
                    ROMWeb.Language = WebDetails.Language
                    ROMWeb.Template = WebDetails.Template
                    ROMWeb.UseUniquePermissions = WebDetails.UseUniquePermissions
                    ROMWeb.ConvertIfAlreadyExists = WebDetails.ConvertIfAlreadyExists
                    verified = Me.m_clientROMDefinition.CreateWeb(ServerRelativeUrl, ROMWeb)
                End If
            Catch soapEx As SoapHeaderException
                ' SOAP header faults are converted and rethrown without logging. Every other
                ' exception is logged and the method returns False.
                Throw New AreaException(soapEx.Message)
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt10788Len38(), Decompressor.avy(), ex.Message)
            End Try

            Return verified
        End Function

        Public Function GetWebDefinition(ByVal WebId As Guid) As WebDefintionDetails
            Dim ROMWeb As WebDefintionDetails = Nothing
            Dim ObjROMDefManagementHeader As SPDefinitionHeader
            Dim verified As Boolean = False

            Try
                ' Returns Nothing when the client is not connected, after Dispose, or when a
                ' non-SOAP error is logged.
                If Not Me.m_clientROMDefinition Is Nothing AndAlso Me.m_ROMDefManagementverified Then
                    ObjROMDefManagementHeader = New SPDefinitionHeader
                    ObjROMDefManagementHeader.ServiceTicket = Me.m_ROMDefManagementTicket
                    ObjROMDefManagementHeader.RequestToken = GetRequestToken(111)
                    ObjROMDefManagementHeader.RequestParity = Me.m_DestinationEncParity
                    Me.m_clientROMDefinition.DefinitionHeader = ObjROMDefManagementHeader
                    ROMWeb = Me.m_clientROMDefinition.GetWebDefinition(WebId.ToString)
                End If
            Catch soapEx As SoapHeaderException
                ROMWeb = Nothing
                Throw New AreaException(soapEx.Message)
            Catch ex As Exception
                ROMWeb = Nothing
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt10788Len38(), Decompressor.TextAt8726Len26(), ex.Message)
            End Try

            Return ROMWeb
        End Function

        Public Function UpdateWeb(ByVal WebId As Guid, ByVal ROMWebUpdate As XWebUpdate) As Boolean
            Dim ROMWeb As WebDefintionDetails = Nothing
            Dim ObjROMDefManagementHeader As SPDefinitionHeader
            Dim verified As Boolean = False
            Try
                If Not Me.m_clientROMDefinition Is Nothing AndAlso Me.m_ROMDefManagementverified Then
                    'The static members should not be used here.
                    ObjROMDefManagementHeader = New SPDefinitionHeader
                    ObjROMDefManagementHeader.ServiceTicket = Me.m_ROMDefManagementTicket
                    ObjROMDefManagementHeader.RequestToken = GetRequestToken(112)
                    ObjROMDefManagementHeader.RequestParity = Me.m_DestinationEncParity
                    Me.m_clientROMDefinition.DefinitionHeader = ObjROMDefManagementHeader
                    ROMWeb = New WebDefintionDetails
                    ROMWeb.Title = ROMWebUpdate.Title
                    ROMWeb.Description = ROMWebUpdate.Description
                    ROMWeb.LocaleID = ROMWebUpdate.LocaleID
                    ROMWeb.Template = ROMWebUpdate.Template
                    ROMWeb.UseUniquePermissions = ROMWebUpdate.UseUniquePermissions
                    ROMWeb.SortOrder = ROMWebUpdate.SortOrder
                    ROMWeb.Language = ROMWebUpdate.Language
                    ROMWeb.TimeZone = ROMWebUpdate.TimeZone
                    ROMWeb.TimeFormat = ROMWebUpdate.TimeFormat
                    ROMWeb.CalendarType = ROMWebUpdate.CalendarType
                    ROMWeb.ConvertIfAlreadyExists = ROMWebUpdate.ConvertIfAlreadyExists
                    ' UpdateType is sent as a separate argument rather than inside the details
                    ' object.
                    verified = Me.m_clientROMDefinition.UpdateWeb(WebId.ToString, ROMWeb, ROMWebUpdate.UpdateType)
                End If
            Catch soapEx As SoapHeaderException
                Throw New AreaException(soapEx.Message)
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt10788Len38(), Decompressor.avw(), ex.Message)
            End Try

            Return verified
        End Function

        Public Function CreateWebSimple(ByVal ServerRelativeUrl As String, ByVal Title As String, ByVal Description As String, ByVal LocaleID As Integer, ByVal Template As String) As Boolean
            ' Delegates with both UseUniquePermissions and ConvertIfAlreadyExists set to False.
            Return CreateWebWithOptions(ServerRelativeUrl, Title, Description, LocaleID, Template, False, False)
        End Function

        Public Function CreateWebWithOptions(ByVal ServerRelativeUrl As String, ByVal Title As String, ByVal Description As String, ByVal LocaleID As Integer, ByVal Template As String, ByVal UseUniquePermissions As Boolean, ByVal ConvertIfAlreadyExists As Boolean) As Boolean
            Dim ROMWeb As WebDefintionDetails = Nothing
            Dim ObjROMDefManagementHeader As SPDefinitionHeader
            Dim verified As Boolean = False
            Try
                If Not Me.m_clientROMDefinition Is Nothing AndAlso Me.m_ROMDefManagementverified Then
                    'The static members should not be used here.
                    ObjROMDefManagementHeader = New SPDefinitionHeader
                    ObjROMDefManagementHeader.ServiceTicket = Me.m_ROMDefManagementTicket
                    ObjROMDefManagementHeader.RequestToken = GetRequestToken(110)
                    ObjROMDefManagementHeader.RequestParity = Me.m_DestinationEncParity
                    Me.m_clientROMDefinition.DefinitionHeader = ObjROMDefManagementHeader
                    ROMWeb = New WebDefintionDetails
                    ROMWeb.Title = Title
                    ROMWeb.Description = Description
                    ' CUInt throws OverflowException for a negative LocaleID. This happens before
                    ' the service call, so the general catch logs it and the method returns False.
                    ROMWeb.LocaleID = CUInt(LocaleID)
                    ROMWeb.Template = Template
                    ROMWeb.UseUniquePermissions = UseUniquePermissions
                    ROMWeb.ConvertIfAlreadyExists = ConvertIfAlreadyExists
                    verified = Me.m_clientROMDefinition.CreateWeb(ServerRelativeUrl, ROMWeb)
                End If
            Catch soapEx As SoapHeaderException
                Throw New AreaException(soapEx.Message)
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt10788Len38(), Decompressor.awb(), ex.Message)
            End Try

            Return verified
        End Function

        Public Function UpdateList(ByVal listId As Guid, ByVal ListParameters As ListUpdateSchema) As Boolean
            Dim ROMlist As ListDefintionDetails = Nothing
            Dim ObjROMDefManagementHeader As SPDefinitionHeader
            Dim verified As Boolean = False
            Try
                If Not Me.m_clientROMDefinition Is Nothing AndAlso Me.m_ROMDefManagementverified Then
                    'The static members should not be used here.
                    ObjROMDefManagementHeader = New SPDefinitionHeader
                    ObjROMDefManagementHeader.ServiceTicket = Me.m_ROMDefManagementTicket
                    ObjROMDefManagementHeader.RequestToken = GetRequestToken(150)
                    ObjROMDefManagementHeader.RequestParity = Me.m_DestinationEncParity
                    Me.m_clientROMDefinition.DefinitionHeader = ObjROMDefManagementHeader
                    ROMlist = New ListDefintionDetails
                    ' DraftVersionVisibility is sent as its Integer value. Only these four list
                    ' settings are passed to the service.
                    ROMlist.DraftVersionVisibilty = CInt(ListParameters.DraftVersionVisibility)
                    ROMlist.MajorVersionLimit = ListParameters.MajorVersionLimit
                    ROMlist.MajorWithMinorVersionsLimit = ListParameters.MajorWithMinorVersionsLimit
                    ROMlist.OnQuickLaunch = ListParameters.OnQuickLaunch
                    verified = Me.m_clientROMDefinition.UpdateList(listId.ToString, ROMlist)
                End If
            Catch soapEx As SoapHeaderException
                Throw New AreaException(soapEx.Message)
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt10788Len38(), Decompressor.awb(), ex.Message)
            End Try

            Return verified
        End Function

        Public ReadOnly Property IsConnected() As Boolean
            Get
                ' Reflects only the Verify result from the constructor and is never recomputed, so
                ' it keeps its value after Dispose even though operations then return False or
                ' Nothing.
                Return Me.m_ROMDefManagementverified
            End Get
        End Property

#Region "IHeader Members"
        Public Property ServiceDisplayName() As String
            Get
                ' Establish reads this name only once, during construction, so setting it later
                ' does not change the header already on the client.
                Return Me.m_HeaderROMDefManagementName
            End Get
            Set(ByVal value As String)
                Me.m_HeaderROMDefManagementName = value
            End Set
        End Property
#End Region

#Region "IDisposable Members"
        Private m_disposed As Boolean = False
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.m_disposed Then
                ' The service client is disposed only on an explicit Dispose and the field is then
                ' cleared, so later operations see Nothing and skip their calls. A second Dispose
                ' does nothing.
                If disposing AndAlso Not Me.m_clientROMDefinition Is Nothing Then
                    Me.m_clientROMDefinition.Dispose()
                    Me.m_clientROMDefinition = Nothing
                End If

            End If
            Me.m_disposed = True
        End Sub

        Public Sub Dispose() Implements System.IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
    End Class
End Namespace
