Imports System.IO
Imports Pelvera.Office.Application.Schedule

Namespace App.Modes

    Partial Public Class MainForm

        ''' <summary>
        ''' Takes no arguments and returns nothing, the same shape as OnProcessExited, so that
        ''' method can be wrapped by it.
        ''' </summary>
        Private Delegate Sub ProcessExitedCallback()

#Region "Task commands"

        ''' <summary>
        ''' Runs a command of the toolbars and menus for the selected task. The command is the key
        ''' its button sends (its text), arg its option.
        ''' </summary>
        Public Sub SendMessageReceived(ByVal command As String, ByVal arg As String)
            ' Any exception thrown by a branch below ends the command at that point. This includes
            ' exceptions from a dialog, a file operation or the store. The exception is only
            ' written to the log under the form name and the command key, and the user sees no
            ' message.
            Try
                ' Called before the dispatch so that m_TaskName and m_TaskType, which most
                ' branches read, describe the current selection. TaskList_SelectedIndexChanged
                ' uses the same order.
                SetSelectedPageItemInformation()
                ' The command is compared as a string, so it must equal the key text exactly; for
                ' example, "Run Task" reaches RunTask. A command that matches no Case does
                ' nothing.
                Select Case command
                    Case TextResources.CREATENEWTASK
                        Dim taskSelection As New ActivityLogViewer.TaskSelectionDialog()
                        If taskSelection.ShowDialog(Me) = DialogResult.OK Then
                            ' An empty name with the chosen type goes to the wizard. Cancelling
                            ' the type dialog opens no wizard.
                            ShowTaskWizard(String.Empty, taskSelection.SelectedTaskType)
                        End If
                    Case TextResources.EDITTASK
                        ' IsTaskBusy shows its own warning, so a running task is simply not opened
                        ' in the wizard.
                        If Not IsTaskBusy(m_TaskName) Then
                            ShowTaskWizard(m_TaskName, m_TaskType)
                        End If
                    Case TextResources.COPYTASK
                        ' The copy dialog receives the selected task name. Only an OK result
                        ' reloads the task list.
                        Dim copyTask As New ActivityLogViewer.RunAsTaskForm(m_TaskName)
                        If copyTask.ShowDialog(Me) = DialogResult.OK Then
                            ' The reload is queued through AsyncProcess under REFRESHTASKS.
                            ' AsyncProcess_DoWork then runs LoadAllPageConfigurations on the form
                            ' thread.
                            AsyncProcess.Start(Me, TextResources.REFRESHTASKS, Nothing)
                        End If
                    Case TextResources.DELETETASK
                        ' DeleteTask does its own busy check and confirmation, so none is needed
                        ' here.
                        DeleteTask(m_TaskName)
                    Case TextResources.RUNTASK
                        RunTask(m_TaskName)
                    Case TextResources.SCHEDULETASK
                        ScheduleTask(m_TaskName, m_TaskType)
                    Case TextResources.VIEWHISTORY
                        Dim activityLog As New ActivityLogViewer.ActivityLogForm()
                        activityLog.ShowDialog(Me)
                        ' The selected task's history is reloaded after the modal window closes,
                        ' whatever result it returned, so the grid matches the store afterwards.
                        AsyncLoadTaskSettingConfigurationHistory(m_TaskName, m_TaskType, False)
                    Case TextResources.VIEWDETAILS
                        ' The viewer is created for this form and handed to
                        ' LoadActivityLogViewerDialog. The history reload on the next line runs
                        ' once that call returns.
                        LoadActivityLogViewerDialog(Me, MailViewer.MailLogViewerDialog.CreateViewer(Me))
                        AsyncLoadTaskSettingConfigurationHistory(m_TaskName, m_TaskType, False)
                    Case TextResources.TASKHISTORY
                        ShowHistoryView()
                    Case TextResources.CLEANUPHISTORY
                        Dim cleanup As New ActivityLogViewer.CleanupForm()
                        cleanup.ShowDialog(Me)
                        ' Same reload as after the history window, regardless of how the cleanup
                        ' window was closed.
                        AsyncLoadTaskSettingConfigurationHistory(m_TaskName, m_TaskType, False)
                    Case TextResources.DELETELOG
                        ' Acts on the grid's current run of the selected task, not on the task
                        ' itself.
                        DeleteLog(m_TaskName)
                    Case TextResources.CLEARLOGHISTORY
                        ' Button2 makes No the default, so pressing Enter leaves the history
                        ' folder in place. Only Yes calls CleanupHistoryFolder.
                        If MessageBox.Show(TextResources.CLEARHISTORYCONFIRMSTR, TextResources.DeleteCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                            CleanupHistoryFolder()
                        End If
                    Case TextResources.ACTIONSTR
                        ' The default action of a task is the one of a double click: edit it.
                        If arg = TextResources.ACTIONARGSTR AndAlso EditTaskButton.Enabled Then
                            ' Re-entering SendMessageReceived runs SetSelectedPageItemInformation
                            ' again and goes through the EDITTASK branch, so its busy check still
                            ' applies. The empty argument is not read there.
                            SendMessageReceived(TextResources.EDITTASK, "")
                        End If
                    Case TextResources.GENERATEURLLIST
                        ' Global anchors the name at the outermost namespace, so App.Login is not
                        ' looked up relative to the namespace this class sits in.
                        Dim urlList As New Global.App.Login.ExportForm()
                        urlList.ShowDialog(Me)
                    Case TextResources.OPENLOG
                        ' A viewer is created here only to open the log folder. It is not shown as
                        ' a dialog.
                        MailViewer.MailLogViewerDialog.CreateViewer(Me).OpenLogFolder()
                End Select
            Catch ex As Exception
                ' Only ex.Message is written, so the stack trace and any inner exception do not
                ' reach the log.
                Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, command, ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Creates or edits a task in the task wizard (002), reached through App.Core.ITaskWizard,
        ''' and reloads the task list when the wizard saved it.
        ''' </summary>
        Private Sub ShowTaskWizard(ByVal taskName As String, ByVal taskType As String)
            ' All four properties are set before ShowWizard. TaskName is empty when called from
            ' the new-task branch and is the selected name from the edit and schedule paths.
            Dim taskWizard As Core.ITaskWizard = New SetupWizard.WizardContext()
            taskWizard.ApplicationPath = Core.ActivityLogStore.GetApplicationPath()
            taskWizard.TaskName = taskName
            taskWizard.TaskType = taskType
            ' Only OK reloads the task list. Any other result leaves the list as it was.
            If taskWizard.ShowWizard() = DialogResult.OK Then
                AsyncProcess.Start(Me, TextResources.REFRESHTASKS, Nothing)
            End If
        End Sub

        ''' <summary>
        ''' Returns True, after showing a warning, when the name is in the processing list. Callers
        ''' only return on True, so the warning is the user's only feedback.
        ''' </summary>
        Private Function IsTaskBusy(ByVal taskName As String) As Boolean
            If IsPageSelectedForProcessing(taskName) Then
                ' FormatValue prepares the name that fills the single {0} of TASKBUSYSTR.
                MessageBox.Show(String.Format(TextResources.TASKBUSYSTR, App.Text.TextEncoder.FormatValue(taskName)), Core.ProductInfo.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Removes a task that does not run: its schedule, its folder and its row in the task list.
        ''' Its run records go with the next history cleanup.
        ''' </summary>
        Private Sub DeleteTask(ByVal taskName As String)
            ' OrElse short-circuits. A busy task gets the busy warning and never the confirmation.
            ' Otherwise, anything but Yes returns with nothing removed, and No is the default.
            If IsTaskBusy(taskName) OrElse MessageBox.Show(String.Format(TextResources.DELETETASKCONFIRMSTR, App.Text.TextEncoder.FormatValue(taskName)), TextResources.DeleteCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                Return
            End If
            ' The schedule is removed first. The second argument of IsTaskScheduled is True both
            ' here and in DisplayTaskSettings.
            If ScheduleTaskSettings.IsTaskScheduled(taskName, True) Then
                ScheduleTaskSettings.DeleteScheduleTask(taskName)
            End If
            ' The task folder is the directory holding its settings file. Directory.Delete with
            ' True removes that folder together with every file and subfolder in it.
            Dim taskFolder As String = Path.GetDirectoryName(GetTaskSettingFilePath(taskName))
            ' A folder that is already gone is skipped, so the row and the list are still cleaned
            ' up.
            If Directory.Exists(taskFolder) Then
                ' If this delete throws, the Catch in SendMessageReceived logs it. In that case
                ' the row and the task list stay as they were, while the schedule has already been
                ' removed.
                Directory.Delete(taskFolder, True)
            End If
            Dim dbHelper As New Core.ActivityLogStore()
            ' Rows.Find searches by the Tasks table's primary key, so that key must be the task
            ' name. It returns Nothing when no row matches and throws MissingPrimaryKeyException
            ' when the table has no key.
            Dim taskRow As DataRow = dbHelper.GetDataSet().Tables(TextResources.HISTORYSUMMARYTABLE).Rows.Find(taskName)
            If taskRow IsNot Nothing Then
                ' Delete only marks the row as deleted. SaveChanges then writes the change to the
                ' store.
                taskRow.Delete()
                dbHelper.SaveChanges()
            End If
            ' The list is reloaded even when no row was found, so it reflects the removed folder
            ' and schedule.
            AsyncProcess.Start(Me, TextResources.REFRESHTASKS, Nothing)
        End Sub

        ''' <summary>
        ''' Starts the task runner (001) on the task; its exit is reported by
        ''' m_TimerActivityLogViewer_Exited. One run at a time is tracked.
        ''' </summary>
        Private Sub RunTask(ByVal taskName As String)
            ' Only one runner process is tracked. While the process list holds any entry, a run is
            ' refused for every task, and the warning names the last entry rather than the
            ' selected task.
            If Not IsEmptyProcessList Then
                ' Called for its warning. Its result is not needed because the method returns
                ' anyway.
                IsTaskBusy(LastInstanceInProcessList)
                Return
            End If
            ' The selected task itself is checked before anything is started.
            If IsTaskBusy(taskName) Then
                Return
            End If
            ' The runner is RequiredFile1 in the application folder. The same Process object is
            ' configured and started again for each run.
            m_TimerActivityLogViewer.StartInfo.FileName = Path.Combine(Core.ActivityLogStore.GetApplicationPath(), TextResources.RequiredFile1)
            ' The name is wrapped in double quotes so a name with spaces reaches the runner as one
            ' argument; for example, Weekly Report becomes "Weekly Report".
            m_TimerActivityLogViewer.StartInfo.Arguments = """" & taskName & """"
            ' Starts the file directly as an executable rather than through the shell.
            m_TimerActivityLogViewer.StartInfo.UseShellExecute = False
            ' Without this, the Process object raises no Exited event, so the end of the run would
            ' go unreported.
            m_TimerActivityLogViewer.EnableRaisingEvents = True
            m_TimerActivityLogViewer.Start()
            ' The name is added only after Start returns, so a start that throws leaves the
            ' processing list unchanged.
            AddPageNameToPageList(taskName)
            ' True marks the task as running. OnProcessExited later recomputes this flag from the
            ' processing list.
            SetupTaskConfigurationOnlyActions(taskName, True)
        End Sub

        Private Sub OnProcessExited()
            ' The last started run is removed first, so the IsPageSelectedForProcessing check
            ' below sees the updated list.
            RemovePageNameFromPageList(LastInstanceInProcessList)
            ' Reloads the history of the task selected now, which may differ from the task that
            ' just ran.
            AsyncLoadTaskSettingConfigurationHistory(m_TaskName, m_TaskType, False)
            SetupTaskConfigurationOnlyActions(m_TaskName, IsPageSelectedForProcessing(m_TaskName))
        End Sub

        ''' <summary>
        ''' Hands the schedule kept in the task's folder to the scheduler again, with the password
        ''' of its account; a task without one is scheduled in its wizard.
        ''' </summary>
        Private Sub ScheduleTask(ByVal taskName As String, ByVal taskType As String)
            Dim task As New Pelvera.SPListM.TaskBase(taskName, taskType)
            ' The TaskBase built from name and type supplies the schedule file path, which
            ' XmlFileSerializer loads into a ScheduleTaskSettings.
            Dim scheduleSettings As ScheduleTaskSettings = Core.XmlFileSerializer(Of ScheduleTaskSettings).Load(task.ScheduleTaskSettingsFile)
            If scheduleSettings Is Nothing Then
                ' When Load gives Nothing, the user is sent to this task's wizard instead.
                ShowTaskWizard(taskName, taskType)
            ElseIf New ScheduleTaskPasswordForm(scheduleSettings).ShowDialog(Me) = DialogResult.OK Then
                ' Only an OK from the password dialog refreshes the task's actions.
                SetupTaskConfigurationOnlyActions(taskName)
            End If
        End Sub

        ''' <summary>
        ''' Removes the selected run of the task: its activity folder and its run record.
        ''' </summary>
        Private Sub DeleteLog(ByVal taskName As String)
            ' Needs a current grid row and a Yes answer, with No as the default button.
            If TaskGrid.CurrentRow Is Nothing OrElse MessageBox.Show(TextResources.ConfirmDeleteOneText, TextResources.DeleteCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                Return
            End If
            ' The row's Tag holds the run's activity folder. The run record is removed only when
            ' DeleteActivityLogFolder returns True, so a folder that was not deleted keeps its
            ' record.
            If Core.ActivityLogStore.DeleteActivityLogFolder(TaskGrid.CurrentRow.Tag.ToString(), False) Then
                ' The run is identified by task name plus the value of the row's StartTimeColumn
                ' cell. CDate throws InvalidCastException when that cell holds no date.
                Core.ActivityLogStore.RemoveActivityLogEntry(taskName, CDate(TaskGrid.CurrentRow.Cells(TextResources.STARTTIMECOLUMNNAME).Value), New Core.ActivityLogStore().GetActivityLogTable())
            End If
            ' The grid is reloaded whether or not anything was removed.
            AsyncLoadTaskSettingConfigurationHistory(taskName, m_TaskType, False)
        End Sub

        Public Sub SetFlagAsRead() Implements Core.IActivityLogNavigator.SetFlagAsRead
            ' Only clears m_Unread.
            m_Unread = False
        End Sub

#End Region

#Region "Handlers"

        Private Sub TaskList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' SelectedIndexChanged also fires when the selection is cleared. Returning then keeps
            ' the last task's data on screen.
            If TaskList.SelectedItems.Count = 0 Then
                Return
            End If
            ' Focus moves to the first selected item.
            TaskList.SelectedItems(0).Focused = True
            SetSelectedPageItemInformation()
            ' A task is loaded once per selection; LoadAllPageConfigurations clears the last name.
            If m_TaskName <> m_LastTaskName Then
                ' The name is stored before the load starts, so later events for the same task
                ' skip the reload.
                m_LastTaskName = m_TaskName
                AsyncLoadTaskSettingConfigurationHistory(m_TaskName, m_TaskType)
                SetupTaskConfigurationOnlyActions(m_TaskName, IsPageSelectedForProcessing(m_TaskName))
            End If
        End Sub

        ''' <summary>
        ''' Links of the details page open outside; the page itself stays.
        ''' </summary>
        Private Sub DetailBrowser_Navigating(ByVal sender As Object, ByVal e As WebBrowserNavigatingEventArgs)
            ' Only addresses that are neither local files nor about: pages are diverted.
            ' about:blank and files still load in the control. Anything else, such as an http
            ' address, is cancelled and passed to Process.Start, which opens it with the system's
            ' default handler.
            If e.Url IsNot Nothing AndAlso e.Url.Scheme <> "about" AndAlso Not e.Url.IsFile Then
                e.Cancel = True
                Process.Start(e.Url.ToString())
            End If
        End Sub

        ''' <summary>
        ''' The async method processor: runs the action that AsyncProcess.Start names.
        ''' </summary>
        Private Sub AsyncProcess_DoWork(ByVal sender As Object, ByVal e As Wizard.ActionEventArgs) Handles AsyncProcess.DoWork
            ' Action names not listed here do nothing.
            Select Case e.ActionName
                Case TextResources.REFRESHTASKS
                    ' LoadAllPageConfigurations touches controls, so it runs on the form's thread
                    ' through Invoke, which waits until it finishes.
                    Me.Invoke(New MethodInvoker(AddressOf LoadAllPageConfigurations))
                Case TextResources.CLOSETASKS
                    ' Cancellation is requested only when a controller exists.
                    If ActivityLogViewerController IsNot Nothing Then
                        ActivityLogViewerController.SetCancel(True)
                    End If
                    ' IsDisposed is checked because invoking on a disposed form throws
                    ' ObjectDisposedException. Close then runs on that form's own thread.
                    If m_ActivityLogViewer IsNot Nothing AndAlso Not m_ActivityLogViewer.IsDisposed Then
                        m_ActivityLogViewer.Invoke(New MethodInvoker(AddressOf m_ActivityLogViewer.Close))
                    End If
            End Select
        End Sub

        Private Sub AsyncProcess_MethodCompleted(ByVal sender As Object, ByVal e As Wizard.ActionEventArgs)
            ' Clears the cancel request and shows the ready status after each async action.
            m_bCancelRequested = False
            OnProcessStatusUpdate(TextResources.PROCESSSTATUSREADY)
        End Sub

#End Region

#Region "History actions and task settings"

        ''' <summary>
        ''' Enables the history commands by the runs loaded in the grid.
        ''' </summary>
        Private Sub SetupHistoryActions()
            ' Both the grid row count and m_totalContentRowCount must be above zero; for example,
            ' 3 grid rows with a count of 0 still give no history.
            Dim hasHistory As Boolean = TaskGrid.Rows.Count > 0 AndAlso m_totalContentRowCount > 0
            ' View history and the action button depend only on whether the task list has items.
            ViewHistoryButton.Enabled = TaskList.Items.Count > 0
            ' Details also needs a current row. Delete log and open log simply follow the details
            ' button.
            ViewDetailsButton.Enabled = hasHistory AndAlso TaskGrid.CurrentRow IsNot Nothing
            DeleteLogButton.Enabled = ViewDetailsButton.Enabled
            ClearHistoryButton.Enabled = hasHistory
            OpenLogMenuItem.Enabled = ViewDetailsButton.Enabled
            ActionButton.Enabled = TaskList.Items.Count > 0
        End Sub

        ''' <summary>
        ''' Shows the task's name, type, schedule and account in the log pane.
        ''' </summary>
        Private Sub DisplayTaskSettings(ByVal taskName As String)
            ' Fills the five placeholders in order. {2} receives a Boolean and shows as True or
            ' False. The type comes from m_TaskType, not from the argument, so both values
            ' describe the same task only when taskName is m_TaskName.
            LogText.Text = String.Format(TextResources.TASKSETTINGSFORMAT, taskName, m_TaskType, _
                ScheduleTaskSettings.IsTaskScheduled(taskName, True), SourceUser, GetTaskSettingFilePath(taskName))
        End Sub

#End Region

    End Class

End Namespace
