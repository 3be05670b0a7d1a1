''' <summary>
''' Texts, switch names, file names and store keys of the task runner's start-up (Program).
''' TasksTableName, TaskNameFilter and VersionColumnName name the store's task table and
''' columns. The log file names follow the data folder, which ends with a separator; the schedule
''' file name follows StartupPath, which doesn't.
''' </summary>
Friend NotInheritable Class Messages
    Friend Shared Function AccountReadFailedText() As String
        Return "The account name could not be split into domain and user (domain\user)."
    End Function
    Friend Shared Function ActivationFailedText() As String
        Return "The product is not activated; the task is not run."
    End Function
    ''' <summary>
    ''' This string and the other method-name strings (MainMethodName, ParseArgumentsMethodName,
    ''' SaveRunRecordMethodName, ThreadExceptionMethodName, UnhandledExceptionMethodName) are plain
    ''' literals, so renaming a method leaves its string as it was.
    ''' </summary>
    Friend Shared Function ClearRunRecordMethodName() As String
        Return "ClearRunRecord"
    End Function
    Friend Shared Function CredentialLogSource() As String
        Return "Credentials"
    End Function
    ''' <summary>
    ''' Like PasswordSwitch, UserSwitch, SilentSwitch and IgnoredArgument, this switch begins with
    ''' the slash that SwitchPrefix returns.
    ''' </summary>
    Friend Shared Function CredentialSwitch() As String
        Return "/profile:"
    End Function
    ''' <summary>
    ''' Same single space as StringResources.DateTimeSeparator; TimeSeparator supplies the colon.
    ''' </summary>
    Friend Shared Function DateTimeSeparator() As String
        Return " "
    End Function
    Friend Shared Function DomainSeparator() As String
        Return "\"
    End Function
    Friend Shared Function DryRunMarker() As String
        Return "*"
    End Function
    Friend Shared Function DryRunModeText() As String
        Return "Dry run."
    End Function
    ''' <summary>
    ''' Relative to the data folder, which already ends with a separator, so a folder of C:\Data\
    ''' gives C:\Data\ErrorLog\ErrorLog.txt. ExceptionLogFileName sits in the same ErrorLog
    ''' subfolder.
    ''' </summary>
    Friend Shared Function ErrorLogFileName() As String
        Return "ErrorLog\ErrorLog.txt"
    End Function
    Friend Shared Function ExceptionLogFileName() As String
        Return "ErrorLog\Exceptions.txt"
    End Function
    Friend Shared Function GatewaySignalName() As String
        Return "SPListMErrorLogSignal"
    End Function
    Friend Shared Function IgnoredArgument() As String
        Return "/scheduled"
    End Function
    Friend Shared Function InteractivePrefix() As String
        Return "Interactive: "
    End Function
    Friend Shared Function InvalidArgumentCountText() As String
        Return "Wrong number of arguments: give the task name and at most seven switches."
    End Function
    ''' <summary>
    ''' Ends with a colon and no space, unlike LogInitFailedText, which ends with a colon and a
    ''' space.
    ''' </summary>
    Friend Shared Function InvalidArgumentText() As String
        Return "Invalid argument:"
    End Function
    Friend Shared Function LicenseInvalidText() As String
        Return "The licence is not valid; the task is not run."
    End Function
    ''' <summary>
    ''' The trailing colon and space leave room for text joined straight after it.
    ''' </summary>
    Friend Shared Function LogInitFailedText() As String
        Return "The run log could not be opened: "
    End Function
    ''' <summary>
    ''' Starts with a space and a dash so it reads as a suffix: Task Runner becomes Task Runner -
    ''' Log in.
    ''' </summary>
    Friend Shared Function LoginTitleSuffix() As String
        Return " - Log in"
    End Function
    Friend Shared Function LogSource() As String
        Return "Program"
    End Function
    Friend Shared Function MainMethodName() As String
        Return "Main"
    End Function
    Friend Shared Function NormalModeText() As String
        Return "Normal run."
    End Function
    Friend Shared Function NotAvailableText() As String
        Return "N/A"
    End Function
    Friend Shared Function ParseArgumentsMethodName() As String
        Return "ValidateAndExtractCommandLineParameters"
    End Function
    Friend Shared Function PasswordSwitch() As String
        Return "/p:"
    End Function
    Friend Shared Function ResourceBaseName() As String
        Return "TaskRunnerApp.Resources"
    End Function
    Friend Shared Function RunEndedText() As String
        Return "Task runner ended."
    End Function
    ''' <summary>
    ''' Joins the first two arguments and the time with underscores. The time becomes 8 date digits,
    ''' an underscore and 6 time digits on a 24-hour clock (HH). Because these widths are fixed,
    ''' keys that share the first two fields sort by time.
    ''' </summary>
    Friend Shared Function RunKeyFormat() As String
        Return "{0}_{1}_{2:yyyyMMdd_HHmmss}"
    End Function
    ''' <summary>
    ''' Includes the leading dot, so it can be joined directly to a base name.
    ''' </summary>
    Friend Shared Function RunLogFileExtension() As String
        Return ".log"
    End Function
    Friend Shared Function RunStartedText() As String
        Return "Task started."
    End Function
    Friend Shared Function SaveRunRecordMethodName() As String
        Return "SaveRunRecord"
    End Function
    ''' <summary>
    ''' Starts with a backslash because StartupPath has no trailing separator: C:\App gives
    ''' C:\App\ScheduleSettings.xml.
    ''' </summary>
    Friend Shared Function ScheduleFileName() As String
        Return "\ScheduleSettings.xml"
    End Function
    Friend Shared Function SemaphoreName() As String
        Return "SPListMDataStore"
    End Function
    Friend Shared Function SilentSwitch() As String
        Return "/silent"
    End Function
    ''' <summary>
    ''' A single character; every switch text in this class begins with it, and so does
    ''' IgnoredArgument.
    ''' </summary>
    Friend Shared Function SwitchPrefix() As String
        Return "/"
    End Function
    Friend Shared Function TaskHeaderName() As String
        Return "Task"
    End Function
    ''' <summary>
    ''' Ends with a space after the equals sign, so a value joined to it reads TaskName = value.
    ''' </summary>
    Friend Shared Function TaskNameFilter() As String
        Return "TaskName = "
    End Function
    Friend Shared Function TaskNameMissingText() As String
        Return "No task name was given."
    End Function
    Friend Shared Function TasksTableName() As String
        Return "Tasks"
    End Function
    Friend Shared Function ThreadExceptionMethodName() As String
        Return "OnThreadException"
    End Function
    Friend Shared Function TimeSeparator() As String
        Return ":"
    End Function
    Friend Shared Function UnhandledExceptionMethodName() As String
        Return "OnUnhandledException"
    End Function
    Friend Shared Function UserSwitch() As String
        Return "/u:"
    End Function
    ''' <summary>
    ''' Returns TaskType, not Version; VersionHeaderName holds the Version text.
    ''' </summary>
    Friend Shared Function VersionColumnName() As String
        Return "TaskType"
    End Function
    Friend Shared Function VersionHeaderName() As String
        Return "Version"
    End Function
    Friend Shared Function VersionNotFoundText() As String
        Return "The task is not in the task list."
    End Function
End Class
