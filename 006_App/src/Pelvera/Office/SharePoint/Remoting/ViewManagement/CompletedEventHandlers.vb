Namespace Pelvera.Office.SharePoint.Remoting.ViewManagement
    ''' <summary>
    ''' GetView and GetViewHtml are separate operations with separate args types, so each completion
    ''' needs its own handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetViewCompletedEventHandler(ByVal sender As Object, ByVal e As GetViewCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetViewHtmlCompletedEventHandler(ByVal sender As Object, ByVal e As GetViewHtmlCompletedEventArgs)

    ''' <summary>
    ''' DeleteView is the only view operation here that completes with plain
    ''' AsyncCompletedEventArgs, so its handler sees Error, Cancelled and UserState but no result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub DeleteViewCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' AddView, unlike DeleteView, completes with a typed args object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub AddViewCompletedEventHandler(ByVal sender As Object, ByVal e As AddViewCompletedEventArgs)

    ''' <summary>
    ''' The whole-collection read has its own args type, apart from the single-view GetView.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetViewCollectionCompletedEventHandler(ByVal sender As Object, ByVal e As GetViewCollectionCompletedEventArgs)

    ''' <summary>
    ''' UpdateView completes with a typed args object, as AddView does.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub UpdateViewCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateViewCompletedEventArgs)

    ''' <summary>
    ''' UpdateViewHtml and UpdateViewHtml2 are distinct operations, each with its own delegate and
    ''' args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub UpdateViewHtmlCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateViewHtmlCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub UpdateViewHtml2CompletedEventHandler(ByVal sender As Object, ByVal e As UpdateViewHtml2CompletedEventArgs)
End Namespace
