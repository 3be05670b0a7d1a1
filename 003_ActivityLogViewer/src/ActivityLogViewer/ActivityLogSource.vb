Namespace ActivityLogViewer

    ''' <summary>
    ''' Marks a window that lists activity logs (ActivityLogForm).
    ''' </summary>
    Public Interface IActivityLogSource
    End Interface

    ''' <summary>
    ''' Marks a window that shows its work while it runs (ActivityLogForm).
    ''' </summary>
    Public Interface IUIDisplayEngine
    End Interface

End Namespace
