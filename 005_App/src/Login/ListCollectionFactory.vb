' Opens a SharePoint session for a URL, works out whether the URL points at a list or a folder,
' and keeps the list, its folder and its fields in instance fields. When the settings name a
' column, SendRequest turns that display name into an internal name, raises EnabledChanged and
' sends two collector requests through the same request client. When no column is named, it hands
' the fields to the caller through ColumnList instead. Caught failures are recorded in LastError,
' and the session is disposed at the end of every SendRequest call.
Imports System.Web.Services.Protocols
Imports System.Net

Imports Pelvera.Office.SharePoint.Remoting.RequestManagement

Namespace Login

    Partial Friend Class ListCollectionFactory

        Public EnabledChanged As EnabledChangedHandler
        Public ColumnValueChanged As ColumnValueChangedHandler

        ''' <summary>
        ''' Request client replaced on each SendRequest call; SendNotifications uses the one from
        ''' the latest call, so SendRequest must have run first.
        ''' </summary>
        Dim _pathHelper As SharePointRequestClient = Nothing
        ''' <summary>
        ''' Session opened by SendRequest and disposed and cleared in its Finally block, so it is
        ''' Nothing between calls.
        ''' </summary>
        Dim _collector As App.VersionHistory.SharePointWeb = Nothing
        ''' <summary>
        ''' _siteItem and _folderLink are filled together by SendRequest and stay set after it
        ''' returns; SendNotifications reads both, and throws if they are still Nothing.
        ''' </summary>
        Dim _siteItem As App.VersionHistory.SharePointList = Nothing
        Dim _folderLink As App.VersionHistory.RemoteObject = Nothing
        Dim _itemCount As Integer
        ''-- retrieves the current network credentials.
        Dim _credentials As NetworkCredential = CredentialCache.DefaultCredentials
        Dim _showErrors As Boolean = True
        Dim _timeoutSeconds As Double
        ''-- stores the reference of the ExportSettings object.
        Dim _settings As ExportSettings
        Dim _errorMessage As String = String.Empty

        Public Sub New(ByVal settings As ExportSettings)
            'Keep a reference to the proper site state manager object
            _settings = settings

            _pathHelper = New SharePointRequestClient(_credentials, au.oz())

            'Stores the network credentials information
            _credentials = settings.Credential
        End Sub

        ''' <summary>
        ''' Returns True only when the URL resolves to a list or folder and the matching branch
        ''' completes; a URL of any other type, and every caught exception, gives False.
        ''' </summary>
        Public Function SendRequest(ByVal url As String) As Boolean
            Dim result As Boolean = False
            Dim remoteObject As Object = Nothing
            Dim objectType As RemoteObjectType

            Try
                '-- Retrieve the object.
                _pathHelper = New SharePointRequestClient(_credentials, au.oz())
                _collector = _pathHelper.OpenSession(url, "")
                ' FindObject reports the kind of object through objectType, which drives the
                ' Select Case below.
                remoteObject = _collector.FindObject(url, objectType)

                '-- Create the object reference
                Select Case objectType
                    Case RemoteObjectType.List
                        _siteItem = remoteObject
                        _folderLink = _siteItem.RootFolder
                    Case RemoteObjectType.Folder
                        _folderLink = remoteObject
                        _siteItem = _folderLink.Context
                    Case Else
                        _folderLink = Nothing
                        _siteItem = Nothing

                End Select

                ' A column was chosen, so it is resolved against the list's fields before
                ' notifying, and the collectors see the internal name.
                If Not _folderLink Is Nothing And Not _settings.FieldName = String.Empty Then
                    _columnList = _siteItem.Fields

                    _settings.FieldName = ResolveColumnValue(_columnList)

                    ''-- Request parent to report success
                    EnabledChanged.Invoke(True)
                    ' Runs while the session is still open, before Finally disposes it.
                    ' EnabledChanged must have a handler, or the Invoke above throws and the
                    ' general catch reports it.
                    SendNotifications(_folderLink.RelativeUrl)
                    Return True

                ElseIf Not _folderLink Is Nothing And _settings.FieldName = String.Empty Then
                    ' No column chosen, so the list's fields and its ListTemplate value are handed
                    ' to the caller through ColumnList and ItemCount, and no request is sent.
                    ColumnList = _siteItem.Fields
                    ItemCount = _siteItem.ListTemplate
                    Return True
                Else
                    '-- Display the message
                    MessageBox.Show(Strings.uc(), Global.Logging.LogManager.GetInstance().ProductName, _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' Exit Function returns the default False.
                    Exit Function
                End If
            Catch ex As App.VersionHistory.AreaException
                ' Area errors are only recorded in LastError, with no message box or log entry;
                ' the detail text of an inner SOAP fault is preferred over the wrapper's message.
                If Not ex.InnerException Is Nothing Then
                    If TypeOf (ex.InnerException) Is SoapException Then
                        _errorMessage = CType(ex.InnerException, SoapException).Detail.InnerText
                    Else
                        _errorMessage = ex.InnerException.Message
                    End If
                Else
                    _errorMessage = ex.Message
                End If
            Catch ex As WebException
                ' Network errors and all other errors are recorded, shown to the user and logged.
                _errorMessage = ex.Message
                MessageBox.Show(ex.Message, Global.Logging.LogManager.GetInstance().ProductName, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Global.Logging.LogManager.GetInstance().WriteToLog(Strings.aka(), Strings.ud(), ex.Message)
            Catch ex As Exception
                _errorMessage = ex.Message()
                MessageBox.Show(ex.Message, Global.Logging.LogManager.GetInstance().ProductName, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Global.Logging.LogManager.GetInstance().WriteToLog(Strings.aka(), Strings.ud(), ex.Message)
            Finally
                '-- Make a clean exit.
                If Not _collector Is Nothing Then
                    ' Finally also runs before each Return inside Try, so the session is disposed
                    ' on the success paths too.
                    _collector.Dispose()
                    _collector.Dispose()
                    _collector = Nothing
                End If
            End Try
            ' Reached only after a caught exception, where result is still False.
            Return result
        End Function
        '********************************************************************************************************
        Public Property ItemCount() As Integer
            Get
                Return _itemCount
            End Get

            Set(ByVal value As Integer)
                _itemCount = value
            End Set
        End Property

        Dim _columnList As App.VersionHistory.FieldCollection = Nothing
        Public Property ColumnList() As App.VersionHistory.FieldCollection
            Get
                Return _columnList
            End Get

            Set(ByVal value As App.VersionHistory.FieldCollection)
                _columnList = value
            End Set
        End Property

        ''' <summary>
        ''' Looks for the field whose DisplayName equals FieldName, ignoring case, and swaps in its
        ''' InternalName. For example, FieldName "due date" and a field with DisplayName "Due Date"
        ''' and InternalName "DueDate" give "DueDate". With no match, FieldName comes back
        ''' unchanged. It writes _settings.FieldName itself, so the caller's assignment repeats the
        ''' same value.
        ''' </summary>
        Private Function ResolveColumnValue(ByVal columns As App.VersionHistory.FieldCollection) As String

            Dim field As App.VersionHistory.SharePointField

            Try
                '-- Try to search based on title and return the folder path.
                For Each field In columns
                    If String.Equals(_settings.FieldName, field.DisplayName _
                      , StringComparison.InvariantCultureIgnoreCase) Then
                        _settings.FieldName = field.InternalName
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ' An error while enumerating is logged, and the value as it stands is returned.
                Global.Logging.LogManager.GetInstance().WriteToLog(Strings.ua(), Strings.ub(), ex.Message)
            End Try

            Return _settings.FieldName
        End Function

        '********************************************************************************************************

        Public Sub SendNotifications(ByVal listname As String)
            ' The DocumentCollector request goes out before the FolderCollector request; both get
            ' the same site URL, list name and list id.
            SendDeleteRequest(listname)
            SendCreateRequest(listname)
        End Sub
        Private Sub SendCreateRequest(ByVal listname As String)
            ' _siteItem.Name must be a GUID string or the Guid constructor throws; when this is
            ' called from SendRequest, that exception is caught there.
            _pathHelper.ExecuteRequest(RequestType.CollectListItemWithXmlResult, New FolderCollector(Me, _
                _folderLink.Site.Url, _
                listname, New Guid(_siteItem.Name)), False)
        End Sub
        Private Sub SendDeleteRequest(ByVal listname As String)
            _pathHelper.ExecuteRequest(RequestType.CollectListItemWithXmlResult, New DocumentCollector(Me, _
                                            _folderLink.Site.Url, _
                                            listname, New Guid(_siteItem.Name)), False)
        End Sub

        ''' <summary>
        ''' Set only in SendRequest's catch blocks and never cleared on success, so it can still
        ''' hold the message from an earlier failed call.
        ''' </summary>
        Public ReadOnly Property LastError() As String
            Get
                Return _errorMessage
            End Get
        End Property

        Public Property TimeoutSeconds() As Double
            Get
                Return _timeoutSeconds
            End Get
            Set(ByVal value As Double)
                _timeoutSeconds = value
            End Set
        End Property

        Public Property ShowErrors() As Boolean
            Get
                Return _showErrors
            End Get
            Set(ByVal value As Boolean)
                _showErrors = value
            End Set
        End Property

        ''' <summary>
        ''' SendRequest raises this with True after the column is resolved, just before the
        ''' notifications are sent.
        ''' </summary>
        Public Delegate Sub EnabledChangedHandler(ByVal enabled As Boolean)
        Public Delegate Sub ColumnValueChangedHandler(ByVal url As String, ByVal columnValue As String)

    End Class

End Namespace
