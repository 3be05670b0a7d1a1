' Runs one long task on a background thread started when the window is first shown, mirrors its
' progress from the task runner's events, and exits the application when the task ends or the user
' cancels it. OnShown starts the worker and the stopwatch. RunTask prepares a run directory and
' activity persistence, runs the updater, and maps the result to a status text and exit code. It
' then saves a run record, closes persistence and queues DeinitializeTaskRunner onto the UI
' thread. Closing mid-run pauses the worker to ask for confirmation, and the class shares state
' through Program's fields.
Imports System.Threading
Imports Pelvera.SPListM

Partial Public Class MainForm
#Region " Private Delegate "
    Private Delegate Sub ExitHandler()
    Private Delegate Sub ProgressStyleHandler(ByVal style As ProgressBarStyle)
    Private Delegate Sub EnableButtonHandler(ByVal bEnabled As Boolean)
#End Region

#Region " Private Members "
    ''' <summary>
    ''' Created with the form and started once in OnShown; a thread cannot be restarted, so each
    ''' form instance runs the task at most once.
    ''' </summary>
    Private taskThread As New Thread(AddressOf RunTask)
    Private deInitializeRunner As ExitHandler = AddressOf DeinitializeTaskRunner
    ''' <summary>
    ''' Cached delegate that Invoke uses from worker-side event handlers so the End Task button is
    ''' changed on the UI thread.
    ''' </summary>
    Private InvokeSetSetCloseButtonState As EnableButtonHandler = AddressOf SetCloseButtonStateForMarqueeProgress
    Private runStopwatch As New Stopwatch()
    ''' <summary>
    ''' Last value written into the title; starts at 0, so the title is first rewritten when a
    ''' nonzero value arrives.
    ''' </summary>
    Dim LastPercent As Integer
#End Region

#Region " Constructor "
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _replicationManager = New Pelvera.SPListM.Updating.Updater(Program._appName, _
                                                                   Program._appVersion, _
                                                                   Program._credentials)
        ' Assigning the WithEvents field hooks every Handles _package handler below to the
        ' updater's runner; the EventSource setter rehooks them to another runner.
        _package = _replicationManager.TaskRunnerEventSource
    End Sub
#End Region

