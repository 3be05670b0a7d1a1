' Dialog that deletes old activity-log entries for every list in the ActivityLogStore data set. It
' can skip a set count of entries in each list, remove entries up to a day limit, or do both. The
' Run click validates the text boxes into _ArchiveAfterDays and _LastUpdated, disables the
' controls and starts RemoveStaleItems on a new thread. That thread filters the store's log table
' for each list, deletes each stale entry's folder and then its row, and reports progress by
' raising ProcessStatusUpdate, which the form handles itself through m_UpdaterNotification. At the
' end it invokes EnableControls(True) to restore the dialog.
Imports System.ComponentModel
Imports System.Threading
Imports Pelvera.SPListM
Imports Pelvera.SPListM.Updating
Imports App.Core

Namespace ActivityLogViewer
    Public Class CleanupForm
        Implements Wizard.IListProcessingStatusNotify

        Private Delegate Sub SetStateDelegate(ByVal blnEnable As Boolean)

        ''' <summary>
        ''' Turns True when a valid run starts; IsRunning reports it.
        ''' </summary>
        Private _UpdateArchiveCompleted As Boolean = False
        Private m_DefaultCount As Integer = 7
        Private m_DefaultDays As Integer = 7

        Public Sub New()
            MyBase.New()
            ' The form listens to its own ProcessStatusUpdate event through this WithEvents field,
            ' so every OnProcessStatusUpdate call reaches _ProcessStatusUpdate.
            m_UpdaterNotification = Me
            InitializeComponent()
            ' Held for the Invoke at the end of the worker, which passes True to re-enable the
            ' dialog on the UI thread.
            m_UpdateCompletedDelegate = New SetStateDelegate(AddressOf EnableControls)
        End Sub

        Private Sub CleanupForm_CloseQuery(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
            ' CloseButton stays disabled for the length of a run, so closing is refused until
            ' EnableControls(True) has run.
            e.Cancel = Not CloseButton.Enabled
        End Sub

#Region "Helper Methods"

        Private Sub chkAfterBefore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaysCheckBox.CheckedChanged, CountCheckBox.CheckedChanged
            EnableControls()
        End Sub

        Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunButton.Click
            Try
                ' Work starts only after validation passes; on failure the controls stay enabled
                ' and a message has already been shown.
                If ValidateOKButtonClick() Then
                    _UpdateArchiveCompleted = True
                    EnableControls(False)
                    ' The removal runs off the UI thread, so the dialog can keep painting status
                    ' and progress.
                    Dim thRemoveStaleItems As New Thread(AddressOf RemoveStaleItems)
                    thRemoveStaleItems.Start()
                End If

            Catch exp As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(gcArchiveDocuments, gcProcessingError, exp.Message)
            End Try
        End Sub

        Private Sub _NumericTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CountTextBox.KeyPress, DaysTextBox.KeyPress
            ' Only digits and control keys such as Backspace reach the box; other keys are
            ' swallowed.
            If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End Sub

        Private Sub _ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DaysTextBox.TextChanged, CountTextBox.TextChanged
            EnableControls()
        End Sub

        Public ReadOnly Property IsRunning() As Boolean
            Get
                Return _UpdateArchiveCompleted
            End Get
        End Property

        Private Sub EnableControls(Optional ByVal blnEnable As Boolean = True)
            CountCheckBox.Enabled = blnEnable
            DaysCheckBox.Enabled = blnEnable

            CountTextBox.Enabled = CountCheckBox.Checked And blnEnable
            DaysTextBox.Enabled = DaysCheckBox.Checked And blnEnable

            CountLabel.Enabled = blnEnable
            DaysLabel.Enabled = blnEnable

            ' Run needs at least one box ticked, each enabled text box non-empty after trimming,
            ' and the dialog not busy; for example, Days ticked with an empty days box leaves Run
            ' disabled.
            RunButton.Enabled = IIf(CountTextBox.Enabled, CountTextBox.Text.Trim.Length > 0, True) And _
                            IIf(DaysTextBox.Enabled, DaysTextBox.Text.Trim.Length > 0, True) And _
                            (CountCheckBox.Checked Or DaysCheckBox.Checked) And blnEnable
            CloseButton.Enabled = blnEnable
            ' The progress bar shows only while the controls are disabled, that is, during a run.
            Progress.Visible = Not blnEnable
        End Sub

        ''' <summary>
        ''' Fills the fields the worker reads: the count box goes to _ArchiveAfterDays and the days
        ''' box becomes _LastUpdated. The days box is checked only if the count box passed.
        ''' </summary>
        Private Function ValidateOKButtonClick() As Boolean
            Dim booReturn As Boolean = True
            If CountCheckBox.Checked Then
                Try
                    ' Convert.ToInt32 throws on empty text or on a value too large for Integer,
                    ' and the catch handles both.
                    _ArchiveAfterDays = Convert.ToInt32(CountTextBox.Text)

                Catch ex As Exception
                    MessageBox.Show(gcErrorInvalidNumeric, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    booReturn = False
                Finally
                    ' Runs on success too, so focus ends in the box checked last.
                    CountTextBox.Focus()
                    CountTextBox.SelectAll()
                End Try

            End If

            If booReturn And DaysCheckBox.Checked Then
                Try
                    Dim LastVersionDays As Integer = Convert.ToInt32(DaysTextBox.Text)
                    ' Cut-off date: entering 7 gives today minus seven days, at midnight, since
                    ' Today carries no time part.
                    _LastUpdated = Today().AddDays(LastVersionDays * -1)

                Catch ex As Exception
                    MessageBox.Show(gcErrorInvalidDays, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    booReturn = False
                Finally
                    DaysTextBox.Focus()
                    DaysTextBox.SelectAll()
                End Try

            End If

            Return booReturn
        End Function

        Dim _LastUpdated As DateTime
        Dim _ArchiveAfterDays As Integer

        Private Sub RemoveStaleItems()
            Dim _KeepLastVersion As Boolean
            Dim _KeepLastVersionFirst As Boolean
            Dim dtvItemVersions As DataTable = Nothing
            Dim m_Objects As ActivityLogStore = Nothing
            Dim aListName As String
            Dim oDT As DataTable = Nothing
            Dim strFilter As String
            Try
                ' Only the tick boxes are read here; the numbers used are those
                ' ValidateOKButtonClick stored before the thread started.
                _KeepLastVersionFirst = CountCheckBox.Checked
                _KeepLastVersion = DaysCheckBox.Checked
                Cursor = Cursors.WaitCursor
                OnProcessStatusUpdate(gcUpdatingTrackingFields, 0)

                System.Environment.CurrentDirectory = ActivityLogStore.GetApplicationPath()
                m_Objects = New ActivityLogStore
                oDT = m_Objects.GetDataSet().Tables(sdtGetList2.ListName)
                dtvItemVersions = m_Objects.GetActivityLogTable()

                For Each dr As DataRow In oDT.Rows
                    aListName = dr(sdtGetList2.DisplayName).ToString
                    OnProcessStatusUpdate(gcUpdatingList & aListName & "...", 0)
                    If _KeepLastVersionFirst Then
                        strFilter = gcModified & App.Text.TextEncoder.EscapeValue(aListName) & "'"
                        ' Count pass: the first _ArchiveAfterDays matching rows are kept and the
                        ' rest are removed.
                        RemoveStaleItems(aListName, strFilter, _ArchiveAfterDays, dtvItemVersions)
                    End If
                    If _KeepLastVersion Then
                        ' Date pass: the filter adds the cut-off date, formatted by FormatDate and
                        ' escaped like the list name, and a keep count of 0 makes every matching
                        ' row a candidate.
                        strFilter = gcModified & App.Text.TextEncoder.EscapeValue(aListName) & gcListModifiedDates & App.Text.TextEncoder.EscapeValue(FormatDate(_LastUpdated)) & "'"
                        RemoveStaleItems(aListName, strFilter, 0, dtvItemVersions)
                    End If
                Next

            Catch ex As Exception
                ' An error here stops the remaining lists, but the Finally still restores the
                ' dialog.
                Global.Logging.LogManager.GetInstance().WriteToLog(gcArchiveDocuments, gcErrorCleanLists, ex.Message)
            Finally
                ' Disposes what was obtained from the store, including the store's data set,
                ' before completion is reported.
                If Not oDT Is Nothing Then
                    oDT.Dispose()
                    oDT = Nothing
                End If
                If Not dtvItemVersions Is Nothing Then
                    dtvItemVersions.Dispose()
                    dtvItemVersions = Nothing
                End If

                If Not m_Objects Is Nothing Then
                    m_Objects.GetDataSet().Dispose()
                    m_Objects = Nothing
                End If
                OnProcessStatusUpdate(gcCompletedCleanLists, 0)
                Cursor = Cursors.Default
                ' Invoke blocks the worker until EnableControls(True) has run on the UI thread. The
                ' worker touches the dialog no more after it, as Close may then dispose it.
                Me.Invoke(m_UpdateCompletedDelegate, New Object() {True})
            End Try
        End Sub

        ''' <summary>
        ''' Selects the rows matching strListFilter, sorted by gcShowItemModifiedDate, and skips the
        ''' first intKeepLastVersionCount of them. For each remaining row, the folder named by its
        ''' ItemAttachment value is deleted first, and the log row is removed only if that deletion
        ''' returns True.
        ''' </summary>
        Private Sub RemoveStaleItems(ByVal ListName As String, ByVal strListFilter As String, ByVal intKeepLastVersionCount As Integer, ByVal oDtv As DataTable)
            Dim currentValue As String
            Dim iCount As Integer
            Dim iCurPos As Integer
            Dim dateModified As DateTime
            Dim drChildItems() As DataRow = Nothing

            Try
                drChildItems = oDtv.Select(strListFilter, gcShowItemModifiedDate)
                If Not drChildItems Is Nothing Then
                    iCurPos = 0
                    ' Number of rows to visit, used as the progress denominator. If the keep count
                    ' is at least the row count, the loop body never runs, so no division by zero
                    ' occurs. Example: 10 rows with keep 7 gives iCount 3 and progress 33, 67,
                    ' 100.
                    iCount = drChildItems.Length - intKeepLastVersionCount
                    For iPos As Integer = intKeepLastVersionCount To drChildItems.Length - 1
                        With drChildItems(iPos)

                            dateModified = CDate(.Item(sdtItemVersions.ShowItemModifiedDate))
                            currentValue = .Item(sdtItemVersions.ItemAttachment).ToString

                            If ActivityLogStore.DeleteActivityLogFolder(currentValue, False) Then
                                ActivityLogStore.RemoveActivityLogEntry(ListName, dateModified, oDtv, drChildItems(iPos))
                            End If
                            ' Counted whether or not the folder deletion succeeded, so progress
                            ' still reaches 100.
                            iCurPos += 1
                            OnProcessStatusUpdate(gcUpdatingList & ListName & "...", CType(iCurPos / iCount * 100, Integer))
                        End With
                    Next
                End If

            Catch ex As Exception
                ' A failure in one list is shown and logged, then control returns to the calling
                ' loop, which moves on to the next list.
                MessageBox.Show(ex.Source & vbNewLine & ex.Message & vbNewLine & ex.StackTrace)
                Global.Logging.LogManager.GetInstance().WriteToLog("CleanupForm", gcErrorCleanList, ListName, ex.Message)
            Finally
                drChildItems = Nothing
            End Try
        End Sub

        Public Event ProcessStatusUpdate(ByVal sender As Object, ByVal e As Wizard.StatusEventArgs) Implements Wizard.IListProcessingStatusNotify.ProcessStatusUpdate

        Public Sub OnProcessStatusUpdate(ByVal statusText As String)
            RaiseEvent ProcessStatusUpdate(Me, New Wizard.StatusEventArgs(statusText))
        End Sub

        Public Sub OnProcessStatusUpdate(ByVal statusText As String, ByVal percentageCompleted As Integer)
            RaiseEvent ProcessStatusUpdate(Me, New Wizard.StatusEventArgs(statusText, percentageCompleted))
        End Sub

        Private WithEvents m_UpdaterNotification As Wizard.IListProcessingStatusNotify

        ''' <summary>
        ''' Handles the form's own status events; Refresh repaints the label at once instead of
        ''' waiting for the next paint.
        ''' </summary>
        Private Sub _ProcessStatusUpdate(ByVal sender As Object, ByVal e As Wizard.StatusEventArgs) Handles m_UpdaterNotification.ProcessStatusUpdate
            Me.StatusLabel.Text = e.StatusText
            Me.StatusLabel.Refresh()
            Me.Progress.Value = e.PercentageCompleted
        End Sub
#End Region

        ''' <summary>
        ''' Uses the current culture's short date pattern; this text is what the date pass puts into
        ''' its filter.
        ''' </summary>
        Public Function FormatDate(ByVal dateValue As DateTime) As String
            Dim strDate As String = dateValue.ToShortDateString()
            Return strDate
        End Function

#Region "Event to Handle Completion of Processing"
        Dim m_UpdateCompletedDelegate As SetStateDelegate
#End Region

    End Class
End Namespace
