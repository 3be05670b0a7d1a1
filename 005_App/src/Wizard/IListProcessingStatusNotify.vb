Namespace Global.Wizard
    ''' <summary>
    ''' Something that reports the progress of its work as status events. Its declaration also
    ''' makes the nested delegate IListProcessingStatusNotify.ProcessStatusUpdateEventHandler.
    ''' </summary>
    Public Interface IListProcessingStatusNotify
        Event ProcessStatusUpdate(ByVal sender As Object, ByVal e As StatusEventArgs)
    End Interface
End Namespace
