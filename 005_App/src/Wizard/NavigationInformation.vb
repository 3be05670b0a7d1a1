Namespace Global.Wizard
    ''' <summary>
    ''' What a wizard page offers to the buttons of its form. The navigator hands it on in
    ''' PageChangedEventArgs.NavigationInfo and asks it before Back, Finish and Cancel.
    ''' </summary>
    Public Interface NavigationInformation
        ReadOnly Property SupportsBack() As Boolean
        ReadOnly Property SupportsCancel() As Boolean
        ReadOnly Property SupportsFinish() As Boolean
        ReadOnly Property SupportsNext() As Boolean
        ''' <summary>
        ''' True when Back must validate and save the page first, as Next does.
        ''' </summary>
        ReadOnly Property ValidateOnBack() As Boolean
    End Interface
End Namespace
