Namespace SetupWizard
    Partial Public Class TaskWizardForm

        ''' <summary>
        ''' Leads through the metadata file task's pages with the settings of the context's task.
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
            MyBase.OnLoad(e)
            _taskSettings = _context.Settings
            Navigator = New TaskWizard.TaskNavigator(ContainerPanel, _taskSettings)
            Navigator.Start()
        End Sub

        ''' <summary>
        ''' Finish leaves the last page as Next does (validated and saved); the task is then saved
        ''' and the wizard closes with OK.
        ''' </summary>
        Private Sub FinishButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FinishButton.Click
            If Navigator.Navigate(Wizard.WizardNavigator.FinishAction) AndAlso _context.SaveTask() Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            End If
        End Sub
    End Class
End Namespace
