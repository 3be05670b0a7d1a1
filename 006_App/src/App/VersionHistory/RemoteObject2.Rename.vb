Imports App.Resources

Namespace App.VersionHistory

    ''' <summary>
    ''' Written for part 009 (j8osm.ApplyItemName), which renames list items.
    ''' </summary>
    Partial Public Class RemoteObject2

        ''' <summary>
        ''' Gives the item a new name through Update, under the name parameter RemoteObject.Delete
        ''' sends for an item.
        ''' </summary>
        Public Function RenameTo(ByVal newName As String) As Boolean
            SetQueryParam(Decompressor.TextAt40322Len16(), newName)
            Return Update()
        End Function
    End Class
End Namespace
