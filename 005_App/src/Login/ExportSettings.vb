Namespace Login
''' <summary>
''' What one export reads: the account, the list or folder address, the column and how deep to go.
''' </summary>
Friend Class ExportSettings
    Public Property Credential As System.Net.NetworkCredential
    Public Property Traversal As StatusKind
    Public Property UrlOption As CredentialSource
    Public Property SourceUrl As String
    Public Property ExportPath As String
    Public Property FieldName As String
End Class
End Namespace
