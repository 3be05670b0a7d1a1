Namespace Menus
''' <summary>
''' A key and value pair of strings.
''' </summary>
Public Structure NamePair

    ''' <summary>
    ''' As a structure, NamePair is copied on assignment. A default instance has both fields set to
    ''' Nothing.
    ''' </summary>
    Public Key As String
    Public Value As String

    Public Sub New(ByVal keyText As String, ByVal valueText As String)
        Key = keyText
        Value = valueText
    End Sub

End Structure
End Namespace
