' Hosts a page-by-page wizard. OnLoad builds a PageNavigator over ContainerPanel, gives it the
' form's OptionFlags and the form itself as completion notifier, then starts it. Button clicks
' become navigation requests named by action text, and CurrentViewChanged refreshes the banner and
' button states. Finish starts the work and blocks closing by clearing showConnectionDialog.
' NotifyCompleted then navigates with the finish action, allows closing again, stores a flag on
' the application and closes with OK.
Imports App.WizardNavigation
Imports Options

Namespace Tasks
    Public Class WizardForm
        Implements ICompletionNotifier

        'navigator and its settings
        Friend WithEvents Navigator As Wizard.WizardNavigator
        Private mutableSettings As OptionFlags
        Private showConnectionDialog As Boolean
        Public Delegate Sub ApplicationStateSetter(ByVal uninstallInvoke As Boolean)

        Sub New()
            ' The same settings object is handed to the navigator in OnLoad, and from there to
            ' every page.
            mutableSettings = New OptionFlags
            ' True lets the form close, with a confirmation prompt, until Finish starts the work.
            showConnectionDialog = True
            InitializeComponent()
        End Sub

        Private Sub NextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
            Navigator.Navigate(EmbeddedStrings.NextActionText())
        End Sub

        Private Sub BackButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BackButton.Click
            Navigator.Navigate(EmbeddedStrings.BackActionText())
        End Sub

        Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TaskCancelButton.Click
            ' When the current page refuses cancellation, the click does nothing.
            If Navigator.CanCancel() Then
                ' DialogResult is Cancel rather than OK, so Form_Closing still asks for
                ' confirmation.
                DialogResult = DialogResult.Cancel
                Close()
            End If
        End Sub

        Private Sub OKButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FinishButton.Click
            ' When another instance is running, only a warning is shown and no work starts.
            If My.Application.IsAlreadyRunning() Then
                MessageBox.Show(EmbeddedStrings.CleanerRunningMessage(), EmbeddedStrings.CleanerRunningTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Try
                    ' Cleared before starting so that Form_Closing rejects every close while work
                    ' runs; the Catch restores it so a failed start lets the user close again.
                    showConnectionDialog = False
                    CType(Navigator, PageNavigator).ExecuteInstall()
                Catch ex As Exception
                    showConnectionDialog = True
                    Logging.LogManager.GetInstance().WriteToLog("TaskDialog", EmbeddedStrings.FinishErrorMessage(), ex.Message)
                    MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If

        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            Try
                ' Passing Me lets the progress page call NotifyCompleted when its work ends.
                Navigator = New PageNavigator(ContainerPanel, mutableSettings, Me)
                Navigator.Start()
            Catch ex As Exception
                Logging.LogManager.GetInstance().WriteToLog("TaskDialog", EmbeddedStrings.LoadErrorMessage(), ex.Message)
            Finally
                ' Base OnLoad runs in Finally, so the Load event still fires when creating or
                ' starting the navigator fails; that failure is only logged.
                MyBase.OnLoad(e)
            End Try
        End Sub

        Private Sub NavigatorCurrentViewChanged(ByVal sender As Object, ByVal e As Wizard.PageChangedEventArgs) Handles Navigator.CurrentViewChanged
            BannerTitleLabel.Text = e.BannerTitle
            BannerDescriptionLabel.Text = e.BannerDescription
            'change the next, back, finish button state 
            If Not e.NavigationInfo Is Nothing Then
                Dim navInfo As Wizard.NavigationInformation = e.NavigationInfo
                FinishButton.Enabled = navInfo.SupportsFinish
                TaskCancelButton.Enabled = navInfo.SupportsCancel
                BackButton.Enabled = navInfo.SupportsBack
                NextButton.Enabled = navInfo.SupportsNext
            Else
                'disable buttons
                BackButton.Enabled = False
                NextButton.Enabled = False
                FinishButton.Enabled = False
                TaskCancelButton.Enabled = True
            End If
        End Sub

        Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
            ' While work runs, every close request is cancelled, including the Close from the
            ' Cancel button.
            If Not showConnectionDialog Then
                e.Cancel = True
            Else
                ' The prompt appears only when DialogResult is not OK, with No as the default
                ' button. After NotifyCompleted sets OK, the form closes without asking.
                If DialogResult <> Windows.Forms.DialogResult.OK AndAlso MessageBox.Show(EmbeddedStrings.CloseConfirmMessage(), EmbeddedStrings.CloseConfirmTitle(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        End Sub

        Public Sub NotifyCompleted() Implements ICompletionNotifier.NotifyCompleted
            Try
                ' The form closes only if the navigator accepts the finish action.
                If Navigator.Navigate(EmbeddedStrings.FinishActionText()) Then
                    ' Set before Close, otherwise Form_Closing would cancel this close.
                    showConnectionDialog = True
                    ' Invoke runs SetApplicationState synchronously on the form's UI thread.
                    Me.Invoke(New ApplicationStateSetter(AddressOf SetApplicationState), mutableSettings.FlagFour)
                    DialogResult = DialogResult.OK
                    Close()
                End If
            Catch ex As Exception
                Logging.LogManager.GetInstance().WriteToLog(EmbeddedStrings.CompletionLogSource(), EmbeddedStrings.CompletionErrorMessage(), ex.Message)
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Runs on both success and failure, so the cursor is always reset.
                Cursor.Current = Cursors.Default
            End Try
        End Sub

        Public Sub SetApplicationState(ByVal uninstallInvoke As Boolean)
            My.Application._errorReportPending = uninstallInvoke
        End Sub
    End Class
End Namespace
