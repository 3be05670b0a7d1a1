' Delegate types for the sender-plus-arguments event pattern, each naming the argument class it
' receives. The GeneratedCode attribute only labels them as tool-generated for analysis tools and
' does not change how they are invoked.
Namespace EventHandlers
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub ProgressEventHandler(ByVal sender As Object, ByVal e As ProgressEventArgs)

    ''' <summary>
    ''' Takes the library's AsyncCompletedEventArgs, which carries Error, Cancelled and UserState,
    ''' instead of an argument class of its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub PlainCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub RequestEventHandler(ByVal sender As Object, ByVal e As RequestEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub ResultEventHandler(ByVal sender As Object, ByVal e As ResultEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub ItemEventHandler(ByVal sender As Object, ByVal e As ItemEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub StatusEventHandler(ByVal sender As Object, ByVal e As StatusEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub ValueEventHandler(ByVal sender As Object, ByVal e As ValueEventArgs)
End Namespace
