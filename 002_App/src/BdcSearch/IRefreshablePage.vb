Namespace BdcSearch
    ''' <summary>
    ''' A wizard page that shows again what a page before it changed (TaskNavigator2 asks the page
    ''' of view ReadText43256Of30 when the execution page was left dirty).
    ''' </summary>
    Public Interface IRefreshablePage
        Sub RefreshView()
    End Interface
End Namespace
