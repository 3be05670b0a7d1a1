' Shows a grid of task activity log entries from the last n days (7 unless the days box sets
' another value) and lets the user refresh, view details, export, delete or clear them. Loading
' and clearing run through the Worker busy indicator, whose DoWork handler picks the job by action
' key. Those jobs reach the grid through Invoke or GridViewHelper and end by refreshing control
' state on the UI thread. The index m_iCurRow is the shared cursor: selection changes, navigation
' and deletes set it, and GetData and GetSelectedRowDetails copy that row's cells into the fields
' behind the record properties. The record and navigator interfaces expose this cursor so a caller
' can step through the rows.
Imports System.Text
Imports App.Modes
Imports App.Core
Imports Pelvera.Office.Application.UI

Namespace ActivityLogViewer
Public Class ActivityLogForm
    Implements ITaskActivityRecord, IActivityLogDialogLoader, IUIDisplayEngine
    Implements IActivityLogNavigator, IActivityLogSource

    ''' <summary>
    ''' Parameterless delegate used with Invoke to run grid and control updates on the UI thread.
    ''' </summary>
    Private Delegate Sub UpdateOptionsOnUIThread()

    Public Sub New()
        InitializeComponent()
        ' The grid starts empty; the first load happens on the first activation, not here.
        ClearGrid()
    End Sub

#Region "   Private Declarations    "
    ''' <summary>
    ''' s_TaskName and s_TaskType hold the name and type of the row at m_iCurRow as of the last
    ''' GetSelectedRowDetails call, and are empty when that index has no row.
    ''' </summary>
    Private s_TaskName As String
    Private s_TaskType As String
    Private Sub GetSelectedRowDetails()
        ' Both are reset first, so an out-of-range index such as -1 or Rows.Count leaves them
        ' empty instead of keeping the previous row's values.
        s_TaskName = String.Empty
        s_TaskType = String.Empty
        If Me.ActivityGrid.Rows.Count >= 1 And m_iCurRow >= 0 And m_iCurRow < Me.ActivityGrid.Rows.Count Then
            Dim curdr As DataGridViewRow = Me.ActivityGrid.Rows(m_iCurRow)
            If curdr IsNot Nothing Then
                s_TaskName = curdr.Cells(TextResources.TaskNameColumnName()).Value.ToString()
                s_TaskType = curdr.Cells(TextResources.TaskTypeColumnName()).Value.ToString()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the value cached by GetSelectedRowDetails, not a live read of the grid.
    ''' </summary>
    Public ReadOnly Property TaskName() As String Implements ITaskIdentity.TaskName
        Get
            Return s_TaskName
        End Get
    End Property
    Public ReadOnly Property TaskType() As String Implements ITaskIdentity.TaskType
        Get
            Return s_TaskType
        End Get
    End Property

    ''' <summary>
    ''' The path comes from the row's Tag, which FillActivityLogGrid sets to the entry's activity
    ''' log path field.
    ''' </summary>
    Public ReadOnly Property ActivityLogPath() As String Implements ITaskActivityRecord.ActivityLogPath
        Get
            Return m_tempActivityLogFolderPath
        End Get
    End Property
    Public ReadOnly Property EndTime() As String Implements ITaskActivityRecord.EndTime
        Get
            Return m_endTime
        End Get
    End Property
    Public ReadOnly Property ElapsedTime() As String Implements ITaskActivityRecord.ElapsedTime
        Get
            Return m_elapsedTime
        End Get
    End Property
    Public ReadOnly Property Remarks() As String Implements ITaskActivityRecord.Remarks
        Get
            Return m_remarks
        End Get
    End Property
    Public ReadOnly Property StartTime() As String Implements ITaskActivityRecord.StartTime
        Get
            Return m_startTime
        End Get
    End Property
    Public ReadOnly Property SourceDomainUserName() As String Implements ITaskActivityRecord.SourceDomainUserName
        Get
            Return m_SourceDomainUserName
        End Get
    End Property
    ''' <summary>
    ''' Unread is True when GetData found no row at the cursor and False after it read one; the
    ''' setter only changes the cached flag.
    ''' </summary>
    Public Property Unread() As Boolean Implements ITaskActivityRecord.Unread
        Get
            Return m_bUnread
        End Get
        Set(ByVal Value As Boolean)
            m_bUnread = Value
        End Set
    End Property
    Public Property Unlock() As Boolean Implements ITaskActivityRecord.Unlock
        Get
            Return m_Unlock
        End Get
        Set(ByVal Value As Boolean)
            m_Unlock = Value
        End Set
    End Property

    ''' <summary>
    ''' Copies the cells of the row at m_iCurRow into the cached fields behind the record
    ''' properties. The reset values apply when the cursor is out of range: empty start, end,
    ''' remarks, path and user, Unread True and Unlock False.
    ''' </summary>
    Private Sub GetData()
        m_startTime = ""
        m_endTime = ""
        m_remarks = ""
        m_tempActivityLogFolderPath = ""
        m_SourceDomainUserName = ""
        m_bUnread = True
        m_Unlock = False
        If Me.ActivityGrid.Rows.Count >= 1 And m_iCurRow >= 0 And m_iCurRow < Me.ActivityGrid.Rows.Count Then
            Dim curDataGridViewRow As DataGridViewRow = Me.ActivityGrid.Rows(m_iCurRow)
            m_startTime = curDataGridViewRow.Cells(TextResources.StartTimeColumnName()).Value.ToString()
            m_endTime = curDataGridViewRow.Cells(TextResources.EndTimeColumnName()).Value.ToString()
            m_elapsedTime = curDataGridViewRow.Cells(TextResources.ElapsedTimeColumnName()).Value.ToString()
            m_remarks = curDataGridViewRow.Cells(TextResources.RemarksColumnName()).Value.ToString()
            ' The Tag holds the path string set when the row was built, not a visible cell.
            m_tempActivityLogFolderPath = curDataGridViewRow.Tag.ToString()
            m_SourceDomainUserName = curDataGridViewRow.Cells(TextResources.SourceUserColumnName()).Value.ToString()
            m_bUnread = False
            m_Unlock = CType(curDataGridViewRow.Cells(TextResources.UnlockColumnName()).Value, Boolean)
        End If
    End Sub
#End Region

#Region "   IMailLogViewer Methods auto generated ..."

    ''' <summary>
    ''' Next steps toward row 0, so it is possible whenever the cursor is above the first row;
    ''' cursor 3 gives True, cursor 0 gives False.
    ''' </summary>
    Public Function CanMoveNext() As Boolean Implements IActivityLogNavigator.CanMoveNext
        Return m_iCurRow > 0
    End Function
    ''' <summary>
    ''' Previous steps toward higher indexes, bounded by m_iMailCount from the last load. With 5
    ''' rows, cursor 3 gives 4 &gt; 3, which is True, and cursor 4 gives False.
    ''' </summary>
    Public Function CanMovePrevious() As Boolean Implements IActivityLogNavigator.CanMovePrevious
        Return m_iMailCount - 1 > m_iCurRow
    End Function
    Public Function DoNext() As Boolean Implements IActivityLogNavigator.DoNext

        ' Returns False without moving when CanMoveNext fails; otherwise the result is
        ' SelectCurrentRow's, which is True when the new index has a row.
        DoNext = False
        If CanMoveNext() Then
            m_iCurRow = m_iCurRow - 1
            ' SelectCurrentRow moves the grid's current cell while IsSelectingRow is set, so
            ' SelectionChanged does not reread the row; the two calls after it refresh the cached
            ' name, type and record fields for the new index.
            DoNext = SelectCurrentRow()
            GetSelectedRowDetails()
            GetData()
        Else
            DoNext = False
        End If
    End Function
    Public Function DoPrevious() As Boolean Implements IActivityLogNavigator.DoPrevious

        ' Mirror of DoNext, moving the cursor up one index instead of down.
        DoPrevious = False
        If CanMovePrevious() Then
            m_iCurRow = m_iCurRow + 1
            DoPrevious = SelectCurrentRow()
            GetSelectedRowDetails()
            GetData()
        Else
            DoPrevious = False
        End If
    End Function
    Public Sub SetFlagAsRead() Implements IActivityLogNavigator.SetFlagAsRead
    End Sub
    Public ReadOnly Property UnreadItemCount() As Integer Implements IActivityLogNavigator.UnreadItemCount
        Get
            Return 0
        End Get
    End Property

#End Region


#Region "   Private Functions   "


    ''' <summary>
    ''' Makes the task-name cell of row m_iCurRow the grid's current cell and reports whether that
    ''' row exists. The Finally clears IsSelectingRow even if setting CurrentCell throws, so later
    ''' user selections are handled again.
    ''' </summary>
    Private Function SelectCurrentRow() As Boolean
        Dim retVal As Boolean = False
        Try
            If Me.ActivityGrid.Rows.Count >= 1 And m_iCurRow >= 0 And m_iCurRow < Me.ActivityGrid.Rows.Count Then
                GetData()
                Dim curdr As DataGridViewRow = Me.ActivityGrid.Rows(m_iCurRow)
                IsSelectingRow = True
                ' Setting CurrentCell raises SelectionChanged; with IsSelectingRow True, that
                ' handler only refreshes control state.
                Me.ActivityGrid.CurrentCell = curdr.Cells(TextResources.TaskNameColumnName())
                retVal = True
            End If
        Finally
            IsSelectingRow = False
        End Try
        Return retVal

    End Function

    ''' <summary>
    ''' True only inside SelectCurrentRow, marking selection changes made by code rather than by the
    ''' user.
    ''' </summary>
    Private Property IsSelectingRow() As Boolean
        Get
            Return m_bSelectingRow
        End Get
        Set(ByVal value As Boolean)
            m_bSelectingRow = value
        End Set
    End Property

