' Main window of an activity log viewer. It lists tasks read from the history summary table and
' shows the selected task's history in TaskGrid. Through the record and navigator interfaces it
' implements, it also exposes the current grid row to a modal viewer dialog. Data flows from
' LoadAllPageConfigurations, which tags each TaskList item with a TaskRecord, to
' AsyncLoadTaskSettingConfigurationHistory and LoadTaskHistoryInformationInListView, which fill
' the grid; TaskGrid_SelectionChanged and the navigation methods keep m_currentRowContentIndex and
' the copied row fields in step. Status text sent to OnProcessStatusUpdate comes back to the form
' as its own event and lands in StatusLabel. Menu, toolbar and key commands are forwarded by name
' to SendMessageReceived or started on AsyncProcess, and the pending task names in m_listTaskName
' block closing and startup cleanup.
Imports System.IO
Imports Pelvera.Office.Application.Schedule

Namespace App.Modes

    Partial Public Class MainForm
        Implements Core.ITaskIdentity, Core.ITaskActivityRecord, Core.IActivityLogNavigator, Core.IActivityLogDialogLoader, IUISubscriber

#Region "Declarations"

        ''' <summary>
        ''' m_TaskName, m_TaskType and m_UserName hold the focused TaskList item's TaskRecord
        ''' values. SetSelectedPageItemInformation resets all three to empty before reading them,
        ''' and the SourceUser setter also writes m_UserName.
        ''' </summary>
        Private m_TaskName As String = String.Empty
        Private m_TaskType As String = String.Empty
        Private m_UserName As String = String.Empty
        ''' <summary>
        ''' Guard set by MoveToCurrentActivityLogSummary while it moves the grid's current cell.
        ''' While it is set, TaskGrid_SelectionChanged ignores the selection change that move causes
        ''' instead of reloading the row a second time.
        ''' </summary>
        Private m_bIsMovingLogViewerRow As Boolean = False
        ''' <summary>
        ''' Points at the form itself. The ProcessStatusUpdate event the form raises from
        ''' OnProcessStatusUpdate is therefore caught, through Handles, by
        ''' AsyncProcessStatusHandler_ProcessStatusUpdate and shown in StatusLabel.
        ''' </summary>
        Private WithEvents AsyncProcessStatusHandler As IUISubscriber = Me
        Private m_ActivityLogViewer As LogViewer = Nothing
        ''' <summary>
        ''' Its Exited event is handled by m_TimerActivityLogViewer_Exited, which marshals to the UI
        ''' thread before calling OnProcessExited.
        ''' </summary>
        Private WithEvents m_TimerActivityLogViewer As System.Diagnostics.Process = New System.Diagnostics.Process()
        ''' <summary>
        ''' True when the last mouse-up on either TaskList or TaskGrid was the left button. Both
        ''' double-click handlers require it, so a right-button double click runs no command.
        ''' </summary>
        Private m_bIsOnMouseWasUp As Boolean = False
        ''' <summary>
        ''' Names of tasks counted as being processed, kept free of duplicates. While it holds any
        ''' name, OnClosing cancels closing and LoadAllPageConfigurations skips marking in-progress
        ''' history rows as completed. Entry 0 is the name shown in the busy message.
        ''' </summary>
        Private m_listTaskName As New ArrayList
        Private WithEvents AsyncProcess As Wizard.BusyIndicator = New Wizard.BusyIndicator(False, Pelvera.Office.Application.UI.ProcessStartThreadUsage.NewThread)
        ''' <summary>
        ''' Set when an ABORTPROCESS action reaches AsyncProcess_MethodInvoking.
        ''' </summary>
        Private m_bCancelRequested As Boolean = False

        ''' <summary>
        ''' The fields below are copied from one TaskGrid row by LoadViewHistoryInformation and read
        ''' back through the ITaskActivityRecord properties.
        ''' </summary>
        Private m_StartTime As String
        Private m_EndTime As String
        Private m_ElapsedTime As String
        Private m_Remarks As String
        Private m_ActivityLogPath As String
        Private m_SourceDomainUserName As String
        Private m_Unread As Boolean
        Private m_Unlock As Boolean
        ''' <summary>
        ''' Index of the TaskGrid row the record fields describe. It starts at 0 after each grid
        ''' clear or reload, and navigation moves it by one within 0 to m_totalContentRowCount - 1.
        ''' </summary>
        Private m_currentRowContentIndex As Integer
        ''' <summary>
        ''' Number of history rows loaded for the current task. It bounds navigation and gates the
        ''' view, clear and delete history menu items.
        ''' </summary>
        Private m_totalContentRowCount As Integer
        Private m_UnreadItemCount As Integer
        Private m_LastTaskName As String
        ''' <summary>
        ''' Replaced with a new instance each time task settings are loaded. It is kept in a field
        ''' so an abort action can call SetCancel on the instance currently loading.
        ''' </summary>
        Private ActivityLogViewerController As HistoryViewerController

#End Region

#Region "Constructor"

        ''' <summary>
        ''' InitializeComponent must run first, because every later step touches designer-created
        ''' controls such as TaskList, LogText, DetailBrowser and AboutMenuItem.
        ''' </summary>
        Public Sub New()

            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            'Enable ThreadException for Automatic Exception Handling.
            AddHandler Application.ThreadException, AddressOf MainForm_ThreadException

            InitializeApplicationSettings()

            'Initialization of ListView Control.
            InitiateListViewControlHandler()

            'Initialization of RichTextBox Control.
            InitiateRichTextControlHandler()

            ' These handlers are attached in code rather than through Handles.
            ' AsyncProcess.Completed is routed to AsyncProcess_MethodCompleted, the counterpart of
            ' the DoWork handler AsyncProcess_MethodInvoking.
            AddHandler TaskList.SelectedIndexChanged, AddressOf TaskList_SelectedIndexChanged
            AddHandler DetailBrowser.Navigating, AddressOf DetailBrowser_Navigating
            AddHandler AsyncProcess.Completed, AddressOf AsyncProcess_MethodCompleted
        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property TaskName() As String Implements Core.ITaskIdentity.TaskName
            Get
                Return m_TaskName
            End Get
        End Property

        Public ReadOnly Property TaskType() As String Implements Core.ITaskIdentity.TaskType
            Get
                Return m_TaskType
            End Get
        End Property

        Public Property SourceUser() As String
            Get
                Return m_UserName
            End Get
            Set(ByVal Value As String)
                ' A Nothing value throws on Trim. A blank or whitespace-only value falls back to
                ' the current account, formed as UserDomainName, DOMAINSEPARATOR and UserName
                ' joined, so this setter never leaves m_UserName blank.
                If Value.Trim() <> String.Empty Then
                    m_UserName = Value
                Else
                    m_UserName = String.Concat(System.Environment.UserDomainName, TextResources.DOMAINSEPARATOR, System.Environment.UserName)
                End If
                'Update to listview item's tag object.
                Dim item As ListViewItem = TaskList.FocusedItem
                ' TaskRecord is a Structure, so CType unboxes a copy of the Tag. The changed copy
                ' must be stored back in item.Tag or the new user name would be lost. Nothing is
                ' written when no item has focus.
                Dim objTaskRecord As TaskRecord

                If item IsNot Nothing Then
                    objTaskRecord = CType(item.Tag, TaskRecord)
                    objTaskRecord.Username = m_UserName
                    item.Tag = objTaskRecord
                End If
            End Set
        End Property

#End Region

#Region "Get Current Selected Page Item Information"

        ''' <summary>
        ''' Refreshes m_TaskName, m_TaskType and m_UserName from the TaskRecord stored on TaskList's
        ''' focused item; with no focused item all three stay empty. It also sets the process
        ''' current directory to the application path, so relative paths used afterwards resolve
        ''' there.
        ''' </summary>
        Private Sub SetSelectedPageItemInformation()

            m_TaskName = String.Empty
            m_TaskType = String.Empty
            m_UserName = String.Empty

            System.Environment.CurrentDirectory = Core.ActivityLogStore.GetApplicationPath()

            Dim objListViewItem As ListViewItem = TaskList.FocusedItem
            Dim objTaskRecord As TaskRecord

            If objListViewItem IsNot Nothing Then
                objTaskRecord = CType(objListViewItem.Tag, TaskRecord)

                'Setting Selected Page Item Information
                m_TaskName = objTaskRecord.TaskName
                ' TaskType carries the page title, because AddNewItemToListView builds each
                ' TaskRecord from the page name and the page title.
                m_TaskType = objTaskRecord.TaskType
                m_UserName = objTaskRecord.Username
            End If

        End Sub

#End Region

#Region "View History Information"

        Public ReadOnly Property ActivityLogPath() As String Implements Core.ITaskActivityRecord.ActivityLogPath
            Get
                Return m_ActivityLogPath
            End Get
        End Property

        Public ReadOnly Property EndTime() As String Implements Core.ITaskActivityRecord.EndTime
            Get
                Return m_EndTime
            End Get
        End Property

        Public ReadOnly Property ElapsedTime() As String Implements Core.ITaskActivityRecord.ElapsedTime
            Get
                Return m_ElapsedTime
            End Get
        End Property

        Public ReadOnly Property Remarks() As String Implements Core.ITaskActivityRecord.Remarks
            Get
                Return m_Remarks
            End Get
        End Property

        Public ReadOnly Property StartTime() As String Implements Core.ITaskActivityRecord.StartTime
            Get
                Return m_StartTime
            End Get
        End Property

        Public ReadOnly Property SourceDomainUserName() As String Implements Core.ITaskActivityRecord.SourceDomainUserName
            Get
                Return m_SourceDomainUserName
            End Get
        End Property

        Public Property Unread() As Boolean Implements Core.ITaskActivityRecord.Unread
            Get
                Return m_Unread
            End Get
            Set(ByVal Value As Boolean)
                m_Unread = Value
            End Set
        End Property

        Public Property Unlock() As Boolean Implements Core.ITaskActivityRecord.Unlock
            Get
                Return m_Unlock
            End Get
            Set(ByVal Value As Boolean)
                m_Unlock = Value
            End Set
        End Property

        ''' <summary>
        ''' Copies the row at m_currentRowContentIndex into the fields read by the
        ''' ITaskActivityRecord properties. Defaults are set first, so with an empty grid or a
        ''' negative index the record reads as blank text, unread and not unlocked. Cells are
        ''' fetched by column name, so the TextResources column names must match the grid's columns,
        ''' and a Nothing cell value throws on ToString.
        ''' </summary>
        Private Sub LoadViewHistoryInformation()

            m_StartTime = ""
            m_EndTime = ""
            m_ElapsedTime = ""
            m_Remarks = ""
            m_ActivityLogPath = ""
            m_SourceDomainUserName = ""
            m_Unread = True
            m_Unlock = False

            If TaskGrid.Rows.Count >= 1 And m_currentRowContentIndex >= 0 Then

                Dim row As DataGridViewRow = TaskGrid.Rows(m_currentRowContentIndex)
                m_StartTime = row.Cells(TextResources.STARTTIMECOLUMNNAME).Value.ToString()
                m_EndTime = row.Cells(TextResources.ENDTIMECOLUMNNAME).Value.ToString()
                m_ElapsedTime = row.Cells(TextResources.ELAPSEDCOLUMNNAME).Value.ToString()
                m_Remarks = row.Cells(TextResources.REMARKSCOLUMNNAME).Value.ToString()
                ' The row's Tag holds the log file path that LoadTaskHistoryInformationInListView
                ' stored from LOGFILEPATHFIELD.
                m_ActivityLogPath = row.Tag.ToString()
                m_SourceDomainUserName = row.Cells(TextResources.SOURCEUSERCOLUMNNAME).Value.ToString()
                ' A bold row font is what marks a history entry as unread. It is read from a cell:
                ' Mono gives a row's inherited style no font.
                m_Unread = row.Cells(TextResources.STARTTIMECOLUMNNAME).InheritedStyle.Font.Bold
                ' CBool converts the unlock cell's value; a cell holding DBNull, or text that is
                ' not a Boolean, throws here.
                m_Unlock = CBool(row.Cells(TextResources.UNLOCKCOLUMNNAME).Value)

            End If
        End Sub

        ''' <summary>
        ''' Moving next goes toward row 0 of the grid, and moving previous goes toward the last row.
        ''' With four rows and the index at 2, DoNext moves to 1 and DoPrevious moves to 3. At index
        ''' 0, CanMoveNext is False.
        ''' </summary>
        Public Function CanMoveNext() As Boolean Implements Core.IActivityLogNavigator.CanMoveNext
            Return m_currentRowContentIndex > 0
        End Function

        Public Function CanMovePrevious() As Boolean Implements Core.IActivityLogNavigator.CanMovePrevious
            ' With 5 rows the last index is 4. At index 3 the test is 4 > 3, which is True; at
            ' index 4 it is 4 > 4, which is False. After a clear the total is 0, giving -1 > 0,
            ' which is False.
            Return m_totalContentRowCount - 1 > m_currentRowContentIndex
        End Function

        Public Function DoNext() As Boolean Implements Core.IActivityLogNavigator.DoNext
            If CanMoveNext() Then
                m_currentRowContentIndex = m_currentRowContentIndex - 1
                Return MoveToCurrentActivityLogSummary()
            End If
            Return False
        End Function

        Public Function DoPrevious() As Boolean Implements Core.IActivityLogNavigator.DoPrevious
            If CanMovePrevious() Then
                m_currentRowContentIndex = m_currentRowContentIndex + 1
                Return MoveToCurrentActivityLogSummary()
            End If
            Return False
        End Function

        Public ReadOnly Property UnreadItemCount() As Integer Implements Core.IActivityLogNavigator.UnreadItemCount
            Get
                Return m_UnreadItemCount
            End Get
        End Property

        ''' <summary>
        ''' Move to current activity log summary
        ''' </summary>
        Private Function MoveToCurrentActivityLogSummary() As Boolean
            ' The result is True only when the index lies within 0 to Rows.Count - 1 and the row
            ' has been loaded and made current. Otherwise nothing moves and False is returned.
            Dim bResult As Boolean = False
            Try
                If TaskGrid.Rows.Count >= 1 And m_currentRowContentIndex >= 0 And m_currentRowContentIndex < TaskGrid.Rows.Count Then

                    ' The record fields are loaded before the grid moves, so they are current even
                    ' though the selection-changed handler is suppressed below.
                    LoadViewHistoryInformation()

                    Dim row As DataGridViewRow = TaskGrid.Rows(m_currentRowContentIndex)

                    ' Setting CurrentCell raises TaskGrid.SelectionChanged, and with this flag set
                    ' that handler skips its own index copy and reload. The Finally clears the
                    ' flag even if the move throws, so later user selections are not ignored.
                    IsMovingLogViewerRow = True

                    ' Making the start time cell current moves the grid's current row to this row
                    ' and brings it into view.
                    TaskGrid.CurrentCell = row.Cells(TextResources.STARTTIMECOLUMNNAME)

                    bResult = True

                End If
            Finally
                IsMovingLogViewerRow = False
            End Try
            Return bResult
        End Function

        Private Property IsMovingLogViewerRow() As Boolean
            Get
                Return m_bIsMovingLogViewerRow
            End Get
            Set(ByVal Value As Boolean)
                m_bIsMovingLogViewerRow = Value
            End Set
        End Property

