''' <summary>
''' Starts a Windows Forms task runner: Main loads product details, creates a named semaphore and
''' the logger, parses the command line for a task name and switches, checks evaluation and license,
''' then records the run, chooses credentials and shows MainForm. Each run is a row in an activity
''' log table keyed by task name and start time. SaveRunRecord and ClearRunRecord take the shared
''' semaphore around every change to that store, so InitializeSemaphore must succeed before either
''' is called. The module fields carry the run's state between these methods. When the run ends, the
''' logger is pointed back at the shared error log, writes a final entry and is destroyed.
''' </summary>
Friend Module Program
    ''' <summary>
    ''' Created by InitializeLogger; the Catch blocks of SaveRunRecord and ClearRunRecord write
    ''' through it, so it must exist before they run.
    ''' </summary>
    Private _logger As Logging.Logger
    Friend _appName As String
    Friend _appVersion As String
    ''' <summary>
    ''' Captured first in Main and never changed afterwards; together with _appName it locates the
    ''' run's row, and it is part of _runKey.
    ''' </summary>
    Friend _startTime As DateTime
    Friend _recordTime As DateTime
    ''' <summary>
    ''' Built from the instance name, task name and start time; it names the per-run log file and is
    ''' checked by ClearRunRecord before a row is removed.
    ''' </summary>
    Friend _runKey As String
    Friend _errorText As String
    ''' <summary>
    ''' Holds either the details last passed to SaveRunRecord or the exception text from
    ''' InitializeErrorLoggerFile.
    ''' </summary>
    Friend _lastError As String
    ''' <summary>
    ''' ChooseCredentials tries the user and password switches first, then _userSpec, then
    ''' _credentialSpec, then this field, and falls back to the process account.
    ''' </summary>
    Friend _altCredentialSpec As String
    Friend _userSpec As String
    Friend _userPassword As String
    Friend _credentialSpec As String
    Friend _userName As String
    Friend _password As String
    Friend _credentials As System.Net.ICredentials
    ''' <summary>
    ''' Set by the user switch even when it carries no value, which gives _userName and _password
    ''' top precedence in ChooseCredentials.
    ''' </summary>
    Friend _userSpecified As Boolean = False
    ''' <summary>
    ''' Cleared by the silent switch and ANDed with Environment.UserInteractive in
    ''' ChooseCredentials; False means no login dialog is shown.
    ''' </summary>
    Friend _interactive As Boolean = True
    ''' <summary>
    ''' The row that SaveRunRecord last found or added.
    ''' </summary>
    Friend _logRow As DataRow = Nothing
    Friend _scheduled As Boolean = False
    ''' <summary>
    ''' Named semaphore with a count of one that serializes access to the activity log store across
    ''' processes that open the same name.
    ''' </summary>
    Friend _instanceLock As System.Threading.Semaphore = Nothing
    ''' <summary>
    ''' Set when the stored task version begins with the dry-run marker.
    ''' </summary>
    Friend _dryRun As Boolean = False
    Friend _note As String = ""

    <STAThread()> _
    Public Sub Main()
        ' Taken before anything else so the run record key and the run key share one start time.
        _startTime = System.DateTime.Now

        ' Makes relative paths resolve next to the executable however the process was launched.
        Environment.CurrentDirectory = Application.StartupPath

        AddHandler Application.ThreadException, AddressOf OnThreadException
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf OnUnhandledException

        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False

        Application.EnableVisualStyles()

        ' The process exits without logging when the assembly version details cannot be logged.
        If Not App.Core.LicenseGuard.LogCurrentAssemblyVersionDetails() Then
            Exit Sub
        End If

        App.Core.LicenseGuard.SetDataPath(App.Core.ActivityLogStore.GetDataPath() & _
                                          Messages.ExceptionLogFileName())
        ' Must come before InitializeLogger, which copies the product name, description and
        ' version into the logger.
        MakeProductDetails()
        ' The semaphore must exist before any run record is saved or cleared.
        If Not InitializeSemaphore() Then
            Exit Sub
        End If
        ' A non-empty result means a prerequisite failed; the logger does not exist yet, so the
        ' run ends without a log entry.
        If Not String.IsNullOrEmpty(App.Core.ActivityLogStore.CheckPrerequisites()) Then
            Exit Sub
        End If
        ' Argument parsing writes through LogManager.GetInstance(), so the logger has to be
        ' created before it.
        If Not InitializeLogger() Then
            Exit Sub
        End If
        If Not ValidateAndExtractCommandLineParameters() Then
            ' Logs the end of the run with a placeholder for any name parsing left unset.
            _logger.WriteToLog(Messages.LogSource(), Messages.MainMethodName(), _
                               IIf(Not _appName Is Nothing, _appName, Messages.NotAvailableText()), _
                               IIf(Not _userName Is Nothing, _userName, Messages.NotAvailableText()), _
                               Messages.InteractivePrefix() & CStr(_interactive), _
                               Messages.RunEndedText())
            Exit Sub
        End If
        ' The run goes on only when evaluation passes and the license is valid; either failure is
        ' logged and exits before a run record is written.
        If Evaluation.EvaluationRunner.RunEvaluation(False, False) Then
            If Not App.Core.LicenseGuard.IsValid() Then
                _logger.WriteToLog(Messages.LogSource(), Messages.MainMethodName(), Messages.LicenseInvalidText())
                Exit Sub
            End If
        Else
            _logger.WriteToLog(Messages.LogSource(), Messages.MainMethodName(), Messages.ActivationFailedText())
            Exit Sub
        End If
        App.Core.EvalRestrictor.Initialize()
        _runKey = String.Format(Messages.RunKeyFormat(), App.Core.ActivityLogStore.GetInstanceName(), _appName, _startTime)
        Dim headers As ArrayList = New ArrayList()
        headers.Add(New Logging.LogHeader(Messages.TaskHeaderName(), _appName))
        headers.Add(New Logging.LogHeader(Messages.VersionHeaderName(), _appVersion.ToString()))
        ' The headers put the task name and version at the top of the per-run log file.
        _logger.LogHeaders = headers
        Try
            Dim canRun As Boolean = False
            ' Redirects the error log to a file named after the run key, with signaling off. The
            ' run is recorded as started before credentials are chosen, and a cancelled login
            ' removes that record again.
            If InitializeErrorLoggerFile(_runKey & Messages.RunLogFileExtension()) Then
                headers = Nothing
                _logger.EnableSignaling = False
                SaveRunRecord(Messages.RunStartedText(), False)
                ' The schedule settings file must be set before ChooseCredentials asks whether the
                ' task is scheduled.
                Pelvera.Office.Application.Schedule.ScheduleTaskSettings.SetXMLSettingsFileName( _
                    Application.StartupPath & Messages.ScheduleFileName())
                canRun = ChooseCredentials()
                If canRun Then
                    ' Server certificate checks are delegated to ValidateServerCertificate before
                    ' the form opens, so network calls made from the form go through it.
                    System.Net.ServicePointManager.ServerCertificateValidationCallback = _
                        New System.Net.Security.RemoteCertificateValidationCallback( _
                        AddressOf App.Core.ActivityLogStore.ValidateServerCertificate)
                    ' Blocks until MainForm closes; the Finally block then runs.
                    Application.Run(New MainForm())
                End If
            Else
                ' If the per-run log could not be set up, the run is recorded as an error together
                ' with the exception text kept in _lastError.
                SaveRunRecord(Messages.LogInitFailedText() & _lastError, True)
            End If
            headers = Nothing
        Catch e As Exception
            _logger.WriteToLog(Messages.LogSource(), Messages.MainMethodName(), e.Message)
        Finally
            ' Headers are cleared and the path is switched back to the shared error log, so the
            ' end-of-run entry lands there with signaling on. Failures are swallowed so that
            ' Destroy still runs.
            Try
                _logger.LogHeaders = Nothing
                If InitializeErrorLoggerFile(App.Core.ActivityLogStore.GetDataPath() & Messages.ErrorLogFileName()) Then
                    _logger.EnableSignaling = True
                    _logger.WriteToLog(Messages.LogSource(), Messages.MainMethodName(), _appName, _appVersion, _
                                       Messages.RunEndedText())
                End If
            Catch ex As Exception
            End Try
            Logging.LogManager.Destroy(_logger)
        End Try
    End Sub

    ''' <summary>
    ''' The run's credentials, chosen after the run record is saved; False when the run must not
    ''' go on.
    ''' </summary>
    Friend Function ChooseCredentials() As Boolean
        Dim canRun As Boolean = False
        Dim accountUser As String = Nothing
        Dim accountDomain As String = Nothing
        ' A scheduled task owned by the current user runs under the process account with default
        ' credentials and shows no prompt.
        If Pelvera.Office.Application.Schedule.ScheduleTaskSettings.IsTaskScheduled(_appName, True) AndAlso _
            Pelvera.Office.Application.Schedule.ScheduleTaskSettings.IsTaskOwnedByCurrentUser(_appName) Then
            canRun = True
            _scheduled = True
            _userName = Environment.UserDomainName & Messages.DomainSeparator() & Environment.UserName
            _credentials = System.Net.CredentialCache.DefaultCredentials
            ' The row already exists for this task and start time, so this call updates it in
            ' place with the current _userName.
            SaveRunRecord(Messages.RunStartedText(), False)
        Else
            ' The run is non-interactive when the silent switch was given or the session cannot
            ' show UI; credentials then come from the switches in fixed precedence.
            _interactive = _interactive And Environment.UserInteractive
            If Not _interactive Then
                canRun = True
                If _userSpecified Then
                    ' SplitUserName separates the account from the domain; if it fails, the
                    ' failure is logged and the run is refused.
                    If New App.Login.LoginForm().SplitUserName(_userName, accountUser, accountDomain) Then
                        _credentials = New System.Net.NetworkCredential(accountUser, _password, accountDomain)
                    Else
                        Logging.LogManager.GetInstance().WriteToLog(Messages.CredentialLogSource(), _
                                                                Messages.MainMethodName(), _
                                                                Messages.AccountReadFailedText())
                        canRun = False
                    End If
                ElseIf _userSpec <> String.Empty Then
                    If New App.Login.LoginForm().SplitUserName(_userSpec, accountUser, accountDomain) Then
                        _credentials = New System.Net.NetworkCredential(accountUser, _userPassword, accountDomain)
                    Else
                        Logging.LogManager.GetInstance().WriteToLog(Messages.CredentialLogSource(), _
                                                                Messages.MainMethodName(), _
                                                                Messages.AccountReadFailedText())
                        canRun = False
                    End If
                ElseIf _credentialSpec <> String.Empty Then
                    _credentials = App.Core.ProfileManager.GetNetworkCredential(_credentialSpec)
                ElseIf _altCredentialSpec <> String.Empty Then
                    _credentials = App.Core.ProfileManager.GetNetworkCredential(_altCredentialSpec)
                Else
                    _credentials = System.Net.CredentialCache.DefaultCredentials
                End If
            Else
                ' The dialog is prefilled using the same precedence as the silent path and
                ' defaults to the current domain and user.
                Dim loginForm As New App.Login.LoginForm()
                accountUser = _userName
                loginForm.Text = _appName & Messages.LoginTitleSuffix()
                If _userSpecified Then
                    loginForm.UserName = accountUser
                ElseIf _userSpec <> String.Empty Then
                    loginForm.UserName = _userSpec
                ElseIf _credentialSpec <> String.Empty Then
                    loginForm.UserName = _credentialSpec
                ElseIf _altCredentialSpec <> String.Empty Then
                    loginForm.UserName = _altCredentialSpec
                Else
                    loginForm.UserName = Environment.UserDomainName & Messages.DomainSeparator() & Environment.UserName
                End If
                ' OK takes the dialog's credentials and re-saves the record. Cancel removes the
                ' started record and leaves canRun False, so Main never shows the form.
                If loginForm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    canRun = True
                    _credentials = loginForm.Credentials
                    SaveRunRecord(Messages.RunStartedText(), False)
                Else
                    ClearRunRecord()
                End If
                If loginForm IsNot Nothing Then
                    loginForm.Close()
                    loginForm.Dispose()
                    loginForm = Nothing
                End If
            End If
        End If
        Return canRun
    End Function

    ''' <summary>
    ''' Loads product info from the executable's file version and falls back to defaults when the
    ''' version cannot be read.
    ''' </summary>
    Private Sub MakeProductDetails()
        Dim fileVersion As System.Diagnostics.FileVersionInfo = Nothing
        Try
            fileVersion = System.Diagnostics.FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
        Catch e As Exception
            fileVersion = Nothing
        End Try
        If fileVersion IsNot Nothing Then
            App.Core.ProductInfo.LoadFromVersionInfo(fileVersion)
        Else
            App.Core.ProductInfo.SetDefaultProductInfo()
        End If
    End Sub

    ''' <summary>
    ''' Creates the custom-file logger with the product details; its first error path is the shared
    ''' error log. Any exception returns False, and Main then exits.
    ''' </summary>
    Private Function InitializeLogger() As Boolean
        Dim result As Boolean = False

        Try
            _logger = Logging.LogManager.CreateLogger(Pelvera.Office.Application.Logging.LogFileType.CustomLogFile)
            _logger.ProductName = App.Core.ProductInfo.ProductName
            _logger.ProductLongName = App.Core.ProductInfo.Description
            _logger.ProductVersion = App.Core.ProductInfo.Version
            _logger.GatewaySignalName = Messages.GatewaySignalName()
            _logger.EnableSignaling = True
            _logger.ErrorLogPath = App.Core.ActivityLogStore.GetDataPath() & Messages.ErrorLogFileName()
            result = True
        Catch e As Exception
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Returns False and keeps the exception text in _lastError, which Main appends to the
    ''' failed-run record.
    ''' </summary>
    Private Function InitializeErrorLoggerFile(ByVal path As String) As Boolean
        Dim result As Boolean = False
        Try
            _logger.ErrorLogPath = path
            result = True
        Catch e As Exception
            result = False
            _lastError = e.Message
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Joins month, day and year, then hour, minute and second, using separators from Messages
    ''' without zero padding, so month 3, day 7 and hour 9 appear as 3, 7 and 9.
    ''' </summary>
    Private Function FormatDateAndTime(ByVal toUseDateTime As DateTime) As String
        Dim dateAndTime As String
        dateAndTime = Month(toUseDateTime) & Messages.SwitchPrefix() & Microsoft.VisualBasic.DateAndTime.Day(toUseDateTime) & _
        Messages.SwitchPrefix() & Year(toUseDateTime)
        dateAndTime = dateAndTime & Messages.DateTimeSeparator() & Hour(toUseDateTime) & Messages.TimeSeparator() & _
        Minute(toUseDateTime) & Messages.TimeSeparator() & Second(toUseDateTime)
        Return dateAndTime
    End Function

    ''' <summary>
    ''' The user defaults to the current domain and user and the password to empty; the switches
    ''' found below overwrite them.
    ''' </summary>
    Private Function ValidateAndExtractCommandLineParameters() As Boolean
        _userName = Environment.UserDomainName & Messages.DomainSeparator() & Environment.UserName
        _password = String.Empty
        Dim taskFound As Boolean = False

        ' The first element is the executable path, so a total of 2 to 9 means 1 to 8 real
        ' arguments; any other count fails parsing.
        If Environment.GetCommandLineArgs().Length >= 2 And Environment.GetCommandLineArgs().Length <= 9 Then
            Dim isFirst As Boolean = True
            Dim argument As String
            For Each commandArgument As String In Environment.GetCommandLineArgs()

                argument = commandArgument
                argument = argument.Trim()
                If isFirst Then
                    isFirst = False
                ElseIf String.Compare(argument, Messages.SilentSwitch(), True, System.Globalization.CultureInfo.InvariantCulture) = 0 Then
                    _interactive = False
                ElseIf argument.StartsWith(Messages.CredentialSwitch(), True, System.Globalization.CultureInfo.InvariantCulture) Then
                    ' Keeps everything after the ninth character; an argument of nine characters
                    ' or fewer yields an empty spec.
                    Dim credentialSpec As String = CStr(IIf(argument.Length > 9, argument.Trim().Substring(9), ""))
                    _credentialSpec = credentialSpec
                ElseIf argument.StartsWith(Messages.UserSwitch(), True, System.Globalization.CultureInfo.InvariantCulture) Then
                    ' Keeps everything after the third character, and a value that is too short
                    ' becomes empty. The password switch below is handled the same way.
                    _userName = CStr(IIf(argument.Length > 3, argument.Trim().Substring(3), ""))
                    _userSpecified = True
                ElseIf argument.StartsWith(Messages.PasswordSwitch(), True, System.Globalization.CultureInfo.InvariantCulture) Then
                    _password = CStr(IIf(argument.Length > 3, argument.Trim().Substring(3), ""))
                ElseIf Not taskFound AndAlso Not argument.StartsWith(Messages.SwitchPrefix(), True, System.Globalization.CultureInfo.InvariantCulture) Then
                    _appName = argument
                    taskFound = True
                ElseIf Not (String.Equals(argument, _userName, _
                                          System.StringComparison.InvariantCultureIgnoreCase) Or _
                            String.Equals(argument, Messages.IgnoredArgument(), _
                                          System.StringComparison.InvariantCultureIgnoreCase)) Then
                    Logging.LogManager.GetInstance().WriteToLog(Messages.LogSource(), Messages.ParseArgumentsMethodName(), _
                                                            Messages.InvalidArgumentText(), argument)
                End If
            Next
            ' The version is looked up from the tasks table, and an empty result fails parsing.
            If taskFound AndAlso _appName <> String.Empty Then
                _appVersion = String.Empty
                LoadAppVersion()
                If _appVersion <> String.Empty Then
                    ' A version starting with the dry-run marker turns on dry-run mode and has one
                    ' leading character removed before it is logged and recorded.
                    If _appVersion.StartsWith(Messages.DryRunMarker()) Then
                        _dryRun = True
                        _appVersion = _appVersion.Substring(1)
                    End If
                    If _dryRun Then
                        Logging.LogManager.GetInstance().WriteToLog(Messages.LogSource(), Messages.ParseArgumentsMethodName(), _
                                                                _appName, _appVersion, Messages.DryRunModeText())
                    Else
                        Logging.LogManager.GetInstance().WriteToLog(Messages.LogSource(), Messages.ParseArgumentsMethodName(), _
                                                                _appName, _appVersion, Messages.NormalModeText())
                    End If
                    Return True
                Else
                    Logging.LogManager.GetInstance().WriteToLog(Messages.LogSource(), Messages.ParseArgumentsMethodName(), _
                                                            Messages.VersionNotFoundText())
                    Return False
                End If
            Else
                Logging.LogManager.GetInstance().WriteToLog(Messages.LogSource(), Messages.ParseArgumentsMethodName(), _
                                                        Messages.TaskNameMissingText())
                Return False
            End If
        Else
            Logging.LogManager.GetInstance().WriteToLog(Messages.LogSource(), Messages.ParseArgumentsMethodName(), _
                                                    Messages.InvalidArgumentCountText())
            Return False
        End If
    End Function

    ''' <summary>
    ''' Adds or updates the row keyed by task name and start time while holding the semaphore.
    ''' Values go in the order name, version, start, record time, details, user, error flag, True,
    ''' run key. Rows.Find with two values relies on the table's primary key being those two
    ''' columns.
    ''' </summary>
    Public Sub SaveRunRecord(ByVal logDetails As String, Optional ByVal isError As Boolean = False)
        _recordTime = DateTime.Now
        _lastError = logDetails
        Dim store As App.Core.ActivityLogStore = Nothing
        Dim dtLOG As DataTable = Nothing
        Try
            _instanceLock.WaitOne()
            store = New App.Core.ActivityLogStore()
            dtLOG = store.GetActivityLogTable()
            If Not dtLOG Is Nothing Then
                _logRow = dtLOG.Rows.Find(New Object() {_appName, _startTime})
                If _logRow Is Nothing Then
                    _logRow = dtLOG.Rows.Add(New Object() {_appName, _appVersion, _startTime, _recordTime, _
                                                           _lastError, _userName, isError, True, _runKey})
                Else
                    ' The whole existing row is overwritten, so repeated calls during one run
                    ' update a single row instead of adding more.
                    _logRow.ItemArray = New Object() {_appName, _appVersion, _startTime, _recordTime, _
                                                      _lastError, _userName, isError, True, _runKey}
                End If
                store.SaveChanges()
            End If
        Catch ex As Exception
            ' Errors are only logged; callers are not told that saving failed.
            _logger.WriteToLog(Messages.LogSource(), Messages.SaveRunRecordMethodName(), ex.Message)
        Finally
            If dtLOG IsNot Nothing Then
                dtLOG.Dispose()
                dtLOG = Nothing
            End If

            If store IsNot Nothing Then
                store.GetDataSet().Dispose()
                store = Nothing
            End If

            _instanceLock.Release()
        End Try
    End Sub

    ''' <summary>
    ''' Removes this run's row while holding the semaphore, and only when CheckRunKey accepts
    ''' _runKey.
    ''' </summary>
    Public Sub ClearRunRecord()
        Dim store As App.Core.ActivityLogStore = Nothing
        Dim DtSche As DataTable = Nothing
        Try
            _instanceLock.WaitOne()
            store = New App.Core.ActivityLogStore()
            DtSche = store.GetActivityLogTable()
            If Not DtSche Is Nothing AndAlso App.Core.ActivityLogStore.CheckRunKey(_runKey, True) Then
                App.Core.ActivityLogStore.RemoveActivityLogEntry(_appName, _startTime, DtSche)
            End If
        Catch ex As Exception
            _logger.WriteToLog(Messages.LogSource(), Messages.ClearRunRecordMethodName(), ex.Message)
        Finally
            If DtSche IsNot Nothing Then
                DtSche.Dispose()
                DtSche = Nothing
            End If

            If store IsNot Nothing Then
                store.GetDataSet().Dispose()
                store = Nothing
            End If

            _instanceLock.Release()
        End Try
    End Sub

    ''' <summary>
    ''' Selects task rows by a filter built from the task name through FormatValue and takes the
    ''' version of the first match. With no match, _appVersion keeps its previous value, which the
    ''' caller has set to empty.
    ''' </summary>
    Public Sub LoadAppVersion()
        Dim store As New App.Core.ActivityLogStore()
        Dim FilVer As DataRow
        Dim FilVer1 As DataRow()
        Dim Ads As DataTable = store.GetDataSet().Tables(Messages.TasksTableName())

        FilVer1 = Ads.Select(Messages.TaskNameFilter() & App.Text.TextEncoder.FormatValue(_appName))
        If FilVer1.Length > 0 Then
            FilVer = FilVer1(0)
            _appVersion = FilVer.Item(Messages.VersionColumnName()).ToString()
        End If

        FilVer1 = Nothing
        Ads = Nothing
        store = Nothing
    End Sub

    ''' <summary>
    ''' Logs exceptions from the UI thread when a logger instance exists; the empty Catch keeps the
    ''' handler itself from throwing.
    ''' </summary>
    Private Sub OnThreadException(ByVal sender As Object, ByVal ThdExeEven As System.Threading.ThreadExceptionEventArgs)
        Try
            Dim thrownException As System.Exception = ThdExeEven.Exception
            If Not Logging.LogManager.GetInstance() Is Nothing Then
                Logging.LogManager.GetInstance().WriteToLog(Messages.LogSource(), Messages.ThreadExceptionMethodName(), thrownException)
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' If the exception object is not an Exception, CType throws and the empty Catch absorbs it, so
    ''' nothing is logged.
    ''' </summary>
    Private Sub OnUnhandledException(ByVal sender As Object, ByVal ThdExeEven As System.UnhandledExceptionEventArgs)
        Try
            Dim thrownException As System.Exception = CType(ThdExeEven.ExceptionObject, System.Exception)
            If Not Logging.LogManager.GetInstance() Is Nothing Then
                Logging.LogManager.GetInstance().WriteToLog(Messages.LogSource(), Messages.UnhandledExceptionMethodName(), thrownException)
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates or opens the named semaphore with an initial and maximum count of one. The rule
    ''' grants the world SID full control, so processes under other accounts can open it. An
    ''' existing semaphore is reused, and any failure returns False, which ends Main.
    ''' </summary>
    Private Function InitializeSemaphore() As Boolean
        Dim createdNew As Boolean
        Dim rule As System.Security.AccessControl.SemaphoreAccessRule
        Dim result As Boolean = False
        createdNew = False
        Dim security As System.Security.AccessControl.SemaphoreSecurity = Nothing
        rule = Nothing
        Try
            security = New System.Security.AccessControl.SemaphoreSecurity()
            rule = New System.Security.AccessControl.SemaphoreAccessRule( _
                New System.Security.Principal.SecurityIdentifier(System.Security.Principal. _
                                                                 WellKnownSidType.WorldSid, Nothing), _
                System.Security.AccessControl.SemaphoreRights.FullControl, _
                System.Security.AccessControl.AccessControlType.Allow)
            security.SetAccessRule(rule)
            _instanceLock = New System.Threading.Semaphore(1, 1, Messages.SemaphoreName(), createdNew, security)
            result = True
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function
End Module
