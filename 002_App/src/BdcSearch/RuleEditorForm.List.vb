Namespace BdcSearch
    Partial Public Class RuleEditorForm
        ''' <summary>
        ''' The list whose columns the rules are written on, and the session and web that Refresh
        ''' opens to read it again.
        ''' </summary>
        Private SharepointList5Browser As App.VersionHistory.SharePointList
        Private _ClientContext As App.SharePoint.Sync.SharePointRequestClient
        Private _ListDataRemoting As App.VersionHistory.SharePointWeb
    End Class
End Namespace