#End Region

#Region "Load history viewer dialog"

        ''' <summary>
        ''' Shows the dialog modally with this form as owner, so the call returns only after the
        ''' dialog closes. Because this form implements IActivityLogNavigator, it can serve as the
        ''' controller the dialog navigates through.
        ''' </summary>
        Public Sub LoadActivityLogViewerDialog(ByVal controller As Core.IActivityLogNavigator, ByVal viewer As Core.ITaskActivityViewer) Implements Core.IActivityLogDialogLoader.LoadActivityLogViewerDialog
            Dim objHistoryViewLog As New MailViewer.MailLogViewerDialog(controller, viewer)
            objHistoryViewLog.ShowDialog(Me)
            objHistoryViewLog = Nothing
        End Sub

#End Region

#Region "Listen Process Status Update"

        ''' <summary>
        ''' Status text flows from here through the ProcessStatusUpdate event to
        ''' AsyncProcessStatusHandler_ProcessStatusUpdate, which writes StatusLabel.
        ''' </summary>
        Public Sub OnProcessStatusUpdate(ByVal statusText As String) Implements IUISubscriber.OnProcessStatusUpdate
            RaiseEvent ProcessStatusUpdate(Me, New Wizard.StatusEventArgs(statusText))
        End Sub

        ''' <summary>
        ''' The percentage is accepted for the interface but not passed on; only the text reaches
        ''' the status label.
        ''' </summary>
        Public Sub OnProcessStatusUpdate(ByVal statusText As String, ByVal percentageCompleted As Integer) Implements IUISubscriber.OnProcessStatusUpdate
            RaiseEvent ProcessStatusUpdate(Me, New Wizard.StatusEventArgs(statusText))
        End Sub

        Public Event ProcessStatusUpdate(ByVal sender As Object, ByVal e As Wizard.StatusEventArgs) Implements IUISubscriber.ProcessStatusUpdate

#End Region

#Region "Initialization"

        ''' <summary>
        ''' Runs during construction while the splash screen is still open, so it can still set the
        ''' splash action text; OnGotFocus closes the splash later.
        ''' </summary>
        Private Sub InitializeApplicationSettings()
            Global.My.Application.SplashScreen.SetActionText(TextResources.INITIALIZINGSTR)
            Me.Text = Core.ProductInfo.FullTitle
            ' The About text is ABOUTMENUPREFIX, the product title separator and SUFFIXSTR joined
            ' with no added spaces.
            AboutMenuItem.Text = String.Concat(TextResources.ABOUTMENUPREFIX, Core.ProductInfo.TitleSeparator, TextResources.SUFFIXSTR)

            'Initialize event hook up modules
            Core.ActivityLogStore.InitFormEventTarget(Me)
        End Sub

        ''' <summary>
        ''' Clear removes both items and columns, so the list is rebuilt with a single column as
        ''' wide as the control. TaskList_SizeChanged only auto-sizes while exactly one column
        ''' exists.
        ''' </summary>
        Private Sub InitiateListViewControlHandler()
            TaskList.Clear()
            TaskList.Columns.Add(TextResources.TASKCOLUMNHEADER, TaskList.Width, HorizontalAlignment.Left)
        End Sub

        ''' <summary>
        ''' Initiate the rich text box control 
        ''' </summary>
        Private Sub InitiateRichTextControlHandler()
            LogText.Clear()
        End Sub

        ''' <summary>
        ''' Initiate the browser control 
        ''' </summary>
        Private Sub InitiateBrowserControlHandler()
            'Remove the text from browser.
            DetailBrowser.DocumentText = ""
        End Sub

        ''' <summary>
        ''' Clear data grid view 
        ''' </summary>
        Private Sub ClearDataGridViewControl()

            Core.GridViewHelper.SizeColumnsToFill(TaskGrid)

            ' When called from a thread other than the grid's own, rows are cleared through
            ' GridViewHelper rather than through Rows directly. Resetting the index and count
            ' afterwards makes CanMoveNext and CanMovePrevious both False until history is loaded
            ' again.
            If TaskGrid.InvokeRequired Then
                Core.GridViewHelper.ClearRows(TaskGrid)
            Else
                TaskGrid.Rows.Clear()
            End If

            m_currentRowContentIndex = 0
            m_totalContentRowCount = 0

        End Sub

        ' Updates the engine status.
        Private Sub AsyncProcessStatusHandler_ProcessStatusUpdate(ByVal sender As Object, ByVal e As Wizard.StatusEventArgs) Handles AsyncProcessStatusHandler.ProcessStatusUpdate
            ' Raised by this form's own OnProcessStatusUpdate overloads, because
            ' AsyncProcessStatusHandler refers to the form.
            StatusLabel.Text = e.StatusText()
        End Sub

        Private Sub DisplaySelectedPageItemsInListView(ByVal qSelectedPage As ListViewItem, ByVal iPercentageCompleted As Integer)
        End Sub

#End Region

#Region "Setup Task Item Count Message"

        ''' <summary>
        ''' Builds the count label as DIGITALSELECTEDTASKITEMSTR, the item count and
        ''' DIGITALTASKITEMENDITEMSTR. With 4 items the middle part is "4", and with none it is "0".
        ''' SELECTEDTASKNOITEMSTR is used only if reading the count throws, and the Finally writes
        ''' whichever message was chosen.
        ''' </summary>
        Private Sub SetupDigitalSelectedTaskCountMessage()
            Dim strMessage As String = TextResources.SELECTEDTASKNOITEMSTR
            Try
                Dim iTaskItemsCount As Integer = TaskList.Items.Count
                strMessage = String.Concat(TextResources.DIGITALSELECTEDTASKITEMSTR, CStr(iTaskItemsCount), TextResources.DIGITALTASKITEMENDITEMSTR)
            Catch ex As Exception
                strMessage = TextResources.SELECTEDTASKNOITEMSTR
            Finally
                ListLabel.Text = strMessage
            End Try
        End Sub

#End Region

#Region "Setup Task Field/Menu Level Action"

        ''' <summary>
        ''' Enables task-level actions when TaskList has at least one item, and history actions only
        ''' when the grid also has rows. For example, 3 tasks and no history rows enable edit, copy,
        ''' delete, run, task history and cleanup, but leave view, clear and delete history
        ''' disabled. Scheduling is always disabled here, and the title is reset to the plain
        ''' product title.
        ''' </summary>
        Private Sub SetupTaskFieldMenuLevelActions()

            Dim bEnableTaskItemFieldLevelMenuItem As Boolean
            Dim iTaskItemsCount As Integer = 0
            bEnableTaskItemFieldLevelMenuItem = False
            Try
                iTaskItemsCount = TaskList.Items.Count
            Catch ex As Exception
                iTaskItemsCount = 0
            Finally
                bEnableTaskItemFieldLevelMenuItem = (iTaskItemsCount <> 0)
            End Try

            'Menu Task
            EditTaskMenuItem.Enabled = bEnableTaskItemFieldLevelMenuItem
            CopyTaskMenuItem.Enabled = bEnableTaskItemFieldLevelMenuItem
            DeleteTaskMenuItem.Enabled = bEnableTaskItemFieldLevelMenuItem
            RunTaskMenuItem.Enabled = bEnableTaskItemFieldLevelMenuItem

            'Menu View
            RefreshMenuItem.Enabled = True
            TaskHistoryMenuItem.Enabled = bEnableTaskItemFieldLevelMenuItem

            'Task History
            CleanupHistoryMenuItem.Enabled = bEnableTaskItemFieldLevelMenuItem
            ViewHistoryMenuItem.Enabled = bEnableTaskItemFieldLevelMenuItem And m_totalContentRowCount > 0
            ClearHistoryMenuItem.Enabled = bEnableTaskItemFieldLevelMenuItem And m_totalContentRowCount > 0
            DeleteHistoryMenuItem.Enabled = bEnableTaskItemFieldLevelMenuItem And m_totalContentRowCount > 0

            'Toolbar Button - Task Action
            EditTaskButton.Enabled = bEnableTaskItemFieldLevelMenuItem
            CopyTaskButton.Enabled = bEnableTaskItemFieldLevelMenuItem
            DeleteTaskButton.Enabled = bEnableTaskItemFieldLevelMenuItem
            RunTaskButton.Enabled = bEnableTaskItemFieldLevelMenuItem
            TaskHistoryButton.Enabled = bEnableTaskItemFieldLevelMenuItem
            CleanupHistoryButton.Enabled = bEnableTaskItemFieldLevelMenuItem

            'Task Scheduler
            ScheduleTaskMenuItem.Enabled = False

            SetupHistoryActions()

            'Change the title bar widget.
            Me.Text = Core.ProductInfo.FullTitle
            OnProcessStatusUpdate(TextResources.PROCESSSTATUSREADY)

        End Sub

