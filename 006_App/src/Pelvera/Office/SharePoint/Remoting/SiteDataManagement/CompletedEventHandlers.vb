Namespace Pelvera.Office.SharePoint.Remoting.SiteDataManagement
    ''' <summary>
    ''' Each delegate gives the shape of one operation's completion handler: the sender, and an args
    ''' object named after the same operation through which that operation's outcome reaches the
    ''' handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetSiteAndWebCompletedEventHandler(ByVal sender As Object, ByVal e As GetSiteAndWebCompletedEventArgs)

    ''' <summary>
    ''' GetSite has its own handler and args type, apart from GetSiteAndWeb above, so the two
    ''' completions are subscribed separately.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetSiteCompletedEventHandler(ByVal sender As Object, ByVal e As GetSiteCompletedEventArgs)

    ''' <summary>
    ''' This GetWebCompletedEventHandler belongs to SiteDataManagement, and WebManagement declares
    ''' another type with the same name, so a file importing both namespaces has to qualify it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetWebCompletedEventHandler(ByVal sender As Object, ByVal e As GetWebCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetListCompletedEventHandler(ByVal sender As Object, ByVal e As GetListCompletedEventArgs)

    ''' <summary>
    ''' GetListItems completions use their own args type, separate from the one GetList uses.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetListItemsCompletedEventHandler(ByVal sender As Object, ByVal e As GetListItemsCompletedEventArgs)

    ''' <summary>
    ''' EnumerateFolder and GetAttachments each get their own handler and args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub EnumerateFolderCompletedEventHandler(ByVal sender As Object, ByVal e As EnumerateFolderCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetAttachmentsCompletedEventHandler(ByVal sender As Object, ByVal e As GetAttachmentsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetURLSegmentsCompletedEventHandler(ByVal sender As Object, ByVal e As GetURLSegmentsCompletedEventArgs)

    ''' <summary>
    ''' GetListCollection completes through its own args type, apart from the single-list GetList.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetListCollectionCompletedEventHandler(ByVal sender As Object, ByVal e As GetListCollectionCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetContentCompletedEventHandler(ByVal sender As Object, ByVal e As GetContentCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetSiteUrlCompletedEventHandler(ByVal sender As Object, ByVal e As GetSiteUrlCompletedEventArgs)

    ''' <summary>
    ''' GetChanges, like every operation in this namespace, completes with a typed args object
    ''' rather than plain AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetChangesCompletedEventHandler(ByVal sender As Object, ByVal e As GetChangesCompletedEventArgs)
End Namespace
