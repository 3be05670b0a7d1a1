Imports System.IO
Imports App.Core
Imports Pelvera.Office.Application.Schedule
Imports Xunit

''' <summary>
''' Part 003 tests run in a data folder, scheduler and task folders of their own (SPLISTM_DATA,
''' XDG_DATA_HOME, XDG_CONFIG_HOME), whose store lists the tasks Weekly (two runs, each with an
''' activity folder) and Nightly.
''' </summary>
Public MustInherit Class Part003Test
    Inherits OwnFolders

    Protected ReadOnly firstRun As Date = Date.Today.AddDays(-2).AddHours(9)

    Public Sub New()
        ' As the program's start sets it: its workers reach the windows' controls.
        Control.CheckForIllegalCrossThreadCalls = False
        Directory.CreateDirectory(ActivityLogStore.GetHistoryFolder())
        Directory.CreateDirectory(Path.Combine(CredentialNameSplitter.UserApplicationPath, "Weekly"))
        File.WriteAllText(Path.Combine(CredentialNameSplitter.UserApplicationPath, "Weekly", "Details.XML"), "<TaskSettings />")
        Dim store As New ActivityLogStore()
        store.GetDataSet().Tables("Tasks").Rows.Add("Weekly", "Metadata")
        store.GetDataSet().Tables("Tasks").Rows.Add("Nightly", "Metadata")
        For day As Integer = 0 To 1
            Dim runFolder As String = Path.Combine(folder, "run" & day)
            Directory.CreateDirectory(runFolder)
            store.GetActivityLogTable().Rows.Add("Weekly", "Metadata", firstRun.AddDays(day), firstRun.AddDays(day).AddMinutes(5), "Completed", "DOMAIN\runner", True, True, runFolder)
        Next
        store.SaveChanges()
    End Sub

    Protected Shared Function Runs() As DataRow()
        Return New ActivityLogStore().GetActivityLogTable().Select("", "StartTime")
    End Function

    ''' <summary>
    ''' Runs action and hands the dialog or message box it opens (the last modal window, once no
    ''' wait form is up) to answer until answer returns True.
    ''' </summary>
    Protected Shared Sub Answer(ByVal action As Action, ByVal answer As Func(Of Form, Boolean))
        Dim answered As Boolean = False
        Using timer As New Timer()
            timer.Interval = 100
            AddHandler timer.Tick, Sub()
                                       Dim dialog As Form = Nothing
                                       For Each open As Form In Application.OpenForms
                                           If open.GetType().Name = "WaitForm" Then Return
                                           If open.Modal Then dialog = open
                                       Next
                                       If Not answered AndAlso dialog IsNot Nothing Then answered = answer(dialog)
                                   End Sub
            timer.Start()
            action()
        End Using
        Assert.True(answered)
    End Sub

    Protected Shared Function Close(ByVal dialog As Form) As Boolean
        dialog.Close()
        Return True
    End Function
End Class

''' <summary>
''' The task manager's start and the windows its commands open, as far as they run with its
''' hidden strings (TextResources' short names read as Nothing).
''' </summary>
Public Class Part003Tests
    Inherits Part003Test

    ''' <summary>
    ''' The start: the splash window that My.Application creates first takes its logo from
    ''' My.Resources, whose base name (TextResources.mu) is hidden, so the program stops there,
    ''' before its licence check. That check asks the licence component, whose ProgId is hidden
    ''' too, and refuses.
    ''' </summary>
    <Fact>
    Public Sub TheStartStopsAtTheSplashAndTheLicenceCheckRefuses()
        Dim start As New ProcessStartInfo("mono", """" & GetType(App.Modes.MainForm).Assembly.Location & """")
        start.UseShellExecute = False
        start.RedirectStandardError = True
        Using console As Process = Process.Start(start)
            Dim errors As String = console.StandardError.ReadToEnd()
            Assert.True(console.WaitForExit(30000))
            Assert.NotEqual(0, console.ExitCode)
            Assert.Contains("baseName", errors)
        End Using
        Assert.Throws(Of ArgumentNullException)(Function() New ActivityLogViewer.SplashForm())
        Assert.False(LicenseGuard.IsValid())
    End Sub

    ''' <summary>
    ''' Task History (LogViewer): the runs of all tasks, newest first.
    ''' </summary>
    <Fact>
    Public Sub TaskHistoryListsTheRunsNewestFirst()
        Using viewer As New App.Modes.LogViewer(ActivityLogStore.GetApplicationPath())
            viewer.SetShowCloseButton(True)
            viewer.Schedule(New App.Modes.HistoryLogDelegate())
            viewer.Show()
            Dim history As DataView = New App.Modes.HistoryLogDelegate().LoadHistory()
            Assert.Equal(2, history.Count)
            Assert.Equal(firstRun.AddDays(1), history(0)("StartTime"))
        End Using
    End Sub

    ''' <summary>
    ''' Cleanup History (CleanupForm), keep the newest run of each task: the older run loses its
    ''' activity folder and its record.
    ''' </summary>
    <Fact>
    Public Sub CleanupHistoryKeepsTheNewestRuns()
        Using cleanup As New ActivityLogViewer.CleanupForm()
            cleanup.Show()
            cleanup.CountCheckBox.Checked = True
            cleanup.DaysCheckBox.Checked = False
            cleanup.CountTextBox.Text = "1"
            cleanup.RunButton.PerformClick()
            Dim deadline As Date = Date.Now.AddSeconds(20)
            While Not cleanup.CloseButton.Enabled AndAlso Date.Now < deadline
                Application.DoEvents()
            End While
        End Using
        Dim remaining As DataRow() = Runs()
        Assert.Single(remaining)
        Assert.Equal(firstRun.AddDays(1), remaining(0)("StartTime"))
        Assert.False(Directory.Exists(Path.Combine(folder, "run0")))
    End Sub

    ''' <summary>
    ''' Schedule Task (ScheduleTaskPasswordForm): the schedule goes to the scheduler with the
    ''' password typed for its account.
    ''' </summary>
    <Fact>
    Public Sub ScheduleTaskHandsTheScheduleToTheScheduler()
        Dim schedule As New ScheduleTaskSettings("Weekly", ScheduleTaskRunType.Weekly)
        schedule.EnableSchedule = True
        schedule.UserName = "DOMAIN\runner"
        Using passwordForm As New App.Modes.ScheduleTaskPasswordForm(schedule)
            passwordForm.Show()
            Application.DoEvents()
            Assert.Equal("DOMAIN\runner", passwordForm.RunAsTextBox.Text)
            passwordForm.PasswordTextBox.Text = " secret "
            passwordForm.AcceptButton.PerformClick()
            Assert.Equal(DialogResult.OK, passwordForm.DialogResult)
        End Using
        Assert.Equal("secret", schedule.Password)
        Assert.True(ScheduleTaskSettings.IsTaskScheduled("Weekly", True))
        Assert.True(ScheduleTaskSettings.IsPasswordRequired("Weekly"))
    End Sub

    ''' <summary>
    ''' Copy Task (RunAsTaskForm) checks the new name against the task list and the reserved
    ''' names before it hands the copy to the task wizard's copier (002 TaskCopier), which stops at
    ''' its hidden task-table name: nothing is copied and the dialog does not close with OK.
    ''' </summary>
    <Fact>
    Public Sub CopyTaskChecksTheNewName()
        Using copyForm As New ActivityLogViewer.RunAsTaskForm("Weekly")
            copyForm.Show()
            Dim destination As Control = copyForm.Controls.Find("txtDestinationName", True)(0)
            For Each rejected As String In New String() {"", "nightly", "wssBackupData1", "a/b"}
                destination.Text = rejected
                Answer(Sub() copyForm.AcceptButton.PerformClick(), AddressOf Close)
                Assert.Null(copyForm.DestinationName)
            Next
            destination.Text = "Weekly copy"
            copyForm.AcceptButton.PerformClick()
            Assert.Equal("Weekly copy", copyForm.DestinationName)
            Assert.Equal(DialogResult.None, copyForm.DialogResult)
        End Using
        Assert.False(Directory.Exists(Path.Combine(CredentialNameSplitter.UserApplicationPath, "Weekly copy")))
    End Sub

    ''' <summary>
    ''' Copy Task of a task this program scheduled under an account (RunAsTaskForm): the run-as
    ''' box holds the account the scheduler keeps for it, and the copy asks for its password.
    ''' </summary>
    <Fact>
    Public Sub CopyTaskOfAScheduledTaskTakesItsAccount()
        Dim schedule As New ScheduleTaskSettings("Weekly", ScheduleTaskRunType.Weekly)
        schedule.EnableSchedule = True
        schedule.HasPasswordChanged = True
        schedule.UserName = "DOMAIN\runner"
        schedule.SaveScheduleSettings()
        Using copyForm As New ActivityLogViewer.RunAsTaskForm("Weekly")
            copyForm.Show()
            Assert.Equal("DOMAIN\runner", copyForm.RunAsTextBox.Text)
            copyForm.Controls.Find("txtDestinationName", True)(0).Text = "Weekly copy"
            Answer(Sub() copyForm.AcceptButton.PerformClick(), AddressOf Close)
            Assert.Null(copyForm.DestinationName)
        End Using
    End Sub

    ''' <summary>
    ''' The start's component check (My.Application.CheckRequiredComponents) makes the
    ''' spreadsheet component from its ProgId, so it passes with no message. The splash window it
    ''' reports to can't be made (hidden resource base name): the check gets one whose designer
    ''' part did not run, with only the label it writes to.
    ''' </summary>
    <Fact>
    Public Sub TheStartsComponentCheckFindsTheSpreadsheetComponent()
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim applicationType As Type = GetType(App.Modes.MainForm).Assembly.GetType("My.MyApplication")
        Dim console As Object = Runtime.Serialization.FormatterServices.GetUninitializedObject(applicationType)
        Dim splash As ActivityLogViewer.SplashForm = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(ActivityLogViewer.SplashForm)), ActivityLogViewer.SplashForm)
        GC.SuppressFinalize(splash)
        splash.ActionLabel = New Label()
        applicationType.GetField("SplashScreen", flags).SetValue(console, splash)
        Dim boxShown As Boolean = False
        Using timer As New Timer()
            timer.Interval = 100
            AddHandler timer.Tick, Sub()
                                       Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(open) open.Modal)
                                       If box IsNot Nothing Then boxShown = Close(box)
                                   End Sub
            timer.Start()
            Assert.True(CBool(applicationType.GetMethod("CheckRequiredComponents", flags).Invoke(console, Nothing)))
        End Using
        Assert.False(boxShown)
    End Sub

    ''' <summary>
    ''' View Log (LogListDialog): the program's error logs, the archived ones too.
    ''' </summary>
    <Fact>
    Public Sub ViewLogListsTheErrorLogs()
        Dim logFolder As String = ActivityLogStore.GetErrorLogPath()
        Directory.CreateDirectory(Path.Combine(logFolder, "Archive"))
        File.WriteAllText(Path.Combine(logFolder, "ErrorLog.txt"), "now")
        File.WriteAllText(Path.Combine(logFolder, "Archive", "ErrorLog_20240101_000000.txt"), "before")
        Using logList As New App.Modes.LogListDialog()
            Dim list As ListBox = logList.Controls.OfType(Of ListBox)().Single()
            Assert.Equal(2, list.Items.Count)
            list.SelectedIndex = list.Items.IndexOf(list.Items.Cast(Of String)().Single(Function(f) f.EndsWith("ErrorLog.txt")))
            Assert.Equal("now", logList.Controls.OfType(Of TextBox)().Single().Text)
        End Using
    End Sub
End Class