#End Region

#Region "Setup Configuration Only Action"

        ''' <summary>
        ''' Per-task variant of the menu setup. Edit and copy follow whether the list has items;
        ''' delete and run follow only shouldDisableAllButHistory; clear and delete history need
        ''' grid rows but not list items. Scheduling is enabled only when the task's setting file
        ''' exists and the task is not already scheduled. With shouldDisableAllButHistory True, 3
        ''' tasks and 2 history rows, delete and run are disabled and HDTITLE is appended to the
        ''' title.
        ''' </summary>
        Private Sub SetupTaskConfigurationOnlyActions(ByVal pageName As String, _
                                                      Optional ByVal shouldDisableAllButHistory As Boolean = False)

            Dim bEnableTaskItemFieldLevelMenuItem As Boolean
            Dim bEnableTaskAction As Boolean
            Dim iTaskItemsCount As Integer = 0
            Dim iControlGenerationActionCount As Integer = 0

            bEnableTaskItemFieldLevelMenuItem = False
            bEnableTaskAction = False

            Try
                iTaskItemsCount = TaskList.Items.Count
                iControlGenerationActionCount = m_listTaskName.Count
            Catch ex As Exception
                iTaskItemsCount = 0
                iControlGenerationActionCount = 0
            Finally
                bEnableTaskItemFieldLevelMenuItem = (iTaskItemsCount <> 0)
                bEnableTaskAction = Not shouldDisableAllButHistory
            End Try

            'Menu Task
            EditTaskMenuItem.Enabled = bEnableTaskItemFieldLevelMenuItem
            CopyTaskMenuItem.Enabled = bEnableTaskItemFieldLevelMenuItem
            DeleteTaskMenuItem.Enabled = bEnableTaskAction
            RunTaskMenuItem.Enabled = bEnableTaskAction

            'Task History
            ViewHistoryMenuItem.Enabled = bEnableTaskItemFieldLevelMenuItem And m_totalContentRowCount > 0
            ClearHistoryMenuItem.Enabled = m_totalContentRowCount > 0
            DeleteHistoryMenuItem.Enabled = m_totalContentRowCount > 0

            'Toolbar Button - Task Action
            EditTaskButton.Enabled = bEnableTaskItemFieldLevelMenuItem
            CopyTaskButton.Enabled = bEnableTaskItemFieldLevelMenuItem
            DeleteTaskButton.Enabled = bEnableTaskAction
            RunTaskButton.Enabled = bEnableTaskAction

            'Task Scheduler
            ScheduleTaskMenuItem.Enabled = CheckTaskSettingFileExists(pageName) AndAlso Not ScheduleTaskSettings.IsTaskScheduled(pageName, True)

            SetupHistoryActions()

            'Change the title bar widget.
            If bEnableTaskAction Then
                Me.Text = Core.ProductInfo.FullTitle
            Else
                Me.Text = String.Concat(Core.ProductInfo.FullTitle, TextResources.HDTITLE)
            End If

            DisplaySelectedPageItemsInListView(TaskList.FocusedItem, 0)

            OnProcessStatusUpdate(TextResources.PROCESSSTATUSREADY)

        End Sub

