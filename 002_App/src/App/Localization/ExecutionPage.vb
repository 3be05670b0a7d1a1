Imports Pelvera.SPListM.Updating.Model

Namespace App.Localization
    ''' <summary>
    ''' What a direct update task does to the list: the values of its metadata columns
    ''' (BdcSearch.MetadataUpdateForm) and the rules that select the items to update or delete
    ''' (BdcSearch.RuleEditorForm), on the list the configuration page opened.
    ''' </summary>
    Friend Class ExecutionPage
        Inherits TaskPage

        Private WithEvents _metadataButton As New Button()
        Private WithEvents _updateRulesButton As New Button()
        Private WithEvents _deleteRulesButton As New Button()

        Friend Sub New(ByVal viewName As String, ByVal taskSettings As TaskSettings)
            MyBase.New(viewName, taskSettings)
            Title = "Updates"
            Description = "Choose the values the task writes and the rules that select the items."
            _metadataButton.Size = New Size(160, 23)
            _metadataButton.Text = "Column values..."
            AddControl("The values the task writes into the columns of the items:", _metadataButton, 12)
            _updateRulesButton.Size = New Size(160, 23)
            _updateRulesButton.Text = "Update rules..."
            AddControl("The rules that select the items to update:", _updateRulesButton, 70)
            _deleteRulesButton.Size = New Size(160, 23)
            _deleteRulesButton.Text = "Delete rules..."
            AddControl("The rules that select the items to delete:", _deleteRulesButton, 128)
        End Sub

        Private ReadOnly Property TaskNavigator() As TaskWizard.TaskNavigator2
            Get
                Return CType(Navigator, TaskWizard.TaskNavigator2)
            End Get
        End Property

        Private Sub MetadataButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _metadataButton.Click
            Using form As New BdcSearch.MetadataUpdateForm(TaskNavigator.TargetContext, TaskNavigator.Journal, settings, TaskNavigator, TaskNavigator.GetTargetCredentials)
                If form.ShowDialog(FindForm()) = DialogResult.OK Then Changed()
            End Using
        End Sub

        Private Sub RulesButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _updateRulesButton.Click, _deleteRulesButton.Click
            Dim mode As String = If(sender Is _deleteRulesButton, StringTable.ReadText2176Of12(), StringTable.ReadText84Of12())
            Using form As New BdcSearch.RuleEditorForm(settings, TaskNavigator.Journal, mode, TaskNavigator.GetTargetCredentials)
                If form.ShowDialog(FindForm()) = DialogResult.OK Then Changed()
            End Using
        End Sub

        ''' <summary>
        ''' The task changed: the navigator updates the pages that follow when this page is left.
        ''' </summary>
        Private Sub Changed()
            IsDirty = True
            Navigator.IsDirty = True
        End Sub
    End Class
End Namespace
