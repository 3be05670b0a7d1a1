Imports App.Resources

Namespace App.SharePoint.Sync

    Partial Public Class CollectedItem2
        ''' <summary>
        ''' For a field element of a list: its title, internal name and type.
        ''' </summary>
        Public Function GetDisplayName() As String
            Return _node.GetAttribute(Decompressor.DisplayNameAttributeName())
        End Function

        Public Function GetInternalName() As String
            Return _node.GetAttribute(Decompressor.NameAttributeName())
        End Function

        Public Function GetFieldType() As String
            Return _node.GetAttribute(Decompressor.TypeAttributeName())
        End Function
    End Class

    Partial Public Class FolderResult
        ''' <summary>
        ''' True when the items table holds a row.
        ''' </summary>
        Public ReadOnly Property ItemsAvailable() As Boolean
            Get
                Return _itemsTable IsNot Nothing AndAlso _itemsTable.Rows.Count > 0
            End Get
        End Property
    End Class
End Namespace
