Namespace App.VersionHistory
    ''' <summary>
    ''' Represents a collection of principals that belongs to a web.
    ''' </summary>
    Public Class ContextCollection
        Inherits CollectionBase
        Protected _context As SharePointWeb = Nothing
        Friend Sub New(ByVal web As SharePointWeb)
            _context = web
        End Sub
        Protected Friend Sub AddPrincipal(ByVal item As Principal)
            InnerList.Add(item)
        End Sub
        Protected Friend Sub RemovePrincipal(ByVal item As Principal)
            ' Principal does not override Equals, so only the same instance is removed. Removing
            ' an item that is not in the list does nothing.
            InnerList.Remove(item)
        End Sub
    End Class
End Namespace
