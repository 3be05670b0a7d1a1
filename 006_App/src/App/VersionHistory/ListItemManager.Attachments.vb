Namespace App.VersionHistory

    Partial Public Class ListItemManager

        ''' <summary>
        ''' The attachment of this item with the given file name: a file in the item's folder below
        ''' the list's Attachments folder, whether or not it exists yet.
        ''' </summary>
        Private Function GetAttachment(ByVal filename As String) As RemoteDocument
            Dim folder As String = String.Join("/", Me.ListInfo.LocalizedName, "Attachments", Me.ListItemID)
            Return New RemoteDocument(filename, String.Concat(folder, "/", filename), Nothing, Me.ListInfo)
        End Function
    End Class
End Namespace
