' Builds a read-only record of one profile entry from an XML element, a table of server properties
' and a RemoteObject2 parent. The constructor resets every field to a default, stores the parent,
' copies the property table and then reads the element's attributes. Parsing needs the parent,
' because the date and author values are resolved through it. Failures while copying or parsing
' are logged rather than thrown, so callers can get a partly filled object. Email, Category and
' Location are read lazily from the copied table and cached, and Dispose empties that copy.
Imports System.Xml
Imports System.Collections
Imports System.Globalization

Imports Logging
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement

Namespace App.VersionHistory

    ''' <summary>
    ''' Represents the details read from a profile entry.
    ''' </summary>
    Public Class UserProfile
        Implements IDisposable

#Region " Private Member Declarations "

        ''' <summary>
        ''' Holds the ServerName attribute, or String.Empty when the attribute is absent, because
        ''' GetValue never returns Nothing.
        ''' </summary>
        Private _title As String
        Private _lastModified As DateTime
        Private _author As String
        ''' <summary>
        ''' Set only by the constructor, and ParseElement reads ParentList and Context through it.
        ''' </summary>
        Private _context As RemoteObject2
        Private _version As System.Version
        ''' <summary>
        ''' Filled from the SharePointVersion attribute, with 0 for a missing or non-numeric value;
        ''' no property exposes it.
        ''' </summary>
        Private _sharePointVersion As Integer
        Private _summary As String
        ''' <summary>
        ''' A shallow copy of the table passed to the constructor, so Email, Category and Location
        ''' read this copy and not the caller's table.
        ''' </summary>
        Private _properties As Hashtable

        ''' <summary>
        ''' Nothing means "not yet resolved" for these three lazy fields; once a string is cached,
        ''' the getter stops looking in the table.
        ''' </summary>
        Private _email As String = Nothing
        Private _category As String = Nothing
        Private _location As String = Nothing
        Private disposed As Boolean = False

#End Region

#Region " Constructor "

        ''' <summary>
        ''' The order matters: the reset runs first because it sets _context to Nothing, and
        ''' _context must be assigned before ParseElement dereferences Context.ParentList.
        ''' </summary>
        Friend Sub New(ByVal profileElement As XmlElement, ByVal serverProp As Hashtable, ByVal parentObject As RemoteObject2)

            ' Puts every field into a known default, so fields that ParseElement never reaches
            ' still hold usable values.
            UserProfile_Initialize()

            _context = parentObject

            ' assign properties
            SetServerProperty(serverProp)

            ' initialize the values from the xml element
            ParseElement(profileElement)

        End Sub

#End Region

