Namespace WizardNavigation
    Partial Friend Class PageNavigator
        ''' <summary>
        ''' The progress page, kept by CreateFormView so that ExecuteInstall can start the cleanup on it.
        ''' </summary>
        Private SetDeleteParametersView As ProgressPage
    End Class
End Namespace
