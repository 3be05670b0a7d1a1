Namespace Global.Wizard
    ''' <summary>
    ''' A wizard's navigator as the dialogs it opens see it: they take it as a ConnectionInfo and
    ''' ask it (002 BdcSearch.ITaskSettingsProvider, which inherits this) for the task and the
    ''' credentials of the connection the wizard made.
    ''' </summary>
    Public Interface ConnectionInfo
    End Interface
End Namespace
