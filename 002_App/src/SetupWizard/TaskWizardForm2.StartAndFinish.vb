Namespace SetupWizard
    Partial Public Class TaskWizardForm2

        ''' <summary>
        ''' Leads through the direct update task's pages with the settings of the model's task.
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
            MyBase.OnLoad(e)
            _taskSettings = _model.Settings
            Navigator = New TaskWizard.TaskNavigator2(ContainerPanel, _taskSettings)
            Navigator.Start()
        End Sub

        ''' <summary>
        ''' Finish leaves the last page as Next does (validated and saved); the task is then saved
        ''' and the wizard closes with OK.
        ''' </summary>
        Private Sub FinishButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            If Navigator.Navigate(Wizard.WizardNavigator.FinishAction) AndAlso _model.SaveTask() Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            End If
        End Sub
    End Class
End Namespace
