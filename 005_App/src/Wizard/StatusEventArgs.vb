Namespace Global.Wizard
    ''' <summary>
    ''' A status line and, when given, the percentage done (0 otherwise).
    ''' </summary>
    Public Class StatusEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Stored once per instance and only read back through StatusText, so a status object
        ''' cannot be changed after it is raised.
        ''' </summary>
        Private ReadOnly _statusText As String
        Private ReadOnly _percentageCompleted As Integer

        Public Sub New(ByVal statusText As String)
            ' Chains to the two-argument constructor with 0, so a text-only status always reports
            ' 0 percent.
            Me.New(statusText, 0)
        End Sub

        Public Sub New(ByVal statusText As String, ByVal percentageCompleted As Integer)
            _statusText = statusText
            ' Kept as given, with no clamp: a caller passing 150 or -5 reads that same value back
            ' from PercentageCompleted.
            _percentageCompleted = percentageCompleted
        End Sub

        Public ReadOnly Property StatusText() As String
            Get
                Return _statusText
            End Get
        End Property

        Public ReadOnly Property PercentageCompleted() As Integer
            Get
                Return _percentageCompleted
            End Get
        End Property
    End Class
End Namespace