#End Region


#Region "   Private Variables    "

    Private m_bSelectingRow As Boolean = False
    ''' <summary>
    ''' Set True by ClearAllActivityLogs and exposed through IsLoaded.
    ''' </summary>
    Private m_bIsLoaded As Boolean = False
    ''' <summary>
    ''' Records whether the last mouse button released over the grid was the left one, so only a
    ''' left double-click opens details.
    ''' </summary>
    Private m_bLeftMouseUp As Boolean = False
    ''' <summary>
    ''' Runs the load, delete-selected and clear-all jobs; its DoWork handler dispatches on the
    ''' action key passed to Start.
    ''' </summary>
    Private WithEvents Worker As Wizard.BusyIndicator = New Wizard.BusyIndicator(True, ProcessStartThreadUsage.PrefMachineLevel)
    ''' <summary>
    ''' Set by a cancel request and reset at the start of each job.
    ''' </summary>
    Private m_CancelBackgroundThread As Boolean = False
    ''' <summary>
    ''' Age window in days for both load and clear-all; ReadDeleteDays replaces it when Go parses
    ''' the days box.
    ''' </summary>
    Private m_iDeleteDays As Integer = 7
    ''' <summary>
    ''' Emptied at the end of a completed clear-all.
    ''' </summary>
    Private m_oItemIDs As Hashtable = New Hashtable()

    ''' <summary>
    ''' Index of the row the record properties describe, shared by selection, navigation and delete
    ''' handling.
    ''' </summary>
    Private m_iCurRow As Integer
    ''' <summary>
    ''' Row count from the last load; the upper bound for CanMovePrevious, and zero after a
    ''' clear-all.
    ''' </summary>
    Private m_iMailCount As Integer
    ''' <summary>
    ''' Rows added so far and the total for the running load, used for its progress percentage.
    ''' </summary>
    Private m_iReadEmailCount As Integer
    Private m_itotalReadEmail As Integer
    Private m_bUnread As Boolean
    Private m_Unlock As Boolean
    Private m_startTime As String
    Private m_endTime As String
    Private m_elapsedTime As String
    Private m_remarks As String
    Private m_tempActivityLogFolderPath As String
    Private m_SourceDomainUserName As String

