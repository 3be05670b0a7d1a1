Namespace Pelvera.Office.SharePoint.Remoting.SiteManagement
    ''' <summary>
    ''' Every operation in this namespace (site templates, form digest, export and import) completes
    ''' with its own typed args object rather than plain AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetSiteTemplatesCompletedEventHandler(ByVal sender As Object, ByVal e As GetSiteTemplatesCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetUpdatedFormDigestCompletedEventHandler(ByVal sender As Object, ByVal e As GetUpdatedFormDigestCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub ExportWebCompletedEventHandler(ByVal sender As Object, ByVal e As ExportWebCompletedEventArgs)

    ''' <summary>
    ''' ImportWeb's handler is distinct from ExportWeb's, so one subscription does not observe both
    ''' directions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub ImportWebCompletedEventHandler(ByVal sender As Object, ByVal e As ImportWebCompletedEventArgs)
End Namespace