#End Region

#Region "Form Events Area"

        ''' <summary>
        ''' The LicenseDialog opens for the bypass flag or for the Expired, Eval or NFRLicense
        ''' EvalType values. The application then closes for the bypass flag, for Expired, or for a
        ''' missing or blank ReleaseLabel, so Eval and NFRLicense continue after the dialog. Exit
        ''' Sub inside the Try still runs the Finally, so MyBase.OnShown is called on every path,
        ''' including after a logged error.
        ''' </summary>
        Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
            Try
                Me.Refresh()

                'Licence check for evaluation versions
                If Core.ProductInfo.ByPassOnsiteVerificationFailureCheck Or _
                    Core.ProductInfo.EvalType = Pelvera.SPListM.EvalTypeEnum.Expired Or _
                    Core.ProductInfo.EvalType = Pelvera.SPListM.EvalTypeEnum.Eval Or _
                    Core.ProductInfo.EvalType = Pelvera.SPListM.EvalTypeEnum.NFRLicense Then
                    Dim licenseDialog As New ActivityLogViewer.LicenseDialog(True)
                    licenseDialog.ShowDialog(Me)
                    licenseDialog = Nothing
                    Me.Refresh()
                End If

                Dim shouldDisableAllButHistory As Boolean = Core.ProductInfo.ByPassOnsiteVerificationFailureCheck Or _
                    Core.ProductInfo.EvalType = Pelvera.SPListM.EvalTypeEnum.Expired

                If shouldDisableAllButHistory Or (Core.ProductInfo.ReleaseLabel Is Nothing OrElse Core.ProductInfo.ReleaseLabel.Trim() = "") Then
                    OnProcessStatusUpdate(TextResources.PROCESSSTATUSCLOSING)

                    Application.Exit()
                    Exit Sub
                End If

                AsyncProcess.Start(Me, TextResources.REFRESHTASKS, Nothing)

                CleanupTaskHistory()
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, TextResources.INTIALEXCLOAD, ex.Message)
            Finally
                MyBase.OnShown(e)
            End Try
        End Sub

        ''' <summary>
        ''' The Static flag persists per form instance across calls, so the one-time work runs on
        ''' the first focus only. Window drawing is locked while the four containers are made
        ''' visible, so they appear in one repaint. The Finally unlocks again in case a step throws.
        ''' The splash screen is closed and cleared here, after which its action text can no longer
        ''' be set.
        ''' </summary>
        Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
            Static bIsLoadFirstTime As Boolean = True

            Try
                If bIsLoadFirstTime Then
                    bIsLoadFirstTime = False
                    Core.GridViewHelper.LockWindowUpdate(Me.Handle)
                    ContentPanel.Visible = True
                    RightSplitContainer.Visible = True
                    OuterSplitContainer.Visible = True
                    LeftSplitContainer.Visible = True
                    Core.GridViewHelper.LockWindowUpdate(IntPtr.Zero)
                    Global.My.Application.SplashScreen.Close()
                    Global.My.Application.SplashScreen = Nothing
                End If
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, TextResources.INTIALEXCLOAD, ex.Message)
            Finally
                Core.GridViewHelper.LockWindowUpdate(IntPtr.Zero)
                MyBase.OnGotFocus(e)
            End Try
        End Sub

        ''' <summary>
        ''' Closing is refused while m_listTaskName holds any task name: the message names entry 0,
        ''' and e.Cancel stops the close. Otherwise the CLOSETASKS action is started and the close
        ''' goes ahead.
        ''' </summary>
        Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
            Try
                If Not IsEmptyProcessList Then
                    MessageBox.Show(String.Format(TextResources.PROCESSBUSYSTR, App.Text.TextEncoder.FormatValue(LastInstanceInProcessList)), _
                                    Core.ProductInfo.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    e.Cancel = True
                Else
                    AsyncProcess.Start(Me, TextResources.CLOSETASKS, Nothing)
                End If
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, TextResources.CLOSELOGVIEWER, ex.Message)
            Finally
                MyBase.OnClosing(e)
            End Try
        End Sub

#End Region

#Region "Load All Pages' Information"

        ''' <summary>
        ''' Rebuilds TaskList from the history summary table, one item per row, each tagged with a
        ''' TaskRecord holding the file name and page title. Before reading, in-progress history
        ''' rows are marked complete, but only when no task name is pending and no process named
        ''' PROCESSNAME is running. The Finally always refreshes the count label and menu state,
        ''' ends the list update and selects the first item if there is one.
        ''' </summary>
        Private Sub LoadAllPageConfigurations()

            Dim progressTotal, progressCurrent As Integer
            Dim objDataSet As Core.ActivityLogStore = Nothing
            Dim pageName As String
            Dim row As DataRow
            Dim objDataTable As DataTable = Nothing

            'Set the current directory.
            System.Environment.CurrentDirectory = Core.ActivityLogStore.GetApplicationPath()
            AsyncProcess.ShowMarqueeProgress(False)

            Cursor.Current = Cursors.WaitCursor

            Dim pageTitle As String

            Try

                If IsEmptyProcessList AndAlso Not IsProcessRunning() Then
                    RemovePagesFromCompletedList()
                End If

                objDataSet = New Core.ActivityLogStore()

                objDataTable = objDataSet.GetDataSet().Tables(TextResources.HISTORYSUMMARYTABLE)
                progressCurrent = 0
                progressTotal = objDataTable.Rows.Count

                AsyncProcess.UpdateStatus(TextResources.PAGECONFIGURATIONSTR)

                TaskList.BeginUpdate()
                TaskList.Items.Clear()

                For Each row In objDataTable.Rows
                    pageName = row.Item(TextResources.FILENAMEFIELD).ToString()
                    pageTitle = row.Item(TextResources.PAGETITLEFIELD).ToString()
                    ' The percentage uses floating division before CInt: row 3 of 8 gives 3 / 8 *
                    ' 100 = 37.5, which CInt rounds to 38. The loop body never runs when the table
                    ' is empty, so a progressTotal of 0 is never divided by.
                    progressCurrent += 1
                    ' Notify the progress bar dialog about the page being loaded.
                    AsyncProcess.UpdateStatus(TextResources.PAGECONFIGURATIONSTR, CInt(progressCurrent / progressTotal * 100))

                    AddNewItemToListView(pageName, pageTitle, 0)
                Next

                ' With no tasks, the text box, browser and grid are also emptied, so no pane keeps
                ' data from a previously selected task.
                If TaskList.Items.Count = 0 Then

                    InitiateListViewControlHandler()
                    InitiateRichTextControlHandler()
                    InitiateBrowserControlHandler()
                    ClearDataGridViewControl()
                    Core.GridViewHelper.ResetColumnSizing(TaskGrid)

                End If

            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, TextResources.LOADALLPAGECONFIG, ex.Message)
            Finally

                If objDataTable IsNot Nothing Then
                    objDataTable.Dispose()
                    objDataTable = Nothing
                End If

                If objDataSet IsNot Nothing Then
                    objDataSet.GetDataSet().Dispose()
                    objDataSet = Nothing
                End If

                SetupDigitalSelectedTaskCountMessage()

                SetupTaskFieldMenuLevelActions()

                m_LastTaskName = String.Empty

                TaskList.EndUpdate()
                ' Item 0 is focused and selected after EndUpdate. This gives
                ' SetSelectedPageItemInformation and the SourceUser setter a focused item to read.
                If TaskList.Items.Count > 0 Then
                    TaskList.Items(0).Focused = True
                    TaskList.Items(0).Selected = True
                End If

                ' Notify the progress bar dialog about the load complete.
                AsyncProcess.UpdateStatus(TextResources.PAGECONFIGURATIONSTR, 100)

                Cursor.Current = Cursors.Default

                TaskList.Refresh()
            End Try
        End Sub