#End Region

#Region "   Public Functions    "

    'Loads the activity log view dialog
    Public Sub LoadActivityLogViewerDialog(ByVal controller As IActivityLogNavigator, ByVal viewer As ITaskActivityViewer) Implements IActivityLogDialogLoader.LoadActivityLogViewerDialog
        ' Shows the viewer modally with this form as owner, passing the navigator and viewer
        ' through; the call returns when the dialog closes.
        Dim MailLogViewer As MailViewer.MailLogViewerDialog = New MailViewer.MailLogViewerDialog(controller, viewer)
        MailLogViewer.ShowDialog(Me)
        MailLogViewer = Nothing
    End Sub

    Public ReadOnly Property IsLoaded() As Boolean
        Get
            Return m_bIsLoaded
        End Get
    End Property

#End Region

#Region "   Private Methods     "

#Region "   DataGridView related"
    Private Sub ActivityGrid_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ActivityGrid.DoubleClick
        ' Details open only when the last mouse-up was the left button and the View Details button
        ' is enabled.
        If m_bLeftMouseUp = True And Me.ViewDetailsButton.Enabled = True Then
            ToolStripClick(TextResources.ViewDetailsAction())
        End If
    End Sub
    Private Sub ActivityGrid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ActivityGrid.KeyDown
        ' Only an unmodified Enter opens details; marking it handled keeps the grid from also
        ' processing the key and moving down a row.
        If e.KeyCode = Keys.Enter And Not e.Alt And Not e.Control And Not e.Shift And Me.ViewDetailsButton.Enabled = True Then
            ToolStripClick(TextResources.ViewDetailsAction())
            e.Handled = True
        End If
    End Sub

    Private Sub ActivityGrid_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ActivityGrid.MouseUp
        m_bLeftMouseUp = (e.Button = MouseButtons.Left)
    End Sub
    'This function sets the activity log path and other data once when the focus is changed
    Private Sub ActivityGrid_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ActivityGrid.SelectionChanged
        ' Ignores changes made by SelectCurrentRow. For user changes it moves the cursor to the
        ' grid's current row and rereads its data. Errors are logged, and control state is
        ' refreshed in every case.
        Try
            If Not IsSelectingRow And Me.ActivityGrid.Rows.Count >= 1 Then
                Dim curdr As DataGridViewRow
                curdr = Nothing
                curdr = ActivityGrid.CurrentRow
                If Not (curdr Is Nothing) Then
                    m_iCurRow = curdr.Index
                    'Getting the wanted datas to process
                    GetData()
                End If
            End If
        Catch ex As Exception
            'Errorhandler
            Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.ActivityGridName(), TextResources.SelectionChangedLogText(), ex.Message)
        Finally
            UpdateOnUIThread()
        End Try
    End Sub
    Private Sub DaysTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DaysTextBox.KeyPress
        ' Digits and control characters such as Backspace pass, and any other typed character is
        ' dropped. Pasted text is not filtered here, so ReadDeleteDays still validates the value.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If

    End Sub
    Private Sub DaysTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DaysTextBox.TextChanged
        ' Each edit of the days box refreshes control state through UpdateOnUIThread.
        UpdateOnUIThread()
    End Sub

