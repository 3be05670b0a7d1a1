Namespace App.Modes

    ''' <summary>
    ''' A window that shows the status of its work: OnProcessStatusUpdate raises its
    ''' ProcessStatusUpdate event, to which the window listens itself.
    ''' </summary>
    Public Interface IUISubscriber
        Inherits Wizard.IListProcessingStatusNotify

        Sub OnProcessStatusUpdate(ByVal statusText As String)
        Sub OnProcessStatusUpdate(ByVal statusText As String, ByVal percentageCompleted As Integer)
    End Interface

End Namespace
