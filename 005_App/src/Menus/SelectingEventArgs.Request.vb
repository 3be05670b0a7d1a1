Namespace Menus
    Partial Public Class SelectingEventArgs
        ''' <summary>
        ''' The field request of the item being selected.
        ''' </summary>
        Private yvJkO As App.VersionHistory.SelectionRequest
    End Class
End Namespace