#Region " Overrides "
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        If taskThread.IsAlive = True _
        AndAlso System.Environment.UserInteractive = True Then

            ' The worker stays paused while the dialog is open, and each branch below resumes it.
            taskThread.Suspend()

            ' AndAlso asks the updater to cancel only after a Yes; No is the default button.
            If MessageBox.Show(StringResources.CancelConfirmation(), StringResources.Title(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes AndAlso _
               _replicationManager.CancelTask() = True Then
                taskThread.Resume()
                ' Resumed first so the abort can reach the worker, and Join waits until its
                ' Finally block has run.
                taskThread.Abort()
                taskThread.Join()
                e.Cancel = False
                Me.Invoke(InvokeSetSetCloseButtonState, False)

                Me.Invoke(New EventHandler(AddressOf CloseForm))
            Else
                ' A No answer or a refused cancel keeps the window open and lets the task
                ' continue.
                e.Cancel = True
                taskThread.Resume()
            End If
        End If
    End Sub

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        Try
            taskThread.Name = StringResources.ThreadName()
            taskThread.Priority = System.Threading.ThreadPriority.AboveNormal

            ' Started only after the window is shown, so the form handle exists before the worker
            ' invokes onto it.
            taskThread.Start()
            runStopwatch.Start()
        Catch ex As Exception

            ' A start failure is only logged; the Finally block still calls the base OnShown.
            Logging.LogManager.GetInstance().WriteToLog(StringResources.FormName(), StringResources.OnShownLogTag(), ex.Message)

        Finally
            MyBase.OnShown(e)
        End Try
    End Sub
#End Region

#Region " Public Properties "
    Public WriteOnly Property EventSource() As App.Core.TaskRunner
        Set(ByVal value As App.Core.TaskRunner)
            _package = value
        End Set
    End Property
#End Region

#Region " Export Event Handlers "
    Private Sub OnMaximumValueSet(ByVal sender As Object, ByVal setMarqueeProgress As Boolean) Handles _package.MarqueeChanged
        ' True selects the indeterminate marquee style and False the block style; Invoke applies
        ' it on the UI thread and waits until it is done.
        If setMarqueeProgress = True Then
            ExportProgressBar.Invoke(New ProgressStyleHandler(AddressOf SetProgressBar), _
                                  ProgressBarStyle.Marquee)
        Else
            ExportProgressBar.Invoke(New ProgressStyleHandler(AddressOf SetProgressBar), _
                                  ProgressBarStyle.Blocks)
        End If
    End Sub

    Private Sub OnProcessing(ByVal sender As Object, ByVal e As App.Core.ImportEventArgs) Handles _package.TaskActivityLogged
        Try
            ActionNameLabel.Text = e.FileName
            SourceProcessLabel.Text = e.SheetName
            DestinationProcessLabel.Text = e.Label
            ' Each value must lie within its bar's Minimum and Maximum; otherwise the exception is
            ' caught and the row count is logged instead.
            ExportProgressBar.Value = e.RowCount
            OverallProgressBar.Value = e.ErrorCount
            ' The title is rebuilt only when the value changes, e.g. 42 after 41 gives "42", the
            ' percent suffix, the app name and the title suffix.
            If LastPercent <> e.ErrorCount Then
                Me.Text = e.ErrorCount & StringResources.PercentSuffix() & Program._appName & StringResources.TitleSuffix()
                LastPercent = e.ErrorCount
            End If

        Catch ex As Exception
            Logging.LogManager.GetInstance().WriteToLog(StringResources.FormName(), StringResources.OnProcessingLogTag(), StringResources.CompletionPrefix() & e.RowCount)
        End Try
    End Sub

    Private Sub OnObjectProcessed(ByVal sender As Object, ByVal setButtonState As Boolean) Handles _package.CancelPermissionChanged

        ' Lets the runner enable or disable End Task while the task runs.
        Me.Invoke(InvokeSetSetCloseButtonState, setButtonState)
    End Sub

    Private Sub OnTaskResult(ByVal sender As Object, ByVal e As App.Core.FileSource) Handles _package.TaskStatusChanged
        ' Stores the name from the event in Program and saves the event's path as a run record.
        Program._userName = e.Name
        Program.SaveRunRecord(e.Path, True)
    End Sub
#End Region

#Region " Supporting Functions "
    Private Sub SetColorOfTheRectangularPanel(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ContainerPanel.Paint
        Dim rectActivityPanel As Rectangle
        Dim rectBorderStyle As Border3DStyle = Border3DStyle.Etched
        rectActivityPanel = New Rectangle(ActionPanel.Location, ContainerPanel.Size)
        ' Shrinking by 10 and then inflating by 5 on each side keeps the size and moves the corner
        ' up-left by 5. For example, 400x300 at (20,20) becomes 390x290, then 400x300 at (15,15).
        rectActivityPanel.Width -= 10
        rectActivityPanel.Height -= 10
        rectActivityPanel.Inflate(5, 5)
        ControlPaint.DrawBorder3D(e.Graphics, rectActivityPanel, rectBorderStyle)
    End Sub

    Private Sub extCloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndTaskButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and returns False on any exception, so RunTask skips the run and
    ''' keeps its Incomplete default.
    ''' </summary>
    Private Function PreparingTaskActivity() As Boolean
        Dim result As Boolean = False
        Try
            Me.Refresh()
            Me.Text = Program._appName & StringResources.TitleSuffix()
            StartTimeLabel.Text = Program._startTime.ToLongDateString() & StringResources.DateTimeSeparator() & Program._startTime.ToLongTimeString()
            StartTimeLabel.Refresh()

            OverallProgressBar.Value = 0
            ActionNameLabel.Text = StringResources.PreparingActivity()
            ActionNameLabel.Refresh()

            If (IO.Directory.Exists(Program._runKey) = False) Then
                IO.Directory.CreateDirectory(Program._runKey)
            End If

            ' Given as a full path: Mono maps the service's backslashes only in full paths.
            result = _replicationManager.CreateTaskActivityPersistance(IO.Path.GetFullPath(Program._runKey))

            ' End Task is enabled only after persistence was created without an exception.
            EndTaskButton.Enabled = True
        Catch ex As Exception
            result = False

            Logging.LogManager.GetInstance().WriteToLog(StringResources.FormName(), StringResources.PreparingLogTag(), ex.Message)

        End Try
        Return result
    End Function

    ''' <summary>
    ''' Body of the worker thread; its Finally block is what ends the application after a normal
    ''' finish.
    ''' </summary>
    Private Sub RunTask()

        ' Incomplete is the default, so a failed preparation reports Incomplete and sets its exit
        ' code.
        Dim result As RunTaskResult = RunTaskResult.Incomplete

        Try
            If Me.PreparingTaskActivity() = True Then
                result = _replicationManager.RunTask(Program._appName, Program._scheduled)

                Logging.LogManager.GetInstance().WriteToLog(StringResources.FormName(), StringResources.RunTaskLogTag(), result.ToString)
            End If

            ' Each result stores its own status text in Program._lastError, and the exit code is
            ' the enum's integer value.
            Select Case result
                Case RunTaskResult.Completed
                    Program._lastError = StringResources.SuccessStatus()

                Case RunTaskResult.Incomplete
                    Program._lastError = StringResources.FatalErrorStatus()

                Case RunTaskResult.ByEvalLimit
                    Program._lastError = StringResources.IOErrorStatus()

                Case RunTaskResult.ByCancellation
                    Program._lastError = StringResources.ResourceNotFoundStatus()
            End Select

            Environment.ExitCode = CInt(result)
        Catch ex As Exception
            ' Any exception during the run is reported like an Incomplete result.
            Logging.LogManager.GetInstance().WriteToLog(StringResources.FormName(), StringResources.RunTaskLogTag(), ex.Message)
            Program._lastError = StringResources.FatalErrorStatus()
            Environment.ExitCode = CInt(RunTaskResult.Incomplete)
        Finally
            ' This block always runs, even on abort. The record is saved before persistence is
            ' closed, and the exit is handed to the UI thread last, so the form's closing runs
            ' there and never waits on this thread. A window closed already needs no exit.
            Logging.LogManager.GetInstance().WriteToLog(StringResources.FormName(), StringResources.RunTaskLogTag(), Program._lastError)
            Program.SaveRunRecord(Program._lastError, True)
            _replicationManager.CloseTaskActivityPersistance()
            ' Without a window handle, BeginInvoke cannot be used, so no exit is queued.
            If Me.IsHandleCreated Then
                Me.BeginInvoke(deInitializeRunner)
            End If
        End Try
    End Sub

    Private Sub DeinitializeTaskRunner()
        ' The task thread has ended or is ending, so closing does not ask to cancel it.
        taskThread.Join()
        Me.runStopwatch.Stop()
        Application.Exit()
    End Sub

    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reached after a confirmed cancel, when the worker has already been joined.
        Me.runStopwatch.Stop()
        Application.Exit()
    End Sub

    Private Sub SetCloseButtonStateForMarqueeProgress(ByVal bEnabled As Boolean)
        EndTaskButton.Enabled = bEnabled
    End Sub

    Private Sub SetProgressBar(ByVal style As ProgressBarStyle)
        ExportProgressBar.Style = style
    End Sub
#End Region

#Region " Local Variables "
    Private _replicationManager As Pelvera.SPListM.Updating.Updater
    Private WithEvents _package As App.Core.TaskRunner
#End Region

#Region " Timer Methods "
    Private Sub tme_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles elapsedTimer.Tick
        Try
            ' The label stays blank until the stopwatch starts and keeps its last text after Stop.
            ' For example, 1 day, 2 h, 3 min and 4 s pass 1, 2, 3 and 4 to the format.
            If runStopwatch.IsRunning = True Then
                Dim elapsedTime As TimeSpan = runStopwatch.Elapsed
                TimeLabel.Text = String.Format(StringResources.ElapsedTimeFormat(), _
                                                elapsedTime.Days, _
                                                elapsedTime.Hours, _
                                                elapsedTime.Minutes, _
                                                elapsedTime.Seconds)
            End If
        Catch timerException As Exception
            ' A failing format clears the label instead of letting the exception escape the timer
            ' tick.
            TimeLabel.Text = String.Empty
        End Try
    End Sub
#End Region

End Class
