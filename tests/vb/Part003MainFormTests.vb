Imports System.IO
Imports App.Core
Imports Pelvera.Office.Application.Schedule
Imports Xunit

''' <summary>
''' A test of the main window. It runs once the window can be made: while My.Resources' base
''' name (TextResources.mu) and the splash icon key (xq) are hidden (Nothing), New MainForm
''' throws, and the test is skipped.
''' </summary>
Public Class MainFormFactAttribute
    Inherits FactAttribute

    Public Sub New()
        If App.Modes.TextResources.mu() Is Nothing OrElse App.Modes.TextResources.xq() Is Nothing Then
            Skip = "TextResources.mu and xq are hidden: the main window can't be made"
        End If
    End Sub
End Class

''' <summary>
''' The main window's commands (SendMessageReceived) on a window made directly, behind the
''' licence check: the test sets the licence state a full licence leaves (EvalType Full, a mode
''' name). Commands stop where the task wizard (002) and the task runner (001) are not built.
''' </summary>
Public Class Part003MainFormTests
    Inherits Part003Test

    Private ReadOnly mainForm As App.Modes.MainForm

    Public Sub New()
        If App.Modes.TextResources.mu() Is Nothing Then Return
        ProductInfo.EvalType = Pelvera.SPListM.EvalTypeEnum.Full
        ProductInfo.ReleaseLabel = "Full"
        Global.Logging.LogManager.GetInstance().ErrorLogPath = ActivityLogStore.GetErrorLogPath()
        ' The main window closes the start's splash window; each test starts with one.
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance
        Dim console As Object = GetType(App.Modes.MainForm).Assembly.GetType("My.MyProject").GetProperty("Application", flags).GetValue(Nothing, Nothing)
        console.GetType().GetField("SplashScreen", flags).SetValue(console, New ActivityLogViewer.SplashForm())
        mainForm = New App.Modes.MainForm()
        mainForm.Show()
        Dim deadline As Date = Date.Now.AddSeconds(20)
        While mainForm.TaskGrid.Rows.Count = 0 AndAlso Date.Now < deadline
            Application.DoEvents()
        End While
    End Sub

    Public Overrides Sub Dispose()
        ' Hidden, not disposed: Mono's browser engine doesn't start again once its last browser is gone.
        If mainForm IsNot Nothing Then mainForm.Hide()
        Global.Logging.LogManager.Destroy(Global.Logging.LogManager.GetInstance())
        MyBase.Dispose()
    End Sub

    Private Function LogText() As String
        Global.Logging.LogManager.GetInstance().ErrorLogPath = ActivityLogStore.GetErrorLogPath()
        Return File.ReadAllText(Global.Logging.LogManager.GetInstance().ErrorLogFile)
    End Function

    Private Function TaskNames() As String()
        Return mainForm.TaskList.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text).ToArray()
    End Function

    ''' <summary>
    ''' The window lists the store's tasks, selects the first and shows its runs, newest first,
    ''' and its settings.
    ''' </summary>
    <MainFormFact>
    Public Sub TheWindowShowsTheTasksAndTheSelectedTasksRuns()
        Assert.Equal(New String() {"Weekly", "Nightly"}, TaskNames())
        Assert.Equal("Weekly", mainForm.TaskName)
        Assert.Equal(2, mainForm.TaskGrid.Rows.Count)
        Assert.Equal(firstRun.AddDays(1), mainForm.TaskGrid.Rows(0).Cells(App.Modes.TextResources.STARTTIMECOLUMNNAME).Value)
        Assert.Contains("Weekly", mainForm.LogText.Text)
        Assert.True(mainForm.ContentPanel.Visible)
        Assert.True(mainForm.DeleteLogButton.Enabled)
    End Sub

    ''' <summary>
    ''' New Task stops at its task-type dialog, whose image list key (TextResources.aav) is
    ''' hidden. Edit Task and the default Action open the task wizard (002's WizardContext, as
    ''' App.Core.ITaskWizard), whose licence check stops at its hidden message; each is logged and
    ''' the task list stays.
    ''' </summary>
    <MainFormFact>
    Public Sub NewEditAndActionStopAtTheTaskWizard()
        mainForm.SendMessageReceived("New Task", "")
        mainForm.SendMessageReceived("Edit Task", "")
        mainForm.SendMessageReceived("Action", "Default")
        Dim log As String = LogText()
        Assert.Contains("New Task", log)
        Assert.Equal(2, log.Split(New String() {vbTab & "Edit Task" & vbTab}, StringSplitOptions.None).Length - 1)
        Assert.Equal(New String() {"Weekly", "Nightly"}, TaskNames())
    End Sub

    Private Shared Function Click(ByVal button As IButtonControl) As Boolean
        button.PerformClick()
        Return True
    End Function

    ''' <summary>
    ''' Copy Task hands the copy to 002's copier (not built yet: nothing copied); Delete Task, once
    ''' confirmed, removes the task's folder and its row, and the list is reloaded.
    ''' </summary>
    <MainFormFact>
    Public Sub CopyAndDeleteTask()
        Answer(Sub() mainForm.SendMessageReceived("Copy Task", ""),
               Function(dialog)
                   dialog.Controls.Find("txtDestinationName", True)(0).Text = "Weekly copy"
                   Return Click(dialog.AcceptButton)
               End Function)
        Assert.Equal(New String() {"Weekly", "Nightly"}, TaskNames())

        Answer(Sub() mainForm.SendMessageReceived("Delete Task", ""), Function(box) Answered(box, DialogResult.Yes))
        Assert.Equal(New String() {"Nightly"}, TaskNames())
        Assert.Null(New ActivityLogStore().GetDataSet().Tables("Tasks").Rows.Find("Weekly"))
        Assert.False(Directory.Exists(Path.Combine(CredentialNameSplitter.UserApplicationPath, "Weekly")))
    End Sub

    Private Shared Function Answered(ByVal box As Form, ByVal result As DialogResult) As Boolean
        box.DialogResult = result
        Return True
    End Function

    ''' <summary>
    ''' Run Task starts the task runner (001) on the task; it is not built as a program yet, so
    ''' the start fails, is logged and no run is tracked (the window closes). Schedule Task hands
    ''' the schedule kept in the task's folder to the scheduler with the password typed.
    ''' </summary>
    <MainFormFact>
    Public Sub RunAndScheduleTask()
        mainForm.SendMessageReceived("Run Task", "All")
        Assert.Contains("Run Task", LogText())

        Dim schedule As New ScheduleTaskSettings("Weekly", ScheduleTaskRunType.Daily)
        schedule.EnableSchedule = True
        schedule.UserName = "DOMAIN\runner"
        XmlFileSerializer(Of ScheduleTaskSettings).Save(schedule, New Pelvera.SPListM.TaskBase("Weekly", "Metadata").ScheduleTaskSettingsFile)
        Answer(Sub() mainForm.SendMessageReceived("Schedule Task", ""),
               Function(dialog)
                   dialog.Controls.Find("PasswordTextBox", True)(0).Text = "secret"
                   Return Click(dialog.AcceptButton)
               End Function)
        Assert.True(ScheduleTaskSettings.IsPasswordRequired("Weekly"))
    End Sub

    ''' <summary>
    ''' View History opens the activity logs of all tasks; View Details the history viewer on the
    ''' selected run, whose Previous goes to the older run; Open Log its activity folder (no file
    ''' manager here: a message says so); Task History the run history window; URL List Generator
    ''' 005's export dialog, whose closing asks first.
    ''' </summary>
    <MainFormFact>
    Public Sub HistoryViews()
        Answer(Sub() mainForm.SendMessageReceived("View History", ""),
               Function(dialog)
                   ' No window manager here activates the dialog (its first load); Refresh loads it.
                   Dim activityLog As ActivityLogViewer.ActivityLogForm = CType(dialog, ActivityLogViewer.ActivityLogForm)
                   If activityLog.ActivityGrid.Rows.Count = 0 Then activityLog.RefreshButton.PerformClick()
                   Return activityLog.ActivityGrid.Rows.Count = 2 AndAlso Close(dialog)
               End Function)
        Answer(Sub() mainForm.SendMessageReceived("View Details", ""),
               Function(dialog)
                   Assert.Contains(firstRun.AddDays(1).ToString(), dialog.Text)
                   Click(CType(dialog.Controls.OfType(Of FlowLayoutPanel)().Single().Controls.OfType(Of Button)().Single(Function(b) b.Text = App.Modes.TextResources.PREVIOUSBUTTONTEXT), IButtonControl))
                   Assert.Contains(firstRun.ToString(), dialog.Text)
                   Return Close(dialog)
               End Function)
        Answer(Sub() mainForm.SendMessageReceived("Open Log", ""), AddressOf Close)
        mainForm.SendMessageReceived("Task History", "")
        Assert.Single(Application.OpenForms.OfType(Of App.Modes.LogViewer)())
        Dim closing As Boolean = False
        Answer(Sub() mainForm.SendMessageReceived("URL List Generator", ""),
               Function(dialog)
                   If TypeOf dialog Is Global.App.Login.ExportForm Then
                       If Not closing Then dialog.BeginInvoke(New MethodInvoker(AddressOf dialog.Close))
                       closing = True
                       Return False
                   End If
                   Return Answered(dialog, DialogResult.Yes)
               End Function)
        Assert.True(closing)
    End Sub

    ''' <summary>
    ''' Cleanup History keeps the newest run; Delete Log removes the selected run, Clear History
    ''' the history folder, each once confirmed.
    ''' </summary>
    <MainFormFact>
    Public Sub HistoryCleanup()
        Dim started As Boolean = False
        Answer(Sub() mainForm.SendMessageReceived("Cleanup History", ""),
               Function(dialog)
                   Dim cleanup As ActivityLogViewer.CleanupForm = CType(dialog, ActivityLogViewer.CleanupForm)
                   If Not started Then
                       started = True
                       cleanup.DaysCheckBox.Checked = False
                       cleanup.CountTextBox.Text = "1"
                       cleanup.RunButton.PerformClick()
                       Return False
                   End If
                   Return cleanup.CloseButton.Enabled AndAlso Close(dialog)
               End Function)
        Assert.Equal(1, mainForm.TaskGrid.Rows.Count)

        Answer(Sub() mainForm.SendMessageReceived("Delete Log", ""), Function(box) Answered(box, DialogResult.Yes))
        Assert.Empty(Runs())
        Assert.Equal(0, mainForm.TaskGrid.Rows.Count)

        Answer(Sub() mainForm.SendMessageReceived("Clear History", ""), Function(box) Answered(box, DialogResult.Yes))
        Assert.False(Directory.Exists(ActivityLogStore.GetHistoryFolder()))
    End Sub
End Class