#End Region

#Region "Load Page History"

        ''' <summary>
        ''' Does nothing for an empty task name. The optional flags choose between two halves of the
        ''' work. Loading settings creates and runs a new HistoryViewerController and stores its
        ''' user name through SourceUser. Loading history marks the task's finished scheduled runs
        ''' as complete and rebuilds the grid. DisplayTaskSettings runs in either case, and the
        ''' Finally restores the cursor and status and repaints even after a logged error.
        ''' </summary>
        Private Sub AsyncLoadTaskSettingConfigurationHistory(ByVal taskName As String, ByVal taskType As String, _
                                                             Optional ByVal loadTaskSettings As Boolean = True, _
                                                             Optional ByVal loadPageHistoryInformation As Boolean = True)

            If taskName <> String.Empty Then

                Try

                    'Update or set new value to the cursor
                    Cursor.Current = Cursors.WaitCursor

                    OnProcessStatusUpdate(String.Concat(TextResources.PAGEHISTORYLOADING, App.Text.TextEncoder.FormatValue(taskName), TextResources.SUFFIXSTR))

                    AsyncProcess.ShowMarqueeProgress(False)

                    If loadTaskSettings Then
                        System.Environment.CurrentDirectory = Core.ActivityLogStore.GetApplicationPath()
                        ' The controller is kept in ActivityLogViewerController so an ABORTPROCESS
                        ' action can cancel this load. It is given DetailBrowser and the user
                        ' application path.
                        ActivityLogViewerController = New HistoryViewerController(taskName, taskType, DetailBrowser, Core.CredentialNameSplitter.UserApplicationPath)
                        ActivityLogViewerController.LoadHistory()

                        ' Going through the SourceUser setter rather than the field replaces a
                        ' blank name with the current account and copies the name into the focused
                        ' list item's TaskRecord.
                        SourceUser = ActivityLogViewerController.Username()
                    End If

                    DisplayTaskSettings(taskName)

                    If loadPageHistoryInformation Then
                        ' Runs before the grid load, so the rows it marks and saves are in place
                        ' when the grid is rebuilt from a new store.
                        RemovePageFromCompletedList(taskName)
                        LoadTaskHistoryInformationInListView(taskName)
                    End If

                Catch ex As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, TextResources.ASYNCLOADPAGEHISTCONF, ex.Message)
                Finally
                    'Reset the cursor to default.
                    Cursor.Current = Cursors.Default

                    OnProcessStatusUpdate(TextResources.PROCESSSTATUSREADY)

                    Me.Refresh()
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds TaskGrid with one row per history record of taskName, in the order given by
        ''' HISTORYSORTORDER. The index resets to 0 and the total to the number of matching records,
        ''' so navigation starts at row 0. An error is logged and ends the loop, leaving the rows
        ''' already added.
        ''' </summary>
        Private Sub LoadTaskHistoryInformationInListView(ByVal taskName As String)

            Dim strDisplayText As String
            Dim EndDateTime As DateTime
            Dim Difference As TimeSpan
            Dim iDataRowCount, iRowCount As Integer
            Dim strSuccess, strRemark As String
            Dim StartDateTime As DateTime
            Dim objGridRow As DataGridViewRow
            Dim objDataTable As DataTable
            Dim objDataSet As Core.ActivityLogStore = Nothing

            objDataTable = Nothing
            StartDateTime = New DateTime
            EndDateTime = New DateTime
            Difference = New TimeSpan
            strSuccess = ""
            strRemark = ""
            strDisplayText = ""

            Try

                'Initiating Data-Grid Control.
                ClearDataGridViewControl()

                AsyncProcess.UpdateStatus(TextResources.PROCESSSTATUSLOADINGHISTORYINFO)

                objDataSet = New Core.ActivityLogStore()

                objDataTable = objDataSet.GetActivityLogTable()
                Dim arrDataRow() As DataRow = objDataTable.Select(String.Concat(TextResources.HISTORYFILTERPREFIX, App.Text.TextEncoder.FormatValue(taskName)), TextResources.HISTORYSORTORDER)

                'RowCount Initialization
                m_currentRowContentIndex = 0
                m_totalContentRowCount = arrDataRow.Length

                iRowCount = 0
                iDataRowCount = arrDataRow.Length

                Dim progress As Integer = 0
                For Each row As DataRow In arrDataRow
                    objGridRow = New DataGridViewRow()

                    StartDateTime = CDate(row.Item(TextResources.STARTTIMEFIELD))
                    EndDateTime = CDate(row.Item(TextResources.ENDTIMEFIELD))
                    ' Elapsed time is end minus start: 10:00:00 to 10:02:30 gives a TimeSpan of 2
                    ' minutes 30 seconds, which FormatElapsedTime turns into the displayed text.
                    ' An end before the start gives a negative span.
                    Difference = EndDateTime.Subtract(StartDateTime)
                    ' A successful record shows its own STATUSSTR value, and a failed one shows
                    ' LOGSTATUSFAIL. IIf evaluates both branches, so the status column is read
                    ' even for failed rows. DBNull in ERRORFIELD gives an empty remark.
                    strSuccess = CStr(IIf(CBool(row.Item(TextResources.SUCCESSSTR)), row.Item(TextResources.STATUSSTR), TextResources.LOGSTATUSFAIL))
                    strRemark = CStr(IIf(Not row.Item(TextResources.ERRORFIELD) Is DBNull.Value, row.Item(TextResources.ERRORFIELD), ""))

                    ' Values are passed in grid column order: start, end, elapsed, status text,
                    ' raw success value and remark. Changing the grid's columns requires changing
                    ' this list too.
                    objGridRow.CreateCells(TaskGrid, StartDateTime, EndDateTime, Core.ActivityLogStore.FormatElapsedTime(Difference), strSuccess, row.Item(TextResources.SUCCESSSTR), strRemark)
                    ' LoadViewHistoryInformation later reads this Tag back as ActivityLogPath.
                    objGridRow.Tag = row.Item(TextResources.LOGFILEPATHFIELD).ToString()

                    iRowCount += 1

                    ' For example, record 1 of 3 reports CInt(1 / 3 * 100) = 33, and the last
                    ' record reports 100.
                    AsyncProcess.UpdateStatus(TextResources.PROCESSSTATUSLOADINGHISTORYINFO, CInt(iRowCount / iDataRowCount * 100))

                    ' From a thread other than the grid's own, the row is added through
                    ' GridViewHelper; otherwise it goes straight into Rows.
                    If TaskGrid.InvokeRequired Then
                        Core.GridViewHelper.AddRow(TaskGrid, objGridRow)
                    Else
                        TaskGrid.Rows.Add(objGridRow)
                    End If

                Next

            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, TextResources.LOADCONFHISTORY, ex.Message)
            Finally

                If objDataSet IsNot Nothing Then
                    objDataSet.GetDataSet().Dispose()
                    objDataSet = Nothing
                End If

                If objDataTable IsNot Nothing Then
                    objDataTable.Dispose()
                    objDataTable = Nothing
                End If

                ' Selecting row 0 matches the index reset above, so the selected row and the
                ' record fields refer to the same entry.
                If TaskGrid.Rows.Count > 0 Then TaskGrid.Rows(0).Selected = True

                TaskGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

                ' The window update lock is released here even when the load fails.
                Core.GridViewHelper.LockWindowUpdate(IntPtr.Zero)

            End Try
        End Sub

#End Region

#Region "History View"

        ''' <summary>
        ''' Reuses one LogViewer window, creating a new one when none exists yet or the previous one
        ''' has been disposed. Only a newly created window is configured and shown with this form as
        ''' owner. Every call then brings it forward, restores it from minimized and makes it
        ''' visible. The refresh interval is set only for the Eval EvalType.
        ''' </summary>
        Private Sub ShowHistoryView()

            Try
                If m_ActivityLogViewer Is Nothing OrElse m_ActivityLogViewer.IsDisposed Then
                    m_ActivityLogViewer = New LogViewer(Core.ActivityLogStore.GetApplicationPath())
                    m_ActivityLogViewer.SetShowCloseButton(True)
                    m_ActivityLogViewer.Schedule(New HistoryLogDelegate())
                    If Core.ProductInfo.EvalType = Pelvera.SPListM.EvalTypeEnum.Eval Then
                        m_ActivityLogViewer.SetRefreshIntervalWhenActive(2000)
                    End If
                    m_ActivityLogViewer.Show(Me)
                End If

                m_ActivityLogViewer.BringToFront()

                m_ActivityLogViewer.WindowState = FormWindowState.Normal

                m_ActivityLogViewer.Visible = True

            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, TextResources.SHOWHISTORYVIEW, ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Cleanup task history 
        ''' </summary>
        Private Sub CleanupTaskHistory()

            ' Cleanup is skipped entirely for the Eval and Expired EvalType values. When the
            ' store's CleanupHistory returns True, a TASKHISTORY message is sent and the form is
            ' repainted. Errors are logged, and the data set is disposed either way.
            If Not (Core.ProductInfo.EvalType = Pelvera.SPListM.EvalTypeEnum.Eval Or Core.ProductInfo.EvalType = Pelvera.SPListM.EvalTypeEnum.Expired) Then

                Dim dbSP As Core.ActivityLogStore = Nothing

                Try
                    dbSP = New Core.ActivityLogStore

                    If dbSP.CleanupHistory() Then
                        SendMessageReceived(TextResources.TASKHISTORY, "")
                        Me.Refresh()
                    End If
                Catch ex As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, TextResources.CLEANUPTASKHISTORY, ex.Message)
                Finally
                    If dbSP IsNot Nothing Then
                        dbSP.GetDataSet().Dispose()
                        dbSP = Nothing
                    End If
                End Try

            End If

        End Sub

