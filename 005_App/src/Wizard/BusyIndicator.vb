Imports System.Threading
Imports Pelvera.Office.Application.UI

Namespace Global.Wizard
    ''' <summary>
    ''' Runs one action of a form on a background thread while a small modal wait form shows its
    ''' status. Start returns when the DoWork handlers are done (and rethrows what they threw);
    ''' they report through UpdateStatus, ShowMarqueeProgress and SetCancelEnabled, and reach the
    ''' form's controls through Invoke. The wait form's Cancel button raises CancelRequested.
    ''' </summary>
    Public Class BusyIndicator
        Private ReadOnly _allowCancel As Boolean
        Private _waitForm As WaitForm
        Private _action As ActionEventArgs
        Private _error As Exception
        Private _isCancelled As Boolean
        Private _needUpdateProgress As Boolean
        Friend StatusText As String = String.Empty
        Friend PercentageCompleted As Integer
        Friend MarqueeProgress As Boolean
        Friend CancelEnabled As Boolean

        Public Event DoWork(ByVal sender As Object, ByVal e As ActionEventArgs)
        Public Event CancelRequested(ByVal sender As Object, ByVal e As ActionEventArgs)
        Public Event Completed(ByVal sender As Object, ByVal e As ActionEventArgs)

        ''' <param name="allowCancel">Whether the Cancel button is on when an action starts.</param>
        Public Sub New(ByVal allowCancel As Boolean, Optional ByVal threadUsage As ProcessStartThreadUsage = ProcessStartThreadUsage.NewThread)
            _allowCancel = allowCancel
        End Sub

        ''' <summary>
        ''' Raises DoWork on a background thread for the action and waits for it behind the wait
        ''' form, then raises Completed. A Start from inside a running action runs on its thread.
        ''' </summary>
        Public Sub Start(ByVal owner As Control, ByVal actionName As String, ByVal argument As Object)
            Dim action As New ActionEventArgs(actionName, argument, If(owner Is Nothing, String.Empty, owner.Text))
            If _action IsNot Nothing Then
                RaiseEvent DoWork(Me, action)
                Return
            End If
            _action = action
            _error = Nothing
            _isCancelled = False
            StatusText = String.Empty
            PercentageCompleted = 0
            MarqueeProgress = False
            CancelEnabled = _allowCancel
            _waitForm = New WaitForm(Me)
            Try
                _waitForm.ShowDialog(If(owner Is Nothing, Nothing, owner.FindForm()))
            Finally
                _waitForm.Dispose()
                _waitForm = Nothing
                _action = Nothing
            End Try
            If _error IsNot Nothing Then Throw _error
            RaiseEvent Completed(Me, action)
        End Sub

        ''' <summary>
        ''' Set when a cancel request went through; cleared by each Start.
        ''' </summary>
        Public Property IsCancelled() As Boolean
            Get
                Return _isCancelled
            End Get
            Set(ByVal value As Boolean)
                _isCancelled = value
            End Set
        End Property

        Public Sub UpdateStatus(ByVal statusText As String)
            Me.StatusText = statusText
            ShowState()
        End Sub

        Public Sub UpdateStatus(ByVal statusText As String, ByVal percentageCompleted As Integer)
            Me.PercentageCompleted = Math.Max(0, Math.Min(100, percentageCompleted))
            UpdateStatus(statusText)
        End Sub

        ''' <summary>
        ''' True shows a running bar for work that has no countable steps.
        ''' </summary>
        Public Sub ShowMarqueeProgress(ByVal marquee As Boolean)
            MarqueeProgress = marquee
            ShowState()
        End Sub

        Public Sub SetCancelEnabled(ByVal enabled As Boolean)
            CancelEnabled = enabled
            ShowState()
        End Sub

        ''' <summary>
        ''' The wait form while an action runs (the owner of message boxes shown meanwhile), else
        ''' Nothing.
        ''' </summary>
        Public Function GetStatusControl() As Control
            Return _waitForm
        End Function

        ''' <summary>
        ''' True while a status change has not been painted yet.
        ''' </summary>
        Public ReadOnly Property NeedUpdateProgress() As Boolean
            Get
                Return _needUpdateProgress
            End Get
        End Property

        ''' <summary>
        ''' Paints the current status on the wait form now and waits until it is done.
        ''' </summary>
        Public Sub VisualizeProcessStatus()
            Dim form As WaitForm = _waitForm
            If form IsNot Nothing AndAlso form.IsHandleCreated Then
                form.Invoke(New MethodInvoker(AddressOf form.ShowState))
                form.Invoke(New MethodInvoker(AddressOf form.Refresh))
            End If
        End Sub

        Private Sub ShowState()
            _needUpdateProgress = True
            Dim form As WaitForm = _waitForm
            If form IsNot Nothing AndAlso form.IsHandleCreated Then
                form.BeginInvoke(New MethodInvoker(AddressOf form.ShowState))
            End If
        End Sub

        Friend Sub StatusShown()
            _needUpdateProgress = False
        End Sub

        ''' <summary>
        ''' Called by the wait form once it is shown.
        ''' </summary>
        Friend Sub BeginAction()
            Dim worker As New Thread(AddressOf RunAction)
            worker.IsBackground = True
            worker.Start()
        End Sub

        Private Sub RunAction()
            Try
                RaiseEvent DoWork(Me, _action)
            Catch ex As Exception
                _error = ex
            Finally
                _waitForm.BeginInvoke(New MethodInvoker(AddressOf _waitForm.Close))
            End Try
        End Sub

        ''' <summary>
        ''' The Cancel button: the request goes through unless a handler refuses it.
        ''' </summary>
        Friend Sub RequestCancel()
            Dim request As New ActionEventArgs(_action.ActionName, _action.Argument, _action.FormName)
            RaiseEvent CancelRequested(Me, request)
            If Not request.Cancel Then
                _isCancelled = True
                SetCancelEnabled(False)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The wait form of a BusyIndicator: its status line, progress bar and Cancel button.
    ''' </summary>
    Friend Class WaitForm
        Inherits Form

        Private ReadOnly _indicator As BusyIndicator
        Private ReadOnly _statusLabel As New Label()
        Private ReadOnly _progressBar As New ProgressBar()
        Private WithEvents _cancelButton As New Button()

        Public Sub New(ByVal indicator As BusyIndicator)
            _indicator = indicator
            FormBorderStyle = FormBorderStyle.FixedDialog
            ControlBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(360, 96)
            Text = Global.Logging.LogManager.GetInstance().ProductName
            _statusLabel.SetBounds(12, 12, 336, 20)
            _progressBar.SetBounds(12, 38, 336, 18)
            _cancelButton.SetBounds(273, 64, 75, 24)
            _cancelButton.Text = "Cancel"
            CancelButton = _cancelButton
            ' Mono's CancelButton setter gives the button DialogResult.Cancel, which would close
            ' the wait form even when a handler refuses the cancel.
            _cancelButton.DialogResult = DialogResult.None
            Controls.AddRange(New Control() {_statusLabel, _progressBar, _cancelButton})
        End Sub

        Friend Sub ShowState()
            _statusLabel.Text = _indicator.StatusText
            _progressBar.Style = If(_indicator.MarqueeProgress, ProgressBarStyle.Marquee, ProgressBarStyle.Continuous)
            _progressBar.Value = _indicator.PercentageCompleted
            _cancelButton.Enabled = _indicator.CancelEnabled
            _indicator.StatusShown()
        End Sub

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            ShowState()
            _indicator.BeginAction()
        End Sub

        Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _cancelButton.Click
            _indicator.RequestCancel()
        End Sub
    End Class
End Namespace
