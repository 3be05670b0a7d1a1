Namespace App.VersionHistory

''' <summary>
''' Represents the exception that is thrown whenever a logical error has occured.
''' </summary>
Public Class AreaException : Inherits ApplicationException

    ''' <summary>
    ''' Thrown for area errors rather than for failed web-service calls.
    ''' </summary>
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(ByVal message As String, ByVal innerException As System.Exception)
        MyBase.New(message, innerException)
    End Sub

End Class

End Namespace
