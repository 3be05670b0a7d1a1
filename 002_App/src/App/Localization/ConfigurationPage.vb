Imports Pelvera.SPListM.Updating.Model

Namespace App.Localization
    ''' <summary>
    ''' The first page of a direct update task: the site, the list or library and the account
    ''' (chosen in App.Credentials.UserContextDialog). Leaving it forward opens the list and
    ''' hands the site and the list to the navigator.
    ''' </summary>
    Friend Class ConfigurationPage
        Inherits ConnectionView

        Private ReadOnly _accountLabel As New Label()
        Private WithEvents _changeButton As New Button()
        ''' <summary>
        ''' Resolved in Load and after a change of account; Validate opens the list with it.
        ''' </summary>
        Private _credentials As System.Net.ICredentials

        Friend Sub New(ByVal viewName As String, ByVal taskSettings As TaskSettings)
            MyBase.New(viewName, taskSettings)
            _accountLabel.Size = New Size(380, 20)
            ' Placed at 116, below ConnectionView's site and list rows at 12 and 64.
            AddControl("Connect as:", _accountLabel, 116)
            _changeButton.SetBounds(400, 134, 92, 23)
            _changeButton.Text = "Change..."
            Controls.Add(_changeButton)
        End Sub

        Public Overrides Sub Load()
            ' The base fills the URL boxes and clears IsDirty before the account is read from the
            ' same settings.
            MyBase.Load()
            _credentials = LoginView.GetCredentials(settings.DestinationSite)
            _accountLabel.Text = LoginView.AccountText(settings.DestinationSite)
        End Sub

        Private Sub ChangeButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _changeButton.Click
            Using dialog As New App.Credentials.UserContextDialog(True)
                dialog.UseCurrentUserContext = settings.DestinationSite.UserContextType = SiteCredentialType.Current
                dialog.UserName = settings.DestinationSite.UserContextName
                dialog.StoreCurrentUserCredential = settings.DestinationSite.SaveCredential
                If dialog.ShowDialog(FindForm()) = DialogResult.OK Then
                    LoginView.SetAccount(settings.DestinationSite, dialog.UseCurrentUserContext, dialog.UserName, dialog.StoreCurrentUserCredential)
                    ' Read back from the settings rather than taken from the dialog. For a named
                    ' user, the credential comes from the profile store, where the dialog's OK may
                    ' just have saved the typed password.
                    _credentials = LoginView.GetCredentials(settings.DestinationSite)
                    _accountLabel.Text = LoginView.AccountText(settings.DestinationSite)
                    IsDirty = True
                End If
            End Using
        End Sub

        Public Overrides Function Validate() As Boolean
            If Not MyBase.Validate() Then Return False
            ' Save runs first so that DestinationSite holds the trimmed box text OpenList reads;
            ' without it, OpenList would use the URLs from before the edit.
            Save()
            Dim web As App.VersionHistory.SharePointWeb = Nothing
            Dim list As App.VersionHistory.SharePointList = LoginView.OpenList(Me, settings.DestinationSite, _credentials, web)
            If list Is Nothing Then Return False
            ' CType raises InvalidCastException unless the navigator is a TaskNavigator2.
            Dim taskNavigator As TaskWizard.TaskNavigator2 = CType(Navigator, TaskWizard.TaskNavigator2)
            ' One opened web serves as both source and target, and the list becomes the Journal
            ' that ExecutionPage's forms work on.
            taskNavigator.SourceContext = web
            taskNavigator.TargetContext = web
            taskNavigator.Journal = list
            Return True
        End Function
    End Class
End Namespace
