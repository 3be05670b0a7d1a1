Imports Pelvera.SPListM.Updating.Model

Namespace App.Localization
    ''' <summary>
    ''' The account the task connects with: the current user's or a stored profile's, chosen in
    ''' App.Credentials.CredentialsDialog. Leaving the page forward opens the site and the list
    ''' with it and hands them to the navigator.
    ''' </summary>
    Friend Class LoginView
        Inherits TaskPage

        Private ReadOnly _accountLabel As New Label()
        Private WithEvents _changeButton As New Button()
        ''' <summary>
        ''' Set by Load and by a confirmed Change; Validate opens the list with whatever it holds.
        ''' </summary>
        Private _credentials As System.Net.ICredentials

        Friend Sub New(ByVal viewName As String, ByVal taskSettings As TaskSettings)
            MyBase.New(viewName, taskSettings)
            Title = "Account"
            Description = "Choose the account that the task uses to connect to the site."
            _accountLabel.Size = New Size(380, 20)
            AddControl("Connect as:", _accountLabel, 12)
            _changeButton.SetBounds(400, 30, 92, 23)
            _changeButton.Text = "Change..."
            Controls.Add(_changeButton)
        End Sub

        Public Overrides Sub Load()
            _credentials = GetCredentials(settings.DestinationSite)
            _accountLabel.Text = AccountText(settings.DestinationSite)
            ' Filling the label is not an edit, so the page starts clean.
            IsDirty = False
        End Sub

        Private Sub ChangeButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _changeButton.Click
            Using dialog As New App.Credentials.CredentialsDialog()
                dialog.UseCurrentUserContext = settings.DestinationSite.UserContextType = SiteCredentialType.Current
                dialog.ProfileName = settings.DestinationSite.UserContextName
                dialog.UseSpecifiedCredentials = settings.DestinationSite.SaveCredential
                If dialog.ShowDialog(FindForm()) = DialogResult.OK Then
                    SetAccount(settings.DestinationSite, dialog.UseCurrentUserContext, dialog.ProfileName, dialog.UseSpecifiedCredentials)
                    ' Taken straight from the dialog, unlike ConfigurationPage, which reads them
                    ' back from the settings after SetAccount.
                    _credentials = dialog.Credentials
                    _accountLabel.Text = AccountText(settings.DestinationSite)
                    IsDirty = True
                End If
            End Using
        End Sub

        Public Overrides Function Validate() As Boolean
            Dim web As App.VersionHistory.SharePointWeb = Nothing
            Dim list As App.VersionHistory.SharePointList = OpenList(Me, settings.DestinationSite, _credentials, web)
            If list Is Nothing Then Return False
            ' CType raises InvalidCastException unless the navigator is a TaskNavigator;
            ' ConfigurationPage casts to TaskNavigator2 instead.
            Dim taskNavigator As TaskWizard.TaskNavigator = CType(Navigator, TaskWizard.TaskNavigator)
            ' The same web is passed as both the connection and the parent connection.
            taskNavigator.SetConnection(web)
            taskNavigator.SetParentConnection(web)
            taskNavigator.SetSession(list)
            Return True
        End Function

        Public Overrides Sub Save()
            ' Flags the navigator before the base save, as ConnectionView.Save does.
            Navigator.IsDirty = True
            MyBase.Save()
        End Sub

        Friend Shared Sub SetAccount(ByVal site As SiteDetails, ByVal currentUser As Boolean, ByVal userName As String, ByVal saveCredential As Boolean)
            site.UserContextType = If(currentUser, SiteCredentialType.Current, SiteCredentialType.SpecifiedUser)
            ' If evaluates only the chosen branch, so userName may be Nothing when currentUser is
            ' True, but not when it is False.
            site.UserContextName = If(currentUser, String.Empty, userName.Trim())
            site.SaveCredential = Not currentUser AndAlso saveCredential
        End Sub

        Friend Shared Function AccountText(ByVal site As SiteDetails) As String
            ' For the current user this reads as The current user (DOMAIN\name). Otherwise the
            ' stored name is shown as it is, and is empty if none was set.
            If site.UserContextType = SiteCredentialType.Current Then Return "The current user (" & Environment.UserDomainName & "\" & Environment.UserName & ")"
            Return site.UserContextName
        End Function

        ''' <summary>
        ''' The current user's credentials, or those of the site's stored profile.
        ''' </summary>
        Friend Shared Function GetCredentials(ByVal site As SiteDetails) As System.Net.ICredentials
            ' The identity the process runs under.
            If site.UserContextType = SiteCredentialType.Current Then Return System.Net.CredentialCache.DefaultCredentials
            ' Looked up by the stored name; the result is whatever the profile store returns for
            ' it.
            Return App.Core.ProfileManager.GetNetworkCredential(site.UserContextName)
        End Function

        ''' <summary>
        ''' Opens the site with the credentials and finds the task's list or library in it; tells
        ''' the user and gives Nothing when either fails.
        ''' </summary>
        Friend Shared Function OpenList(ByVal page As Wizard.WizardPageBase, ByVal site As SiteDetails, ByVal credentials As System.Net.ICredentials, ByRef web As App.VersionHistory.SharePointWeb) As App.VersionHistory.SharePointList
            Dim list As App.VersionHistory.SharePointList = Nothing
            Try
                Dim client As New App.SharePoint.Sync.SharePointRequestClient(credentials, AppSettings.GetConnectionOptions())
                ' web is set before the list is looked up, so the caller can get a web back
                ' together with a Nothing list.
                web = client.OpenSession(site.URL, String.Empty)
                list = web.FindList(site.TargetLibraryUrl)
            Catch ex As Exception
                ' Any failure, whether from the connection or from the lookup, is logged with the
                ' site URL and the exception's message only, then treated like a list that was not
                ' found.
                Global.Logging.LogManager.GetInstance().WriteToLog("LoginView", "OpenList", site.URL, ex.Message)
            End Try
            ' One message covers both an exception and a Nothing result from FindList, so callers
            ' only test the result for Nothing.
            If list Is Nothing Then
                MessageBox.Show(page, "The list or library " & site.TargetLibraryUrl & " could not be opened on " & site.URL & ".", Global.Logging.LogManager.GetInstance().ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return list
        End Function
    End Class
End Namespace