#End Region

#Region "   ProgressBar related"
    Private Sub Worker_DoWork(ByVal sender As Object, ByVal args As Wizard.ActionEventArgs) Handles Worker.DoWork

        ' Resetting here keeps a cancel from an earlier job from affecting this one. Cancel starts
        ' disabled, and of the jobs shown here only ClearAllActivityLogs enables it.
        m_CancelBackgroundThread = False
        Worker.SetCancelEnabled(False)
        Select Case args.ActionName
            Case TextResources.LoadTaskKey()
                FillActivityLogGrid()
            Case TextResources.DeleteSelectedTaskKey()
                DeleteSelectedActivityLogs()
            Case TextResources.ClearAllTaskKey()
                ClearAllActivityLogs()
        End Select
    End Sub
    Private Sub Worker_CancelRequested(ByVal sender As Object, ByVal args As Wizard.ActionEventArgs) Handles Worker.CancelRequested
        m_CancelBackgroundThread = True
        ' A cancel request only sets m_CancelBackgroundThread. The load reads that flag after its
        ' loop, only to decide on the placeholder row; the clear-all loop stops on it.
        args.SetCancel(False)
    End Sub
#End Region

    ''' <summary>
    ''' The body runs only on the first activation, because bOnLoadCalled is a Static local, which
    ''' VB keeps per instance in instance methods. It sets up the unlock checkbox from the stored
    ''' setting and starts the first load; the base OnActivated runs in every case so Activated
    ''' still fires.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        Static bOnLoadCalled As Boolean = False
        Try
            If Not bOnLoadCalled Then
                bOnLoadCalled = True
                Me.Refresh()
                Me.Select()
                Dim oTask As ActivityLogStore = Nothing
                Try
                    oTask = New ActivityLogStore()
                    ' The Eval and NFRLicense types get a disabled checkbox, and the stored
                    ' setting is read only when the box is enabled.
                    Me.UnlockCheckBox.Enabled = Not (ProductInfo.EvalType = Pelvera.SPListM.EvalTypeEnum.Eval _
                        Or ProductInfo.EvalType = Pelvera.SPListM.EvalTypeEnum.NFRLicense)
                    If Me.UnlockCheckBox.Enabled Then
                        Me.UnlockCheckBox.Checked = oTask.GetUseExclusiveMode()
                    End If
                Catch ex As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.TaskSettingsLogSource(), TextResources.TaskSettingsLogText(), ex.Message)

                Finally
                    If (Not oTask Is Nothing) Then
                        ' The store is released by disposing its data set; a failure reading the
                        ' setting is logged and the first load still starts.
                        oTask.GetDataSet().Dispose()
                        oTask = Nothing
                    End If
                End Try
                'Activate the background thread
                Worker.Start(Me, TextResources.LoadTaskKey(), Nothing)
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.LoadLogSource(), TextResources.ActivatedLogText(), ex.Message)

        Finally
            MyBase.OnActivated(e)
        End Try
    End Sub

#Region "   Toolstrip related functions "

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            ' F5 with no Control, Shift or Alt refreshes the grid, and every key still reaches the
            ' base handler.
            If Not e.Control And Not e.Shift Then
                If Not e.Alt Then
                    Select Case e.KeyCode
                        Case Keys.F5
                            ToolStripClick(TextResources.RefreshAction())
                    End Select
                End If
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.KeyDownLogSource(), TextResources.KeyDownLogText(), ex.Message)

        Finally
            MyBase.OnKeyDown(e)
        End Try
    End Sub
    Protected Overrides Sub OnFormClosed(ByVal e As System.Windows.Forms.FormClosedEventArgs)
        ' Saves the exclusive-mode setting after the base handler has run. When the checkbox is
        ' disabled, True is saved whatever the box shows. Failures are only logged.
        MyBase.OnFormClosed(e)
        Dim oTask As ActivityLogStore = Nothing
        Try
            oTask = New ActivityLogStore()
            If Me.UnlockCheckBox.Enabled Then
                oTask.SetUseExclusiveMode(Me.UnlockCheckBox.Checked)
            Else
                oTask.SetUseExclusiveMode(True)
            End If
            oTask.SaveChanges()
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.TaskSettingsLogSource(), TextResources.TaskSettingsLogText(), ex.Message)

        Finally
            If (Not oTask Is Nothing) Then
                oTask.GetDataSet().Dispose()
                oTask = Nothing
            End If
        End Try
    End Sub

#End Region
    Private Sub ClearGrid()
        ' Off the UI thread the rows are cleared through GridViewHelper. On it they are cleared
        ' directly.
        If Me.ActivityGrid.InvokeRequired Then
            GridViewHelper.ClearRows(Me.ActivityGrid)
        Else
            ' Clear all rows on GridView.
            Me.ActivityGrid.Rows.Clear()
        End If
    End Sub

    'Fills the grid with the activity log entries of the last n days.
    Private Sub FillActivityLogGrid()

        ' Window updates on the grid stay locked for the whole load and are released in Finally by
        ' passing IntPtr.Zero, so the rows are not redrawn one at a time.
        Dim oTask As ActivityLogStore = Nothing
        Dim rResults As DataTable = Nothing
        Dim sbQuery As New StringBuilder
        Dim iCount As Integer
        Try
            GridViewHelper.LockWindowUpdate(Me.ActivityGrid.Handle)
            GridViewHelper.ClearRows(Me.ActivityGrid)
            ' Column sizing touches the grid, so it is invoked on the UI thread.
            Me.ActivityGrid.Invoke(New UpdateOptionsOnUIThread(AddressOf SetDataGridViewColProperties))
            Worker.UpdateStatus(TextResources.LoadProgressText())
            'Getting the date from the Current day

            Dim dFromDate As Date = Date.Today.AddDays(m_iDeleteDays * (-1))

            Dim drDTActivityLog As DataRow()

            oTask = New ActivityLogStore()
            rResults = oTask.GetActivityLogTable()

            ' The cutoff is today minus m_iDeleteDays, turned into a current-culture short date by
            ' FormatDate and encoded by TextEncoder before being appended to the filter text; rows
            ' come back in StartTimeSort order.
            drDTActivityLog = rResults.Select(TextResources.RecentLogFilter() & App.Text.TextEncoder.FormatValue(FormatDate(dFromDate)), TextResources.StartTimeSort())

            iCount = CInt(drDTActivityLog.Length)

            Dim drCurrent As DataRow

            Dim dtActivityLogStartTime As Date
            Dim dtActivityLogEndTime As Date
            Dim ActivityLogTimeDifference As System.TimeSpan
            Dim ActivityLogTaskName As String
            Dim ActivityLogTaskType As String

            Dim str_ShowPromptOnTaskFinished As String
            Dim str_DeleteAfterDate As String

            ' The cursor and counters are reset before the loop, and m_iMailCount becomes the
            ' number of matching entries.
            m_iCurRow = 0
            m_iMailCount = iCount
            m_iReadEmailCount = 0
            m_itotalReadEmail = iCount
            For Each drCurrent In drDTActivityLog

                Dim drgvrowReadEMail As New DataGridViewRow()

                ActivityLogTaskName = CStr(drCurrent(TextResources.TaskNameField()))
                ActivityLogTaskType = CStr(drCurrent(TextResources.TaskTypeField()))
                dtActivityLogStartTime = CDate(drCurrent(TextResources.StartTimeField()))
                dtActivityLogEndTime = CDate(drCurrent(TextResources.EndTimeField()))
                ActivityLogTimeDifference = dtActivityLogEndTime.Subtract(dtActivityLogStartTime)
                ' Remarks are shown only for entries whose unlock field is true; all others show
                ' the no-remarks text.
                str_ShowPromptOnTaskFinished = CStr(IIf(CBool(drCurrent(TextResources.UnlockField())), drCurrent(TextResources.RemarksField()), TextResources.NoRemarksText()))
                ' A DBNull source user becomes an empty string, so the cell always holds text.
                str_DeleteAfterDate = CStr(IIf(Not drCurrent(TextResources.SourceUserField()) Is System.DBNull.Value, drCurrent(TextResources.SourceUserField()), ""))
                ' Cell values follow the grid's column order: name, type, start, end, elapsed
                ' time, remarks, unlock, source user.
                drgvrowReadEMail.CreateCells(Me.ActivityGrid, ActivityLogTaskName _
                    , ActivityLogTaskType, dtActivityLogStartTime, dtActivityLogEndTime, ActivityLogStore.FormatElapsedTime(ActivityLogTimeDifference) _
                    , str_ShowPromptOnTaskFinished _
                    , drCurrent(TextResources.UnlockField()) _
                    , str_DeleteAfterDate)
                ' The path travels in the Tag, and GetData reads it back as ActivityLogPath.
                drgvrowReadEMail.Tag = drCurrent(TextResources.ActivityLogPathField()).ToString()

                m_iReadEmailCount = m_iReadEmailCount + 1
                ' Percent is rows added divided by total times 100, rounded by CInt; 3 of 8 gives
                ' 37.5, which rounds to the even 38. The total is at least 1 whenever the loop
                ' body runs, so there is no division by zero.
                Worker.UpdateStatus(TextResources.LoadRowProgressText(), CInt(m_iReadEmailCount / m_itotalReadEmail * 100))
                ' Rows go through GridViewHelper when called off the UI thread and are added
                ' directly otherwise.
                If Me.ActivityGrid.InvokeRequired Then
                    GridViewHelper.AddRow(Me.ActivityGrid, drgvrowReadEMail)
                Else
                    Me.ActivityGrid.Rows.Add(drgvrowReadEMail)
                End If
            Next

            ' The placeholder row holds only the no-items text, yet it still counts as a row, so
            ' Rows.Count is 1 after an empty load while m_iMailCount stays 0.
            If Not m_CancelBackgroundThread And Me.ActivityGrid.Rows.Count = 0 Then
                ' Display that no items were found
                GridViewHelper.AddRow(Me.ActivityGrid, New Object() {TextResources.NoItemsText()})
            End If

        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.LoadLogSource(), TextResources.LoadLogText(), ex.Message)

        Finally

            ' Disposal runs whether or not the load failed.
            If (Not oTask Is Nothing) Then
                oTask.GetDataSet().Dispose()
                oTask = Nothing
            End If

            If (Not rResults Is Nothing) Then
                rResults.Dispose()
                rResults = Nothing
            End If

            ' This runs in Finally, so the first remaining row is selected after a failed load
            ' too. The selection is made on the UI thread, where SelectionChanged is handled.
            If (Me.ActivityGrid.Rows.Count > 0) Then
                Me.ActivityGrid.Invoke(New UpdateOptionsOnUIThread(Sub() Me.ActivityGrid.Rows(0).Selected = True))
            End If
            GridViewHelper.LockWindowUpdate(IntPtr.Zero)
            ' Control state is refreshed once the load ends, whether it succeeded or not.
            UpdateOnUIThread()
        End Try

    End Sub

    'Removes the activity logs of the last n days and clears the grid.
    Private Sub ClearAllActivityLogs()

        ' Deletes each matching entry's folder and removes the entry from the store only when that
        ' deletion reports success; an entry whose folder deletion fails is not removed.
        Dim oTask As ActivityLogStore = Nothing
        Dim rResults As DataTable = Nothing
        Dim drDTActivityLog As DataRow() = Nothing
        Dim Query As String
        Dim ActivityLogTaskName As String
        Dim drCurrent As DataRow
        Dim dtActivityLogStartTime As Date
        Dim m_iCount As Integer
        Dim m_iCurProgress As Integer

        Try

            '' Update the progress bar
            Worker.UpdateStatus(TextResources.ClearAllProgressText())

            Dim dFromDate As Date = Date.Today.AddDays(m_iDeleteDays * (-1))
            oTask = New ActivityLogStore()
            rResults = oTask.GetActivityLogTable()

            ' The cutoff follows the same rule as the load, but is appended to the clear-all
            ' filter text.
            Query = TextResources.ClearAllFilter() & App.Text.TextEncoder.FormatValue(FormatDate(dFromDate))
            drDTActivityLog = rResults.Select(Query, TextResources.StartTimeSort())

            m_iCount = 0
            m_iCurProgress = CInt(drDTActivityLog.Length)

            ' The form is marked loaded and cancel is enabled before any deletion starts.
            m_bIsLoaded = True
            Worker.SetCancelEnabled(True)

            For Each drCurrent In drDTActivityLog
                ' A cancel request stops the clear before the next entry.
                If m_CancelBackgroundThread Then
                    Exit For
                End If
                ActivityLogTaskName = CStr(drCurrent(TextResources.TaskNameField()))
                dtActivityLogStartTime = CDate(drCurrent(TextResources.StartTimeField()))

                If ActivityLogStore.DeleteActivityLogFolder(CStr(drCurrent(TextResources.ActivityLogPathField())), False) Then
                    ActivityLogStore.RemoveActivityLogEntry(ActivityLogTaskName, dtActivityLogStartTime, rResults, drCurrent)
                End If

                m_iCount = m_iCount + 1
                ' Progress follows the load's formula, so 1 of 4 entries gives 25.
                Worker.UpdateStatus(TextResources.ClearAllRowProgressText(), CInt(m_iCount / m_iCurProgress * 100))
            Next

            drDTActivityLog = Nothing
            drDTActivityLog = Nothing

            ' Cursor and count drop to zero, so CanMovePrevious stays False until the next load.
            m_iCurRow = 0
            m_iMailCount = 0
            ' The grid and item IDs are cleared after the loop even if some deletions failed or
            ' the clear was cancelled. This step is skipped when an exception leaves the loop.
            GridViewHelper.ClearRows(Me.ActivityGrid)
            m_oItemIDs.Clear()
        Catch ex As Exception

            ' The log entry carries the name of the task being processed when the exception was
            ' raised.
            Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.ActivityLogFormName(), TextResources.ClearAllLogText(), New Object() {ActivityLogTaskName, ex.Message})

        Finally
            If (Not rResults Is Nothing) Then
                rResults.Dispose()
                rResults = Nothing
            End If
            If (Not oTask Is Nothing) Then
                oTask.GetDataSet().Dispose()
                oTask = Nothing
            End If

            ' IsLoaded is True after the clear even when it failed.
            m_bIsLoaded = True
            UpdateOnUIThread()
        End Try
    End Sub
    'Fun: ToolStripClick(sTag As String)
    'Desc: This function is used to raise the concerned informations for each ToolStripItem
    Private Sub ToolStripClick(ByVal sTag As String)
        ' Single dispatcher for toolbar buttons, grid shortcuts and F5, keyed by action strings.
        ' The Go, Delete and Clear All branches recheck their button's Enabled state, so keyboard
        ' paths obey the same rules as clicks.
        Select Case sTag
            Case TextResources.GoAction()
                If Me.GoButton.Enabled = True Then
                    ' A reload starts only if the days text parses; otherwise the old window is
                    ' kept and nothing loads.
                    If ReadDeleteDays() Then
                        Worker.Start(Me, TextResources.LoadTaskKey(), Nothing)
                    End If
                End If
            Case TextResources.RefreshAction()
                Worker.Start(Me, TextResources.LoadTaskKey(), Nothing)
            Case TextResources.ViewDetailsAction()
                ShowActivityLogDetails()
            Case TextResources.ExportAction()
                ExportActivityLog()
            Case TextResources.DeleteAction()
                If Me.DeleteButton.Enabled = True Then

                    Dim bConfirmed As Boolean = False
                    ' The confirmation text depends on whether one or several rows are selected.
                    ' No is the default button, so Enter declines, and with no selection only an
                    ' information message appears.
                    If Me.ActivityGrid.SelectedRows.Count = 1 Then
                        bConfirmed = (MessageBox.Show(TextResources.ConfirmDeleteOneText(), TextResources.DeleteCaption(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes)
                    ElseIf Me.ActivityGrid.SelectedRows.Count > 1 Then
                        bConfirmed = (MessageBox.Show(TextResources.ConfirmDeleteManyText(), TextResources.DeleteCaption(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes)
                    Else
                        MessageBox.Show(TextResources.SelectRowText(), TextResources.DeleteCaption(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                    If bConfirmed Then
                        ' Several rows are deleted by a worker job, while a single row is deleted
                        ' directly by DeleteActivityLog.
                        If Me.ActivityGrid.SelectedRows.Count > 1 Then
                            Worker.Start(Me, TextResources.DeleteSelectedTaskKey(), Nothing)
                        Else
                            DeleteActivityLog()
                        End If

                        ' Afterwards the cursor follows the grid's current row, or falls back to 0
                        ' when there is none.
                        If (Not Me.ActivityGrid.CurrentRow Is Nothing) Then
                            m_iCurRow = Me.ActivityGrid.CurrentRow.Index
                            GetSelectedRowDetails()
                        Else
                            m_iCurRow = 0
                        End If

                        UpdateOnUIThread()
                    End If
                End If
            Case TextResources.ClearAllTaskKey()
                If Me.ClearAllButton.Enabled = True Then
                    If MessageBox.Show(TextResources.ConfirmClearAllText(), TextResources.ClearAllCaption(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                        ' Clear All runs as a worker job, and the cursor is then resynced to the
                        ' grid's current row if there is one.
                        Worker.Start(Me, TextResources.ClearAllTaskKey(), Nothing)
                        If (Not Me.ActivityGrid.CurrentRow Is Nothing) Then
                            m_iCurRow = Me.ActivityGrid.CurrentRow.Index
                            GetSelectedRowDetails()
                        End If
                        UpdateOnUIThread()
                    End If
                End If
        End Select
    End Sub
    'Prepares and Updates the data grid view
    Private Sub SetDataGridViewColProperties()

        ' Fill sizes the columns to the grid's width once, and switching back to None keeps those
        ' widths instead of refitting them later; the helper then enforces a minimum column width.
        Me.ActivityGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.ActivityGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        GridViewHelper.EnsureMinimumColumnWidth(Me.ActivityGrid)

    End Sub
    'Updating the child controls when shared from the background thread
    Private Sub UpdateOnUIThread()

        ' Runs UpdateOnUIThreadOnSameThread on the UI thread, using the blocking Invoke when
        ' called from another thread.
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateOptionsOnUIThread(AddressOf UpdateOnUIThreadOnSameThread))
        Else
            UpdateOnUIThreadOnSameThread()
        End If
    End Sub
    ''' <summary>
    ''' Parses the days box into m_iDeleteDays and returns True. Convert.ToInt32 throws on empty,
    ''' non-numeric or out-of-range text; then the user is told, m_iDeleteDays keeps its old value
    ''' and False is returned. The text "0" is accepted and puts the cutoff at today.
    ''' </summary>
    Private Function ReadDeleteDays() As Boolean
        ReadDeleteDays = False
        Try
            m_iDeleteDays = Convert.ToInt32(Me.DaysTextBox.Text)
            ReadDeleteDays = True
        Catch ex As Exception
            MessageBox.Show(TextResources.InvalidDaysText(), TextResources.ActivityLogTitle(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' In either case the box gets focus with its text selected, ready for correction.
            Me.DaysTextBox.Focus()
            Me.DaysTextBox.SelectAll()
        End Try
        Return ReadDeleteDays
    End Function
    ''' <summary>
    ''' Each button handler routes through ToolStripClick, so clicks, keys and double-clicks share
    ''' one code path.
    ''' </summary>
    Private Sub GoButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GoButton.Click
        ToolStripClick(TextResources.GoAction())
    End Sub
    Private Sub RefreshButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshButton.Click
        ToolStripClick(TextResources.RefreshAction())
    End Sub
    Private Sub ViewDetailsButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewDetailsButton.Click
        ToolStripClick(TextResources.ViewDetailsAction())
    End Sub
    Private Sub ExportButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportButton.Click
        ToolStripClick(TextResources.ExportAction())
    End Sub
    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteButton.Click
        ToolStripClick(TextResources.DeleteAction())
    End Sub
    Private Sub ClearAllButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearAllButton.Click
        ToolStripClick(TextResources.ClearAllTaskKey())
    End Sub

#End Region

#Region "   Others  "

    ''' <summary>
    ''' Uses the current culture's short date format, so the filter text built from it changes with
    ''' regional settings.
    ''' </summary>
    Public Function FormatDate(ByVal datetime As Date) As String
        Dim sDate As String
        sDate = datetime.ToShortDateString()
        Return sDate
    End Function

#End Region

End Class
End Namespace
