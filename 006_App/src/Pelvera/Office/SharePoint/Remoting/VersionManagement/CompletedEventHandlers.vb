Namespace Pelvera.Office.SharePoint.Remoting.VersionManagement
    ''' <summary>
    ''' Every version operation here, restore and both deletes included, completes with its own
    ''' typed args rather than plain AsyncCompletedEventArgs, so even a delete hands its handler a
    ''' result object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetVersionsCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersionsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub RestoreVersionCompletedEventHandler(ByVal sender As Object, ByVal e As RestoreVersionCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub DeleteVersionCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteVersionCompletedEventArgs)

    ''' <summary>
    ''' DeleteAllVersions has a handler type separate from DeleteVersion's, so subscribing to one
    ''' does not observe the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub DeleteAllVersionsCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteAllVersionsCompletedEventArgs)
End Namespace
