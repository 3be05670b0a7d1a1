Namespace Pelvera.Office.SharePoint.Remoting.WebManagement
    ''' <summary>
    ''' GetWebCollection and GetAllSubWebCollection below are separate operations with separate args
    ''' types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetWebCollectionCompletedEventHandler(ByVal sender As Object, ByVal e As GetWebCollectionCompletedEventArgs)

    ''' <summary>
    ''' This delegate shares its simple name with SiteDataManagement.GetWebCompletedEventHandler but
    ''' is a different type in a different namespace. The two are not interchangeable, and code
    ''' importing both namespaces must qualify the name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetWebCompletedEventHandler(ByVal sender As Object, ByVal e As GetWebCompletedEventArgs)

    ''' <summary>
    ''' GetListTemplates completes through its own typed args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetListTemplatesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListTemplatesCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetAllSubWebCollectionCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllSubWebCollectionCompletedEventArgs)

    ''' <summary>
    ''' WebUrlFromPageUrl hands its answer to the handler through a typed args object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub WebUrlFromPageUrlCompletedEventHandler(ByVal sender As Object, ByVal e As WebUrlFromPageUrlCompletedEventArgs)

    ''' <summary>
    ''' GetContentTypes and GetContentType, plural and single, are different delegates with
    ''' different args types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetContentTypesCompletedEventHandler(ByVal sender As Object, ByVal e As GetContentTypesCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetContentTypeCompletedEventHandler(ByVal sender As Object, ByVal e As GetContentTypeCompletedEventArgs)

    ''' <summary>
    ''' Creating, updating and deleting content types each complete with a typed args object, so
    ''' even a delete hands its handler a result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub CreateContentTypeCompletedEventHandler(ByVal sender As Object, ByVal e As CreateContentTypeCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub UpdateContentTypeCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateContentTypeCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub DeleteContentTypeCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteContentTypeCompletedEventArgs)

    ''' <summary>
    ''' Updating and removing a content type's XML document each complete through their own typed
    ''' args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub UpdateContentTypeXmlDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateContentTypeXmlDocumentCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub RemoveContentTypeXmlDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As RemoveContentTypeXmlDocumentCompletedEventArgs)

    ''' <summary>
    ''' GetColumns and UpdateColumns each have their own args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetColumnsCompletedEventHandler(ByVal sender As Object, ByVal e As GetColumnsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub UpdateColumnsCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateColumnsCompletedEventArgs)

    ''' <summary>
    ''' GetCustomizedPageStatus completes through a typed args object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetCustomizedPageStatusCompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomizedPageStatusCompletedEventArgs)

    ''' <summary>
    ''' RevertFileContentStream, RevertAllFileContentStreams, CustomizeCss and RevertCss are the
    ''' only operations in this namespace that complete with plain AsyncCompletedEventArgs. Their
    ''' handlers learn of failure only through e.Error and of cancellation through e.Cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub RevertFileContentStreamCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Reverting every file stream is a separate operation from reverting one, with its own
    ''' delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub RevertAllFileContentStreamsCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' CustomizeCss and RevertCss below return no result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub CustomizeCssCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub RevertCssCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' GetActivatedFeatures completes with a typed args object, like the other reads.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetActivatedFeaturesCompletedEventHandler(ByVal sender As Object, ByVal e As GetActivatedFeaturesCompletedEventArgs)
End Namespace
