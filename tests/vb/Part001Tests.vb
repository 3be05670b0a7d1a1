Imports System.IO
Imports System.Net
Imports App.Core
Imports Pelvera.Office.Application.Schedule
Imports Pelvera.SPListM.Updating.Model
Imports TaskRunnerApp
Imports Xunit

''' <summary>
''' Part 001, the task runner. Each test points the data folder (SPLISTM_DATA), the scheduler
''' and credential stand-ins (XDG_DATA_HOME) and the per-user task folders (XDG_CONFIG_HOME)
''' into a folder of its own. The start stops at the licence check; the tests behind it set the
''' run's fields as Main sets them.
''' </summary>
Public Class Part001Tests
    Inherits OwnFolders

    Private Shared Sub AddTask(ByVal name As String, ByVal taskType As String)
        Dim store As New ActivityLogStore()
        store.GetDataSet().Tables("Tasks").Rows.Add(name, taskType)
        store.SaveChanges()
    End Sub

    ''' <summary>
    ''' Starts the runner as the scheduler does and returns the error log it wrote.
    ''' </summary>
    Private Shared Function RunRunner(ByVal ParamArray arguments As String()) As String()
        Dim errorLog As String = Path.Combine(ActivityLogStore.GetErrorLogPath(), "ErrorLog.txt")
        If File.Exists(errorLog) Then File.Delete(errorLog)
        Dim start As New ProcessStartInfo("mono", """" & GetType(MainForm).Assembly.Location & """ " & String.Join(" ", arguments))
        start.UseShellExecute = False
        Using runner As Process = Process.Start(start)
            Assert.True(runner.WaitForExit(60000))
        End Using
        Return File.ReadAllLines(errorLog)
    End Function

    ''' <summary>
    ''' The run's fields as Main leaves them before the credentials are chosen.
    ''' </summary>
    Private Shared Sub StartRun(ByVal name As String)
        Program._appName = name
        Program._appVersion = "UPDATE"
        Program._startTime = Date.Now
        Program._runKey = String.Format(Messages.RunKeyFormat(), ActivityLogStore.GetInstanceName(), name, Program._startTime)
        Program._userName = "DOM\jdoe"
        Program._userSpecified = False
        Program._credentialSpec = Nothing
        Program._credentials = Nothing
        Program._interactive = False
        Program._scheduled = False
        Program._instanceLock = New Threading.Semaphore(1, 1)
    End Sub

    ''' <summary>
    ''' As a user starts it: the task is found in the store, then the licence check (002's
    ''' EvaluationRunner, as the console's) finds no licence component and, reading its hidden
    ''' message, throws; the crash handler logs it and the run ends before any record.
    ''' </summary>
    <Fact>
    Public Sub StartStopsAtTheLicenceCheck()
        AddTask("Demo", "UPDATE")
        Dim log As String() = RunRunner("Demo", "/silent")
        Assert.Contains(log, Function(line) line.EndsWith(vbTab & "Demo UPDATE " & Messages.NormalModeText()))
        Assert.Contains(log, Function(line) line.Contains(vbTab & Messages.UnhandledExceptionMethodName() & vbTab))
        Assert.Contains(log, Function(line) line.Contains("Evaluation.EvaluationRunner.RunEvaluation"))
        Assert.Empty(New ActivityLogStore().GetActivityLogTable().Rows)
    End Sub

    ''' <summary>
    ''' The arguments: their count, a task name, the task in the store's list, ignored and invalid
    ''' switches, and the dry-run marker of the task type.
    ''' </summary>
    <Fact>
    Public Sub ArgumentsNameATaskOfTheListAndItsSwitches()
        AddTask("Dry", Messages.DryRunMarker() & "UPDATE")
        Assert.Contains(RunRunner(), Function(line) line.EndsWith(Messages.InvalidArgumentCountText()))
        Dim log As String() = RunRunner("/silent", "/bogus")
        Assert.Contains(log, Function(line) line.EndsWith(Messages.InvalidArgumentText() & " /bogus"))
        Assert.Contains(log, Function(line) line.EndsWith(Messages.TaskNameMissingText()))
        Assert.Contains(RunRunner("Unknown"), Function(line) line.EndsWith(Messages.VersionNotFoundText()))
        log = RunRunner("Dry", Messages.IgnoredArgument())
        Assert.Contains(log, Function(line) line.EndsWith(vbTab & "Dry UPDATE " & Messages.DryRunModeText()))
        Assert.DoesNotContain(log, Function(line) line.Contains(Messages.InvalidArgumentText()))
    End Sub

    ''' <summary>
    ''' One run keeps one record (task and start time), saved again with each status; a cleared
    ''' run removes it, but only under a run key of this installation.
    ''' </summary>
    <Fact>
    Public Sub ARunRecordIsSavedUpdatedAndCleared()
        StartRun("Records")
        Program.SaveRunRecord(Messages.RunStartedText(), False)
        Program.SaveRunRecord("Done", True)
        Dim runs As DataTable = New ActivityLogStore().GetActivityLogTable()
        Assert.Equal(1, runs.Rows.Count)
        Assert.Equal(New Object() {"Records", "UPDATE", Program._startTime, Program._recordTime, "Done", "DOM\jdoe", True, True, Program._runKey}, runs.Rows(0).ItemArray)

        Dim runKey As String = Program._runKey
        Program._runKey = "Elsewhere" & runKey
        Program.ClearRunRecord()
        Assert.Equal(1, New ActivityLogStore().GetActivityLogTable().Rows.Count)
        Program._runKey = runKey
        Program.ClearRunRecord()
        Assert.Empty(New ActivityLogStore().GetActivityLogTable().Rows)
    End Sub

    ''' <summary>
    ''' The credential choice (Mono is never interactive, so the login box is not reached): the
    ''' process identity, a saved profile, a user switch (005's split reads a hidden string and
    ''' fails, so the run is refused), and a task this program scheduled for the current user.
    ''' </summary>
    <Fact>
    Public Sub TheCredentialsFollowTheScheduleTheSwitchesAndTheProfile()
        StartRun("Credentials")
        Assert.True(Program.ChooseCredentials())
        Assert.Same(CredentialCache.DefaultCredentials, Program._credentials)

        Assert.True(ProfileManager.AddProfile("DOM\profile", "secret"))
        Program._credentialSpec = "DOM\profile"
        Assert.True(Program.ChooseCredentials())
        Dim credential As NetworkCredential = DirectCast(Program._credentials, NetworkCredential)
        Assert.Equal("DOM", credential.Domain)
        Assert.Equal("secret", credential.Password)

        Program._userSpecified = True
        Assert.False(Program.ChooseCredentials())

        Dim schedule As New ScheduleTaskSettings("Credentials", 0)
        schedule.EnableSchedule = True
        schedule.HasPasswordChanged = True
        schedule.SaveScheduleSettings()
        Assert.True(Program.ChooseCredentials())
        Assert.True(Program._scheduled)
        Assert.Same(CredentialCache.DefaultCredentials, Program._credentials)
        Assert.Equal(Environment.UserDomainName & "\" & Environment.UserName, New ActivityLogStore().GetActivityLogTable().Rows(0)("SourceUser"))
    End Sub

    ''' <summary>
    ''' Behind the licence check: the progress window runs a saved task through 009's service.
    ''' The task's site is a closed local port, so the run is incomplete; the run record, the
    ''' activity folder (named by the run key) and the exit code tell so.
    ''' </summary>
    <Fact>
    Public Sub TheProgressWindowRunsASavedTaskThroughTheService()
        Dim task As New TaskSettings()
        task.TaskName = "Progress"
        task.TaskType = "UPDATE"
        task.DestinationSite.URL = "http://127.0.0.1:9/sites/team"
        task.DestinationSite.TargetLibraryUrl = "Docs"
        Assert.True(task.Save())
        AddTask("Progress", "UPDATE")
        StartRun("Progress")
        Program._credentials = New NetworkCredential("jdoe", "secret", "DOM")
        Environment.CurrentDirectory = folder
        Dim crossThreadChecks As Boolean = Control.CheckForIllegalCrossThreadCalls
        Control.CheckForIllegalCrossThreadCalls = False
        Dim logger As Global.Logging.Logger = Global.Logging.LogManager.CreateLogger(Pelvera.Office.Application.Logging.LogFileType.CustomLogFile)
        Dim exitCode As Integer
        Dim form As New MainForm()
        Try
            logger.ErrorLogPath = Path.Combine(folder, "Run.log")
            Application.Run(form)
            exitCode = Environment.ExitCode
        Finally
            Environment.ExitCode = 0
            Control.CheckForIllegalCrossThreadCalls = crossThreadChecks
            Global.Logging.LogManager.Destroy(logger)
        End Try

        Assert.Equal(CInt(Pelvera.SPListM.RunTaskResult.Incomplete), exitCode)
        Dim run As DataRow = New ActivityLogStore().GetActivityLogTable().Rows(0)
        Assert.Equal(StringResources.FatalErrorStatus(), run("Remarks"))
        Assert.Equal("DOM\jdoe", run("SourceUser"))
        Assert.True(CBool(run("Unlock")))
        Assert.True(File.Exists(Path.Combine(folder, Program._runKey, "Task.xml")))
        Assert.True(File.Exists(Path.Combine(folder, Program._runKey, "Details", "Tasks.txt")))
        ' The engine's events as the window handled them: opening the site (where the run stops)
        ' turned the bar into a marquee and the Exit button off.
        Assert.Equal(ProgressBarStyle.Marquee, form.ExportProgressBar.Style)
        Assert.False(form.EndTaskButton.Enabled)
    End Sub
End Class
