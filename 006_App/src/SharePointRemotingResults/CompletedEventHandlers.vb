Namespace SharePointRemotingResults
    ''' <summary>
    ''' Completion callback for an asynchronous call: the handler gets the object that raised the
    ''' event and a BooleanResultCompletedEventArgs that holds the call's outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub FileCompletedEventHandler(ByVal sender As Object, ByVal e As BooleanResultCompletedEventArgs)

    ''' <summary>
    ''' Takes the base AsyncCompletedEventArgs, so a handler learns only whether the call failed or
    ''' was cancelled, plus its user state; there is no return value to read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub OperationCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub QueryCompletedEventHandler(ByVal sender As Object, ByVal e As AclTypeResultCompletedEventArgs)

    ''' <summary>
    ''' Like the other boolean-result handlers, this one names its own argument type, so each
    ''' completion event passes arguments of a different class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub ViewCompletedEventHandler(ByVal sender As Object, ByVal e As SecondBooleanResultCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub ListReadCompletedEventHandler(ByVal sender As Object, ByVal e As WebDefinitionDetailsResultCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub ListWriteCompletedEventHandler(ByVal sender As Object, ByVal e As ThirdBooleanResultCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub DocumentCompletedEventHandler(ByVal sender As Object, ByVal e As FourthBooleanResultCompletedEventArgs)
End Namespace