#End Region

#Region "Toolbar button and menu events"

        ''' <summary>
        ''' The toolbar and menu handlers pass a command name, with an empty argument unless noted,
        ''' to SendMessageReceived. Several controls share each handler through Handles.
        ''' </summary>
        Private Sub NewTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewTaskButton.Click, NewTaskMenuItem.Click
            SendMessageReceived(TextResources.CREATENEWTASK, "")
        End Sub

        Private Sub EditTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditTaskButton.Click, EditTaskMenuItem.Click
            SendMessageReceived(TextResources.EDITTASK, "")
        End Sub

        Private Sub CopyTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyTaskButton.Click, CopyTaskMenuItem.Click
            SendMessageReceived(TextResources.COPYTASK, "")
        End Sub

        Private Sub DeleteTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteTaskButton.Click, DeleteTaskMenuItem.Click
            SendMessageReceived(TextResources.DELETETASK, "")
        End Sub

        Private Sub RunTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunTaskButton.Click, RunTaskMenuItem.Click
            ' Run passes RUNALLOPTION as its argument.
            SendMessageReceived(TextResources.RUNTASK, TextResources.RUNALLOPTION)
        End Sub

        Private Sub ScheduleTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScheduleTaskMenuItem.Click
            SendMessageReceived(TextResources.SCHEDULETASK, "")
        End Sub

        Private Sub ViewHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearHistoryMenuItem.Click, ViewHistoryButton.Click
            SendMessageReceived(TextResources.VIEWHISTORY, "")
        End Sub

        Private Sub ViewDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewDetailsButton.Click, ViewHistoryMenuItem.Click
            SendMessageReceived(TextResources.VIEWDETAILS, "")
        End Sub

        Private Sub TaskHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaskHistoryButton.Click, TaskHistoryMenuItem.Click
            SendMessageReceived(TextResources.TASKHISTORY, "")
        End Sub

        Private Sub CleanupHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CleanupHistoryButton.Click, CleanupHistoryMenuItem.Click
            SendMessageReceived(TextResources.CLEANUPHISTORY, "")
        End Sub

        Private Sub DeleteLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteLogButton.Click
            SendMessageReceived(TextResources.DELETELOG, "")
        End Sub

        Private Sub ClearHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteHistoryMenuItem.Click, ClearHistoryButton.Click
            SendMessageReceived(TextResources.CLEARLOGHISTORY, "")
        End Sub

        Private Sub Action_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionButton.Click
            SendMessageReceived(TextResources.ACTIONSTR, TextResources.ACTIONARGSTR)
        End Sub

        ''' <summary>
        ''' HELPFOLDERSTR is joined to StartupPath with String.Concat, which adds no separator, so
        ''' the resource must supply its own. The status text is cleared first, and a missing file
        ''' gives a warning box instead of a ShowHelp call.
        ''' </summary>
        Private Sub HelpTopic_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpTopicMenuItem.Click

            Dim helpFileFullPath As String = String.Concat(Application.StartupPath, TextResources.HELPFOLDERSTR)

            OnProcessStatusUpdate("")

            If File.Exists(helpFileFullPath) Then
                Help.ShowHelp(Me, helpFileFullPath)
            Else
                MessageBox.Show(TextResources.HELPNOTFOUNDSTR, Core.ProductInfo.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Sub

        ''' <summary>
        ''' After the dialog, the same exit rule as in OnShown applies. Application.Exit returns to
        ''' the caller, so the title is still reset below even when the application is closing.
        ''' </summary>
        Private Sub About_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutMenuItem.Click
            Dim licenseDialog As New ActivityLogViewer.LicenseDialog()
            licenseDialog.ShowDialog(Me)
            licenseDialog = Nothing
            Me.Refresh()

            Dim shouldDisableAllButHistory As Boolean = Core.ProductInfo.ByPassOnsiteVerificationFailureCheck Or _
                Core.ProductInfo.EvalType = Pelvera.SPListM.EvalTypeEnum.Expired

            If shouldDisableAllButHistory Or (Core.ProductInfo.ReleaseLabel Is Nothing OrElse Core.ProductInfo.ReleaseLabel.Trim() = "") Then
                OnProcessStatusUpdate(TextResources.PROCESSSTATUSCLOSING)
                Application.Exit()
            End If

            Me.Text = Core.ProductInfo.FullTitle
        End Sub

        ''' <summary>
        ''' Starts the same REFRESHTASKS action that OnShown starts at startup.
        ''' </summary>
        Private Sub Refresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshMenuItem.Click
            AsyncProcess.Start(Me, TextResources.REFRESHTASKS, Nothing)
        End Sub

        Private Sub UrlListGenerator_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UrlListGeneratorMenuItem.Click
            SendMessageReceived(TextResources.GENERATEURLLIST, "")
        End Sub

        Private Sub ViewLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewLogMenuItem.Click
            Dim objLogListDialog As New LogListDialog()
            objLogListDialog.ShowDialog(Me)
        End Sub

        Private Sub OpenLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenLogMenuItem.Click
            SendMessageReceived(TextResources.OPENLOG, "")
        End Sub

#End Region

