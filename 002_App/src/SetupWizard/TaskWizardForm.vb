' Turns the navigator's page changes into banner text and button states, and sends the Next and
' Back clicks to it as Navigate calls with a string from the string table. Cancel goes through the
' navigator first: only when Navigator.CanCancel() agrees is DialogResult set to Cancel. On a
' modal form that closes the form and raises FormClosing. FormClosing then asks the user to
' confirm before a cancelled form may close.
Imports Pelvera.SPListM.Updating.Model
Imports App.Localization

Namespace SetupWizard
	''' <summary>
	''' Describes the task window
	''' </summary>
    Public Class TaskWizardForm

#Region "Fields"
        Private _taskSettings As TaskSettings
        Private _context As WizardContext
        ''' <summary>
        ''' WithEvents binds Navigator_PageChanged to the CurrentViewChanged event of whatever
        ''' navigator is assigned here. The button handlers call this object, so it must be assigned
        ''' before the user can click.
        ''' </summary>
        Friend WithEvents Navigator As Wizard.WizardNavigator
#End Region

#Region "Properties"

        Public Property Context() As WizardContext
            Get
                Return _context
            End Get
            Set(ByVal value As WizardContext)
                _context = value
            End Set
        End Property

#End Region

#Region "Event Handlers"

        Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
            ' Next and Back differ only in the string table entry passed to Navigate.
            Navigator.Navigate(StringTable.ReadText51606Of8())
        End Sub

        Private Sub BackButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BackButton.Click
            Navigator.Navigate(StringTable.ReadText22832Of8())
        End Sub

        Private Sub TaskCancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TaskCancelButton.Click
            ' The navigator can refuse cancellation, and then DialogResult is left unchanged and
            ' the form stays open.
            If Navigator.CanCancel() Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            End If
        End Sub

        ''' <summary>
        ''' Updates the banner and the buttons when the page changes
        ''' </summary>
        Private Sub Navigator_PageChanged(ByVal sender As Object, ByVal e As Wizard.PageChangedEventArgs) Handles Navigator.CurrentViewChanged
            BannerTitleLabel.Text = e.BannerTitle
            BannerDescriptionLabel.Text = e.BannerDescription
            ' Without navigation info, only Cancel stays enabled, so the user can still leave the
            ' wizard from such a page.
            If e.NavigationInfo IsNot Nothing Then
                Dim page As Wizard.NavigationInformation = e.NavigationInfo
                FinishButton.Enabled = page.SupportsFinish
                TaskCancelButton.Enabled = page.SupportsCancel
                BackButton.Enabled = page.SupportsBack
                NextButton.Enabled = page.SupportsNext
            Else
                BackButton.Enabled = False
                NextButton.Enabled = False
                FinishButton.Enabled = False
                TaskCancelButton.Enabled = True
            End If
        End Sub

        ''' <summary>
        ''' Do the required tasks when the form is closing
        ''' </summary>
        ''' <remarks>
        ''' Asks for confirmation when the task is cancelled
        ''' </remarks>
        Private Sub TaskWizardForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
            ' Only closes with a Cancel result are confirmed; any other DialogResult closes
            ' without asking.
            If (Me.DialogResult = System.Windows.Forms.DialogResult.Cancel) Then
                'If task was cancelled
                If (System.Windows.Forms.MessageBox.Show(StringTable.ReadText50496Of86(), StringTable.TextAt51128Len38(), System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No) Then
                    ' The box defaults to its second button, No, so pressing Enter keeps the
                    ' wizard open; e.Cancel aborts the close.
                    e.Cancel = True
                End If
            End If
        End Sub

#End Region
    End Class
End Namespace
