Namespace App.VersionHistory

    ''' <summary>
    ''' Represents a name and its value.
    ''' </summary>
    Public Structure NameValue

        Public Name As String
        Public Value As String

        ''' <summary>
        ''' As a structure, each assignment copies both fields into a separate value.
        ''' </summary>
        Public Sub New(ByVal newName As String, ByVal newValue As String)
            Name = newName
            Value = newValue
        End Sub

    End Structure

End Namespace