#Region "Exit the program"

        ''' <summary>
        ''' Close raises OnClosing, which cancels while task names remain. In that case
        ''' Application.Exit is skipped and the status returns to ready; otherwise the application
        ''' exits.
        ''' </summary>
        Private Sub Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitMenuItem.Click
            OnProcessStatusUpdate(TextResources.PROCESSSTATUSCLOSING)
            Close()
            If IsEmptyProcessList Then
                Application.Exit()
            Else
                OnProcessStatusUpdate(TextResources.PROCESSSTATUSREADY)
            End If
        End Sub

#End Region

#Region "Auto Resize ListView"

        ''' <summary>
        ''' Acts only when exactly one column exists, as set up by InitiateListViewControlHandler,
        ''' and then resizes that column to its content on each client size change.
        ''' </summary>
        Private Sub TaskList_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TaskList.ClientSizeChanged
            If TaskList.Columns.Count = 1 Then
                TaskList.Columns(0).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If
        End Sub

#End Region

#Region "Mouse and keyboard command events"

        ''' <summary>
        ''' Requires the last mouse-up to be the left button and EditTaskButton to be enabled, so
        ''' double-clicking cannot edit while the edit action is disabled.
        ''' </summary>
        Private Sub TaskList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaskList.DoubleClick
            If m_bIsOnMouseWasUp And EditTaskButton.Enabled Then
                SendMessageReceived(TextResources.EDITTASK, "")
            End If
        End Sub

        Private Sub TaskList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TaskList.MouseUp
            m_bIsOnMouseWasUp = (e.Button = MouseButtons.Left)
        End Sub

        Private Sub TaskList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TaskList.KeyDown
            ' Only a plain Enter, with no Alt, Control or Shift, opens the editor, and only while
            ' EditTaskButton is enabled.
            If e.KeyCode = Keys.Enter And Not e.Alt And Not e.Control And Not e.Shift And EditTaskButton.Enabled Then
                SendMessageReceived(TextResources.EDITTASK, "")
            End If
        End Sub

        ''' <summary>
        ''' User selections copy the current row's index and reload the record fields. Selections
        ''' caused by MoveToCurrentActivityLogSummary are skipped, because that method has already
        ''' loaded the fields. SetupHistoryActions runs in the Finally on every selection change,
        ''' including skipped and failed ones.
        ''' </summary>
        Private Sub TaskGrid_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TaskGrid.SelectionChanged

            Dim selectedRow As DataGridViewRow = Nothing

            Try
                If Not IsMovingLogViewerRow Then
                    selectedRow = TaskGrid.CurrentRow
                    If selectedRow IsNot Nothing Then
                        m_currentRowContentIndex = selectedRow.Index

                        LoadViewHistoryInformation()
                    End If
                End If
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, TextResources.PAGESELCHANGED, ex.Message)
            Finally
                SetupHistoryActions()
            End Try
        End Sub

        Private Sub TaskGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TaskGrid.DoubleClick
            If m_bIsOnMouseWasUp And ViewHistoryButton.Enabled Then
                SendMessageReceived(TextResources.VIEWHISTORY, "")
            End If
        End Sub

        Private Sub TaskGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TaskGrid.KeyDown
            ' e.Handled stops the grid from also processing Enter, such as moving to the next row,
            ' after the history command is sent.
            If e.KeyCode = Keys.Enter And Not e.Alt And Not e.Control And Not e.Shift And ViewHistoryButton.Enabled Then
                SendMessageReceived(TextResources.VIEWHISTORY, "")
                e.Handled = True
            End If
        End Sub

        Private Sub TaskGrid_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TaskGrid.MouseUp
            m_bIsOnMouseWasUp = (e.Button = MouseButtons.Left)
        End Sub

#End Region

#Region "Add new page detail to list view"

        ''' <summary>
        ''' Add the page to the list view 
        ''' </summary>
        Private Function AddNewItemToListView(ByVal pageName As String, ByVal pageTitle As String, Optional ByVal iPercentageCompleted As Integer = 0) As ListViewItem

            Dim listViewItem As ListViewItem
            ' Titles starting with NEWTASKPREFIX get image index 1, and all others get index 0.
            ' The TaskRecord starts with an empty user name, which the SourceUser setter fills in
            ' later.
            If pageTitle.StartsWith(TextResources.NEWTASKPREFIX) Then
                listViewItem = New ListViewItem(pageName, 1)
            Else
                listViewItem = New ListViewItem(pageName, 0)
            End If
            Dim objTaskRecord As New TaskRecord(pageName, pageTitle)
            listViewItem.Tag = objTaskRecord

            If iPercentageCompleted > 0 Then
                DisplaySelectedPageItemsInListView(listViewItem, iPercentageCompleted)
            End If

            TaskList.Items.Add(listViewItem)
            Return listViewItem

        End Function

#End Region

#Region "Remove the page from completed list"

        ''' <summary>
        ''' Walks the history rows matching INPROGRESSFILTER and sets their success flag. A
        ''' scheduled task's rows are marked only when its scheduled run is not in progress, and an
        ''' unscheduled task's rows only when no task name is pending. On error the ABORTPROCESS
        ''' action is started with ArchiveMode.Multiple. The Finally accepts the table's changes,
        ''' saves through the store and disposes both, even after an error.
        ''' </summary>
        Private Sub RemovePagesFromCompletedList()
            Dim row As DataGridViewRow
            Dim taskRows() As DataRow
            Dim dataTable As DataTable
            Dim dbHelper As Core.ActivityLogStore = Nothing
            dataTable = Nothing
            row = Nothing
            taskRows = Nothing

            Try
                Dim taskName As String

                dbHelper = New Core.ActivityLogStore
                dataTable = dbHelper.GetActivityLogTable()
                taskRows = dataTable.Select(TextResources.INPROGRESSFILTER)

                If taskRows IsNot Nothing AndAlso taskRows.Length > 0 Then
                    For Each taskRow As DataRow In taskRows

                        taskName = taskRow.Item(TextResources.TASKNAMEFIELD).ToString()

                        If ScheduleTaskSettings.IsTaskScheduled(taskName, True) Then
                            If Not ScheduleTaskSettings.IsTaskScheduledInProgress(taskName) Then
                                taskRow.Item(TextResources.SUCCESSSTR) = True
                            End If
                        ElseIf IsEmptyProcessList Then
                            taskRow.Item(TextResources.SUCCESSSTR) = True
                        End If

                    Next
                End If

            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, TextResources.PAGECOMPLETELST, ex.Message)
                AsyncProcess.Start(Me, TextResources.ABORTPROCESS, ArchiveMode.Multiple)
            Finally

                taskRows = Nothing

                If dataTable IsNot Nothing Then
                    dataTable.AcceptChanges()
                    dataTable.Dispose()
                    dataTable = Nothing
                End If

                If dbHelper IsNot Nothing Then
                    dbHelper.SaveChanges()
                    dbHelper.GetDataSet().Dispose()
                    dbHelper = Nothing
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Single-task form of the same marking: only when taskName is scheduled and its run is not
        ''' in progress are the rows matching the task filter marked successful. A scheduled task
        ''' whose run is still going keeps its rows unchanged, as does a task that is not scheduled
        ''' at all.
        ''' </summary>
        Private Sub RemovePageFromCompletedList(ByVal taskName As String)
            Dim taskRows As DataRow()
            Dim dataTable As DataTable
            Dim dbHelper As Core.ActivityLogStore = Nothing
            dataTable = Nothing
            taskRows = Nothing

            Try

                dbHelper = New Core.ActivityLogStore
                dataTable = dbHelper.GetActivityLogTable()

                If ScheduleTaskSettings.IsTaskScheduled(taskName, True) AndAlso Not ScheduleTaskSettings.IsTaskScheduledInProgress(taskName) Then
                    taskRows = dataTable.Select(String.Concat(TextResources.TASKFILTERPREFIX, App.Text.TextEncoder.FormatValue(taskName), TextResources.TASKFILTERSUFFIX))

                    For Each taskRow As DataRow In taskRows
                        taskRow.Item(TextResources.SUCCESSSTR) = True
                    Next
                End If

            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, TextResources.PAGECOMPLETEITEM, ex.Message)
                AsyncProcess.Start(Me, TextResources.ABORTPROCESS, ArchiveMode.Multiple)
            Finally

                taskRows = Nothing

                If dataTable IsNot Nothing Then
                    dataTable.AcceptChanges()
                    dataTable.Dispose()
                    dataTable = Nothing
                End If

                If dbHelper IsNot Nothing Then
                    dbHelper.SaveChanges()
                    dbHelper.GetDataSet().Dispose()
                    dbHelper = Nothing
                End If
            End Try
        End Sub

#End Region

#Region "On exception trace catch at global level"

        ''' <summary>
        ''' Attached to Application.ThreadException in the constructor, it shows the unhandled
        ''' exception's message. The empty Catch keeps a failure while showing the box from raising
        ''' a further exception out of this handler.
        ''' </summary>
        Private Sub MainForm_ThreadException(ByVal sender As System.Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
            Try
                Dim objEx As Exception = e.Exception
                MessageBox.Show(objEx.Message, TextResources.ERRORFOLDER)
            Catch ex As Exception
            End Try
        End Sub

#End Region

#Region "Clean-Up-History-Folder"

        ''' <summary>
        ''' Deletes the history folder with all its contents when it exists, showing marquee
        ''' progress meanwhile. The marquee is turned off in the Finally, and a failed delete is
        ''' only logged.
        ''' </summary>
        Private Sub CleanupHistoryFolder()

            Try
                AsyncProcess.ShowMarqueeProgress(True)
                AsyncProcess.UpdateStatus(TextResources.REMOVINGPAGEHISTORY)

                If Directory.Exists(Core.ActivityLogStore.GetHistoryFolder()) Then
                    Directory.Delete(Core.ActivityLogStore.GetHistoryFolder(), True)
                End If

            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.CLEANUPLOGSOURCE, TextResources.CLNHISTORY, ex.Message)
            Finally
                AsyncProcess.ShowMarqueeProgress(False)
            End Try
        End Sub

#End Region

#Region "Check whether the Task Exists or not?"

        ''' <summary>
        ''' Returns False when the file is absent or when the check throws; the error is logged.
        ''' </summary>
        Private Function CheckTaskSettingFileExists(ByVal taskName As String) As Boolean
            Dim bRetVal As Boolean = False
            Try
                bRetVal = File.Exists(GetTaskSettingFilePath(taskName))
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, TextResources.CHKTASKEXISTS, ex.Message)
            End Try
            Return bRetVal
        End Function

        ''' <summary>
        ''' Builds UserApplicationPath, then the task name as a folder, then TASKSETTINGFILENAME, so
        ''' a task named Weekly yields a path ending in the Weekly folder and the setting file name.
        ''' If Path.Combine throws, for example on invalid path characters, the error is logged and
        ''' an empty path is returned, which File.Exists reports as missing.
        ''' </summary>
        Private Function GetTaskSettingFilePath(ByVal taskName As String) As String
            Dim retVal As String = Core.CredentialNameSplitter.UserApplicationPath

            Try
                retVal = Path.Combine(retVal, taskName)
                retVal = Path.Combine(retVal, TextResources.TASKSETTINGFILENAME)
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, TextResources.CHKTASKEXISTS, retVal, ex.Message)
                retVal = String.Empty
            End Try

            Return retVal
        End Function

