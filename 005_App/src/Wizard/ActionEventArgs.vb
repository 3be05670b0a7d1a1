Namespace Global.Wizard
    ''' <summary>
    ''' The action a BusyIndicator runs (DoWork, Completed) or is asked to cancel
    ''' (CancelRequested): the name and argument given to Start, and the Text of the owner.
    ''' SetCancel(True) in CancelRequested refuses the request.
    ''' </summary>
    Public Class ActionEventArgs
        Inherits EventArgs

        Private ReadOnly _actionName As String
        Private ReadOnly _argument As Object
        Private ReadOnly _formName As String
        Private _cancel As Boolean

        Public Sub New(ByVal actionName As String, ByVal argument As Object, ByVal formName As String)
            _actionName = actionName
            _argument = argument
            _formName = formName
        End Sub

        Public ReadOnly Property ActionName() As String
            Get
                Return _actionName
            End Get
        End Property

        Public ReadOnly Property Argument() As Object
            Get
                Return _argument
            End Get
        End Property

        Public ReadOnly Property FormName() As String
            Get
                Return _formName
            End Get
        End Property

        Public ReadOnly Property Cancel() As Boolean
            Get
                Return _cancel
            End Get
        End Property

        Public Sub SetCancel(ByVal value As Boolean)
            _cancel = value
        End Sub
    End Class
End Namespace
