Namespace Pelvera.Office.SharePoint.Remoting.AuthenticationManagement
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ModeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the raw reply values of the finished call; only the first is read.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Error, cancel flag and user state go to the base class, which Result consults first.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As AuthenticationMode
            Get
                ' Throws a TargetInvocationException wrapping Error after a failure, or an
                ' InvalidOperationException after cancellation, before any cast.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),AuthenticationMode)
            End Get
        End Property
    End Class
End Namespace