#End Region

#Region "Add and remove the page name from page list."

        ''' <summary>
        ''' Keeps the list free of duplicates; TrimToSize shrinks the capacity to the count after
        ''' each change.
        ''' </summary>
        Private Sub AddPageNameToPageList(ByVal taskName As String)

            If Not m_listTaskName.Contains(taskName) Then
                m_listTaskName.Add(taskName)
            End If
            m_listTaskName.TrimToSize()

        End Sub

        ''' <summary>
        ''' Remove a task from page list.
        ''' </summary>
        Private Sub RemovePageNameFromPageList(ByVal taskName As String)

            If m_listTaskName.Contains(taskName) Then
                m_listTaskName.Remove(taskName)
            End If
            m_listTaskName.TrimToSize()

        End Sub

        ''' <summary>
        ''' Determines whether the page is being used for processing or not.
        ''' </summary>
        Private Function IsPageSelectedForProcessing(ByVal taskName As String) As Boolean
            ' Scheduled tasks are answered by the schedule's in-progress state, which is also
            ' logged; other tasks are answered by membership in m_listTaskName. An empty name
            ' always gives False.
            If taskName <> String.Empty Then
                If ScheduleTaskSettings.IsTaskScheduled(taskName, True) Then
                    Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.SCHEDULELOGSOURCE, TextResources.WRITEERR, TextResources.SCHEDINPRIG & _
                      CStr(ScheduleTaskSettings.IsTaskScheduledInProgress(taskName)))

                    Return ScheduleTaskSettings.IsTaskScheduledInProgress(taskName)
                End If
                Return m_listTaskName.Contains(taskName)
            End If
            Return False
        End Function

        ''' <summary>
        ''' True when no task name is pending. It guards closing, exiting and the startup marking of
        ''' in-progress rows.
        ''' </summary>
        Private ReadOnly Property IsEmptyProcessList() As Object
            Get
                Return m_listTaskName.Count = 0
            End Get
        End Property

        ''' <summary>
        ''' Returns entry 0, which is the oldest name still in the list because Add appends, or an
        ''' empty string when no name is pending.
        ''' </summary>
        Private ReadOnly Property LastInstanceInProcessList() As String
            Get
                If Not IsEmptyProcessList Then
                    Return CStr(m_listTaskName(0))
                End If
                Return String.Empty
            End Get
        End Property

#End Region

#Region "Process Manager Area"

        ''' <summary>
        ''' True when at least one process is named PROCESSNAME. An InvalidOperationException is
        ''' also treated as running, so callers skip work that assumes no such process. Other errors
        ''' are logged and give False.
        ''' </summary>
        Private Function IsProcessRunning() As Boolean
            Dim bRetVal As Boolean = False
            Dim processes As Process() = Nothing
            Try
                processes = Process.GetProcessesByName(TextResources.PROCESSNAME)
                If processes IsNot Nothing AndAlso processes.Length >= 1 Then
                    bRetVal = True
                End If
            Catch ex As InvalidOperationException
                bRetVal = True
                Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, TextResources.CHKPROCESSRUNNING, ex.Message)
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.FORMNAME, TextResources.CHKPROCESSRUNNING, ex.Message)
            Finally
                processes = Nothing
            End Try
            Return bRetVal
        End Function

        ''' <summary>
        ''' Exited can be raised off the UI thread, so the callback is marshalled with Invoke before
        ''' OnProcessExited touches the form.
        ''' </summary>
        Private Sub m_TimerActivityLogViewer_Exited(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_TimerActivityLogViewer.Exited
            If Me.InvokeRequired Then
                Me.Invoke(New ProcessExitedCallback(AddressOf OnProcessExited))
            Else
                OnProcessExited()
            End If
        End Sub

        ''' <summary>
        ''' Only ABORTPROCESS has an effect here: it sets m_bCancelRequested and passes the cancel
        ''' request to the controller currently loading history, if there is one.
        ''' </summary>
        Private Sub AsyncProcess_MethodInvoking(ByVal sender As Object, ByVal e As Wizard.ActionEventArgs) Handles AsyncProcess.DoWork
            Dim methodName As String = e.ActionName
            If methodName = TextResources.ABORTPROCESS Then
                m_bCancelRequested = True
                If ActivityLogViewerController IsNot Nothing Then
                    ActivityLogViewerController.SetCancel(True)
                End If
            End If
            e.SetCancel(False)
        End Sub

#End Region

#Region "Panel border painting"

        ''' <summary>
        ''' Draws a flat 3D border around the panel. The rectangle starts at (5, 5) with the panel's
        ''' size, shrinks by 10 and then inflates by 5 on each side. For a 200 by 100 panel that
        ''' gives (5, 5, 190, 90) and finally (0, 0, 200, 100), the panel's full area.
        ''' </summary>
        Private Sub LogPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles LogPanel.Paint
            Dim borderStyle As Border3DStyle
            Dim g As Graphics = e.Graphics
            borderStyle = Border3DStyle.Flat
            Dim rect As Rectangle
            rect = New Rectangle(New Point(5, 5), LogPanel.Size)
            rect.Width = rect.Width - 10
            rect.Height = rect.Height - 10
            rect.Inflate(5, 5)
            ControlPaint.DrawBorder3D(g, rect, borderStyle)
        End Sub

        ''' <summary>
        ''' Same border computation as LogPanel_Paint, applied to BrowserPanel.
        ''' </summary>
        Private Sub BrowserPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles BrowserPanel.Paint
            Dim borderStyle As Border3DStyle
            Dim g As Graphics = e.Graphics
            borderStyle = Border3DStyle.Flat
            Dim rect As Rectangle
            rect = New Rectangle(New Point(5, 5), BrowserPanel.Size)
            rect.Width = rect.Width - 10
            rect.Height = rect.Height - 10
            rect.Inflate(5, 5)
            ControlPaint.DrawBorder3D(g, rect, borderStyle)
        End Sub

#End Region

        ''' <summary>
        ''' A value type stored in each TaskList item's Tag. Reading it through CType gives a copy,
        ''' so any change must be written back to the Tag. TaskType holds the page title passed to
        ''' the constructor, and Username starts empty.
        ''' </summary>
        Private Structure TaskRecord
            Public TaskName As String
            Public TaskType As String
            Public Username As String

            Public Sub New(ByVal pageName As String, ByVal pageTitle As String)
                TaskName = pageName
                TaskType = pageTitle
                Username = String.Empty
            End Sub
        End Structure

    End Class

End Namespace
