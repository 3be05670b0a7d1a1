Imports System.IO

Namespace App.Modes

    ''' <summary>
    ''' The history of all task runs (Task History), newest first. Its loader fills it when it is
    ''' scheduled and again at each refresh; a double click opens the run's activity folder.
    ''' </summary>
    Public Class LogViewer
        Inherits Form

        ''' <summary>
        ''' Each run's log path is joined to this base path when a row is double-clicked.
        ''' </summary>
        Private ReadOnly m_ApplicationPath As String
        Private WithEvents m_HistoryGrid As New DataGridView()
        Private WithEvents m_CloseButton As New Button()
        ''' <summary>
        ''' The timer stays off until SetRefreshIntervalWhenActive turns it on.
        ''' </summary>
        Private WithEvents m_RefreshTimer As New Timer()
        Private m_Loader As HistoryLogDelegate

        Public Sub New(ByVal applicationPath As String)
            m_ApplicationPath = applicationPath
            Text = TextResources.TASKHISTORY
            ClientSize = New Size(640, 360)
            m_HistoryGrid.Dock = DockStyle.Fill
            m_HistoryGrid.ReadOnly = True
            m_HistoryGrid.AllowUserToAddRows = False
            m_HistoryGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            m_CloseButton.Text = TextResources.CloseButtonText
            m_CloseButton.Dock = DockStyle.Bottom
            ' The button stays hidden unless SetShowCloseButton(True) is called.
            m_CloseButton.Visible = False
            ' The button, added last, docks at the bottom first, and the grid fills the space
            ' above it.
            Controls.Add(m_HistoryGrid)
            Controls.Add(m_CloseButton)
        End Sub

        Public Sub SetShowCloseButton(ByVal show As Boolean)
            m_CloseButton.Visible = show
        End Sub

        ''' <summary>
        ''' The loader is kept for later timer refreshes and is also run once right away. Until this
        ''' call, the grid stays empty and ticks do nothing.
        ''' </summary>
        Public Sub Schedule(ByVal loader As HistoryLogDelegate)
            m_Loader = loader
            RefreshHistory()
        End Sub

        ''' <summary>
        ''' Reloads the history every interval (milliseconds) while this window is the active one.
        ''' </summary>
        Public Sub SetRefreshIntervalWhenActive(ByVal interval As Integer)
            ' The interval is in milliseconds and must be at least 1, or the Timer throws.
            m_RefreshTimer.Interval = interval
            m_RefreshTimer.Enabled = True
        End Sub

        Private Sub RefreshHistory()
            If m_Loader IsNot Nothing Then
                ' Each load replaces the grid's source with a fresh view.
                m_HistoryGrid.DataSource = m_Loader.LoadHistory()
            End If
        End Sub

        Private Sub m_RefreshTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_RefreshTimer.Tick
            ' Ticks keep firing, but a reload happens only while this form is the application's
            ' active window. When another window has focus, the tick is skipped.
            If Form.ActiveForm Is Me Then
                RefreshHistory()
            End If
        End Sub

        Private Sub m_HistoryGrid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles m_HistoryGrid.CellDoubleClick
            ' A RowIndex of -1 is a double click on the column header, which opens nothing.
            If e.RowIndex >= 0 Then
                Dim logView As New Core.PageView()
                ' Path.Combine returns the cell's value unchanged when it is already rooted. Only
                ' a relative log path is joined to the application path.
                logView.LogFolder = Path.Combine(m_ApplicationPath, m_HistoryGrid.Rows(e.RowIndex).Cells(TextResources.LOGFILEPATHFIELD).Value.ToString())
                logView.OpenLogFolder()
            End If
        End Sub

        Private Sub m_CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles m_CloseButton.Click
            Close()
        End Sub

        Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
            ' The timer is disposed so that no tick reaches the closed form.
            m_RefreshTimer.Dispose()
            MyBase.OnFormClosed(e)
        End Sub

    End Class

    ''' <summary>
    ''' Loads the history a LogViewer shows: the store's run records, newest first.
    ''' </summary>
    Public Class HistoryLogDelegate

        Public Function LoadHistory() As DataView
            ' A new store and table are read on each call. The view has no row filter, is sorted
            ' by HISTORYSORTORDER and holds only current rows, leaving out deleted ones.
            Return New DataView(New Core.ActivityLogStore().GetActivityLogTable(), String.Empty, TextResources.HISTORYSORTORDER, DataViewRowState.CurrentRows)
        End Function

    End Class

End Namespace