#Region " Public Property "
        ''' <summary>
        ''' Specifies the Title.
        ''' </summary>
        Public ReadOnly Property Title() As String
            Get
                Return _title
            End Get
        End Property

        ''' <summary>
        ''' Specifies the Last Modified Date.
        ''' </summary>
        Public ReadOnly Property LastModified() As DateTime
            Get
                Return _lastModified
            End Get
        End Property

        ''' <summary>
        ''' Specifies the Author.
        ''' </summary>
        Public ReadOnly Property Author() As String
            Get
                Return _author
            End Get
        End Property

        ''' <summary>
        ''' Represents the <see cref="RemoteObject2"/> object
        ''' </summary>
        Public ReadOnly Property Context() As RemoteObject2
            Get
                Return _context
            End Get
        End Property

        ''' <summary>
        ''' Represents the version consists of Major and Minor version.
        ''' </summary>
        Public ReadOnly Property Version() As System.Version
            Get
                Return _version
            End Get
        End Property

        ''' <summary>
        ''' Represents the summary.
        ''' </summary>
        Public ReadOnly Property Summary() As String
            Get
                Return _summary
            End Get
        End Property

        ''' <summary>
        ''' Represents a collection of properties.
        ''' </summary>
        Public ReadOnly Property Properties() As Hashtable
            Get
                Return _properties
            End Get
        End Property

        ''' <summary>
        ''' Returns the value stored under CConstants.ServerProperty_VirtualPath in the copied
        ''' table, and caches it in _email after the first successful read.
        ''' </summary>
        Public ReadOnly Property Email() As String
            Get
                If (Me._email Is Nothing) Then
                    Dim serverProp As Hashtable = Me._properties
                    Try
                        If serverProp Is Nothing OrElse _
                                Not serverProp.ContainsKey(CConstants.ServerProperty_VirtualPath) Then
                            ' This path caches nothing, so a later call checks the table again;
                            ' after Dispose the table is Nothing, so an uncached value stays "".
                            Return ""
                        Else
                            Me._email = serverProp(CConstants.ServerProperty_VirtualPath).ToString()
                        End If
                    Catch ex As Exception
                        ' An error here is logged and "" is cached, so the getter does not retry
                        ' or log again on later calls.
                        Global.Logging.LogManager.GetInstance().WriteToLog(CConstants.ErrCtx_Configuration, CConstants.LogDetail_ServerProperty_VirtualPathFailure, ex.Message)
                        Me._email = ""
                    Finally
                        serverProp = Nothing
                    End Try
                End If
                Return Me._email
            End Get
        End Property

        ''' <summary>
        ''' Works like Email, but reads the CConstants.ServerProperty_AuthenticateServer key and
        ''' caches the result in _category.
        ''' </summary>
        Public ReadOnly Property Category() As String
            Get
                If (Me._category Is Nothing) Then
                    Dim serverProp As Hashtable = Me._properties
                    Try
                        If serverProp Is Nothing OrElse _
                                Not serverProp.ContainsKey(CConstants.ServerProperty_AuthenticateServer) Then
                            Return ""
                        Else
                            Me._category = serverProp(CConstants.ServerProperty_AuthenticateServer).ToString()
                        End If
                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(CConstants.ErrCtx_Configuration, CConstants.LogDetail_ServerProperty_AuthenticateServerFailure, ex.Message)
                        Me._category = ""
                    Finally
                        serverProp = Nothing
                    End Try
                End If
                Return Me._category
            End Get
        End Property

        ''' <summary>
        ''' Works like Email, but reads the CConstants.ServerProperty_UrlEncodingServer key and
        ''' caches the result in _location.
        ''' </summary>
        Public ReadOnly Property Location() As String
            Get
                If (Me._location Is Nothing) Then
                    Dim serverProp As Hashtable = Me._properties
                    Try

                        If serverProp Is Nothing OrElse _
                                Not serverProp.ContainsKey(CConstants.ServerProperty_UrlEncodingServer) Then
                            Return ""

                        Else

                            Me._location = serverProp(CConstants.ServerProperty_UrlEncodingServer).ToString()
                        End If
                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(CConstants.ErrCtx_Configuration, CConstants.LogDetail_ServerProperty_UrlEncodingServerFailure, ex.Message)
                        Me._location = ""
                    Finally
                        serverProp = Nothing
                    End Try
                End If
                Return Me._location
            End Get
        End Property

#End Region

#Region " Private Method Declarations "

        ''' <summary>
        ''' Initialize the data.
        ''' </summary>
        Private Sub UserProfile_Initialize()

            ' set default setting
            _title = String.Empty
            _lastModified = New DateTime()
            _author = String.Empty
            _context = Nothing
            ' The default version is 0.0, which remains if parsing stops before the version
            ' attribute is read.
            _version = New System.Version(0, 0)
            _sharePointVersion = 0
            _summary = String.Empty
            _properties = Nothing

        End Sub

        ''' <summary>
        ''' Stores the xml element values to appropriate variable.
        ''' </summary>
        ''' <param name="profileElement">The node to initialize the values in the respective variable.</param>
        Private Sub ParseElement(ByVal profileElement As XmlElement)

            ' One Try covers every step, so an exception at any point skips all later assignments.
            ' For example, if GetUserName throws, _version stays 0.0 and _summary stays
            ' String.Empty.
            Try

                ' title
                _title = GetValue(CConstants.XmlAttribute_ServerName, profileElement)

                ' last modified date
                Dim strLastUpdate As String = GetValue(CConstants.XmlAttribute_LastUpdateDate, profileElement)
                Dim dateFormat As CultureInfo
                If (strLastUpdate IsNot Nothing AndAlso Not strLastUpdate = String.Empty) Then
                    ' The date is parsed using the parent list's culture, with user overrides
                    ' turned off, so the result does not depend on the local machine's settings.
                    dateFormat = New CultureInfo(Context.ParentList.LanguageCode, False)
                    ' A successful parse is then shifted by TimeZoneId minutes. For example, with
                    ' a TimeZoneId of 60, a parsed time of 10:00 becomes 11:00.
                    If DateTime.TryParse(strLastUpdate, dateFormat, DateTimeStyles.None, _lastModified) Then
                        _lastModified = _lastModified.AddMinutes(Context.ParentList.TimeZoneId)
                    Else
                        ' TryParse resets _lastModified when it fails, so it must be set again
                        ' here; the current UTC time is used when the date is empty or cannot be
                        ' read.
                        _lastModified = DateTime.UtcNow
                    End If
                Else
                    _lastModified = DateTime.UtcNow
                End If

                ' author
                _author = GetValue(CConstants.XmlAttribute_UpdatedBy, profileElement)

                ' Names that contain the CConstants.UsernameStringSsecHostName marker are kept as
                ' they are; all other names are swapped for the display name that the context
                ' returns.
                If Not _author.Contains(CConstants.UsernameStringSsecHostName) Then

                    _author = Context.Context.GetUserName(_author, UserNameQueryType.DisplayName)

                End If

                Dim versionInfo As String = GetValue(CConstants.XmlAttribute_VersionInfo, profileElement)

                ' When the version text starts with the CConstants.VersionInfoStartR prefix, its
                ' first character is dropped before the text is parsed.
                If versionInfo.StartsWith(CConstants.VersionInfoStartR) Then
                    _version = PermissionParser.ParseVersion(versionInfo.Substring(1))
                Else

                    _version = PermissionParser.ParseVersion(versionInfo)
                End If

                ' GetIntValue turns a missing or non-numeric attribute into 0, so this line never
                ' throws.
                _sharePointVersion = GetIntValue(CConstants.XmlAttribute_SharePointVersion, profileElement)
                _summary = GetValue(CConstants.XmlAttribute_VirtualPath, profileElement)

            Catch ex As Exception

                Global.Logging.LogManager.GetInstance().WriteToLog(CConstants.ErrCtx_Configuration, CConstants.LogDetail_ReadConfiguration, ex.Message, ex.StackTrace)

            End Try

        End Sub

        ''' <summary>
        ''' Sets the value of the properties.
        ''' </summary>
        Private Sub SetServerProperty(ByVal serverProp As Hashtable)

            Try
                If serverProp IsNot Nothing Then
                    ' Hashtable.Clone makes a shallow copy: the keys and values are shared, but
                    ' adding or removing entries in the caller's table does not change this one.
                    Me._properties = CType(serverProp.Clone, Hashtable)
                Else
                    ' With no table, all three lazy getters return "".
                    Me._properties = Nothing
                End If
            Catch ex As Exception
                ' just log the messge
                Global.Logging.LogManager.GetInstance().WriteToLog(CConstants.ErrCtx_Configuration, _
                                      CConstants.LogDetail_SetServerProperty, ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Gets the attribute value from the node correspond to the passing name.
        ''' </summary>
        ''' <param name="attributeName">The attribute name which is going to get the value.</param>
        ''' <param name="element">The XML node to get the attribute value.</param>
        Private Function GetValue(ByVal attributeName As String, ByVal element As XmlElement) As String

            ' Starting from String.Empty means a missing attribute gives "" instead of Nothing,
            ' which lets callers use methods such as Contains and StartsWith without checking for
            ' null.
            Dim result As String = String.Empty

            If element.HasAttribute(attributeName) Then
                result = element.Attributes(attributeName).Value
            End If

            Return result

        End Function

        ''' <summary>
        ''' Gets the integer attribute value of the specified xml node and attribute.
        ''' </summary>
        ''' <param name="attributeName">The attribute name which is going to get the value.</param>
        ''' <param name="element">The XML node to get the attribute value.</param>
        Private Function GetIntValue(ByVal attributeName As String, ByVal element As XmlElement) As Integer

            ' A missing attribute leaves "", and Convert.ToInt32 throws on "", so the catch below
            ' returns 0 for it.
            Dim result As String = String.Empty
            Dim retResult As Integer = 0

            If element.HasAttribute(attributeName) Then
                result = element.Attributes(attributeName).Value
            End If

            Try
                ' For example, "12" gives 12, while "abc" or "99999999999" throws a format or
                ' overflow error and gives 0.
                retResult = Convert.ToInt32(result)
            Catch ex As Exception
                retResult = 0
            End Try
            Return retResult

        End Function


#End Region

#Region " IDisposable Support "
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposed Then
                ' Only the private copy is cleared, so the table the caller passed to the
                ' constructor keeps its entries.
                If disposing AndAlso Me._properties IsNot Nothing Then
                    Me._properties.Clear()
                    Me._properties = Nothing
                End If

            End If
            ' The object is marked as disposed on every call, so later calls do nothing.
            Me.disposed = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Passes True so the managed cleanup above runs, then tells the runtime that no
            ' finalization is needed for this object.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

#End Region

    End Class

End Namespace
