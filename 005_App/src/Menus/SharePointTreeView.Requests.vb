Namespace Menus
    Partial Public Class SharePointTreeView
        ''' <summary>
        ''' The session of Remote, the view query of Context and the field request of the item
        ''' LoadItemNodes loaded last.
        ''' </summary>
        Private ic As SharePointRequestClient
        Private hy As App.VersionHistory.HistoryOptions
        Private im As App.VersionHistory.SelectionRequest
    End Class
End Namespace
