''' <summary>
''' An obfuscated accessor class: its text is hidden, so oz returns Nothing.
''' </summary>
Friend NotInheritable Class au
    Friend Shared Function oz() As String
        Return Nothing
    End Function
End Class
