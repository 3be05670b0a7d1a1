' Hosts the task wizard: each button click is forwarded to Navigator, and each view change
' reported by Navigator refreshes the banner text and which of the four buttons are enabled. The
' Model property only stores a WizardContext for callers. Any close that leaves DialogResult as
' Cancel first asks for confirmation, so both the cancel button and closing the window pass
' through that prompt.
Imports TaskWizard
Imports App.Localization
Imports Pelvera.SPListM.Updating.Model

Namespace SetupWizard
Public Class TaskWizardForm2
    Private _taskSettings As TaskSettings
    Private _model As WizardContext

    Public Sub New()
        InitializeComponent()
        AddHandler FinishButton.Click, AddressOf FinishButton_Click
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Navigator.Navigate(StringTable.ReadText51606Of8())
    End Sub

    Private Sub BackButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton.Click
        Navigator.Navigate(StringTable.ReadText22832Of8())
    End Sub

    ''' <summary>
    ''' Cancel is requested only when the navigator allows it. Setting DialogResult on a modally
    ''' shown form closes it, which runs the confirmation in the FormClosing handler below.
    ''' </summary>
    Private Sub TaskCancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaskCancelButton.Click
        If Navigator.CanCancel() Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    Private Sub Navigator_CurrentViewChanged(ByVal sender As Object, ByVal e As Wizard.PageChangedEventArgs) Handles Navigator.CurrentViewChanged

        BannerTitleLabel.Text = e.BannerTitle
        BannerDescriptionLabel.Text = e.BannerDescription

        ' The navigation info supplies the page's own rules for each button; without it,
        ' cancelling is the only action left available.
        If e.NavigationInfo IsNot Nothing Then

            With e.NavigationInfo
                FinishButton.Enabled = .SupportsFinish
                TaskCancelButton.Enabled = .SupportsCancel
                BackButton.Enabled = .SupportsBack
                NextButton.Enabled = .SupportsNext
            End With
        Else
            BackButton.Enabled = False
            NextButton.Enabled = False
            FinishButton.Enabled = False
            ' Show the cancel button always
            TaskCancelButton.Enabled = True
        End If

    End Sub


    Public Property Model() As WizardContext
        Get
            Return Me._model
        End Get
        Set(ByVal value As WizardContext)
            Me._model = value
        End Set
    End Property


    Private Sub AdvancedModeForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The question defaults to its second button, No. Answering No sets e.Cancel and keeps the
        ' form open, while any other answer, or a result other than Cancel, lets the close go
        ' ahead.
        If (Me.DialogResult = Windows.Forms.DialogResult.Cancel) AndAlso (MessageBox.Show(StringTable.ReadText50496Of86(), StringTable.TextAt51128Len38(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No) Then
            e.Cancel = True
        End If
    End Sub

End Class
End Namespace
