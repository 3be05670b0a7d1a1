' Supplies the wizard navigator with three pages in order, folder, options and progress, and
' builds each one on request with the OptionFlags passed in from the form. The progress page also
' receives the completion notifier and is kept in SetDeleteParametersView. ExecuteInstall starts
' that page's work, so it relies on CreateFormView having built the progress page first.
Imports Options

Namespace WizardNavigation
    Partial Friend Class PageNavigator
        Inherits Wizard.WizardNavigator

        Private mutableTaskSettings As OptionFlags
        Private wizardHost As App.Tasks.ICompletionNotifier

        Sub New(ByVal containerPanel As Panel, ByVal objListItemCleanerSettings As OptionFlags, ByVal taskDialogHost As App.Tasks.ICompletionNotifier)
            MyBase.New(containerPanel)
            MyBase.AllowRestartFromFirstView(True)
            mutableTaskSettings = objListItemCleanerSettings
            wizardHost = taskDialogHost
        End Sub

        'setup the view names 
        Protected Overrides Sub Initialize()
            ' The order of AddLast calls sets the order in which pages are shown.
            MyBase.ViewNames.AddLast(EmbeddedStrings.FolderPageName())
            MyBase.ViewNames.AddLast(EmbeddedStrings.OptionsPageName())
            MyBase.ViewNames.AddLast(EmbeddedStrings.ProgressPageName())
        End Sub

        Protected Overrides Function CreateFormView(ByVal viewName As String) As Wizard.WizardPageBase
            Dim resultView As Wizard.WizardPageBase = Nothing
            ' A name that matches no case returns Nothing.
            Select Case viewName
                Case EmbeddedStrings.FolderPageName()
                    resultView = New FolderPage(viewName, mutableTaskSettings)
                Case EmbeddedStrings.OptionsPageName()
                    resultView = New OptionsPage(viewName, mutableTaskSettings)
                Case EmbeddedStrings.ProgressPageName()
                    ' Each new progress page replaces the stored one, so ExecuteInstall uses the
                    ' most recently built page.
                    SetDeleteParametersView = New ProgressPage(viewName, mutableTaskSettings, wizardHost)
                    resultView = SetDeleteParametersView
            End Select
            Return resultView
        End Function

        Public Sub ExecuteInstall()
            ' Errors are logged here and passed on, so the caller's Catch lets the dialog close
            ' again and shows them.
            Try
                SetDeleteParametersView.StartWork()
            Catch ex As Exception
                Logging.LogManager.GetInstance().WriteToLog(EmbeddedStrings.NavigatorLogSource(), EmbeddedStrings.ExecuteErrorMessage(), ex.Message)
                ' Throw without an argument keeps the original stack trace for the caller's Catch
                ' in the form.
                Throw
            End Try
        End Sub

    End Class
End Namespace
