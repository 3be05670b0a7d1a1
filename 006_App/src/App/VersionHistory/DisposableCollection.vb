' A CollectionBase list tied to the role-inheriting owner passed when it is built, with the usual
' two-step dispose pattern: the public Dispose calls Dispose(True) and then stops finalization.
Imports App.SharePoint.Sync

Namespace App.VersionHistory
    ''' <summary>
    ''' Represents a disposable collection that belongs to an object with role inheritance.
    ''' </summary>
    Public Class DisposableCollection
        Inherits CollectionBase
        Implements IDisposable
        Private _owner As IRoleInheritable = Nothing
        Private _disposed As Boolean = False
        Friend Sub New(ByVal owner As IRoleInheritable)
            _owner = owner
        End Sub
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not _disposed Then
            End If
            ' Set on every call, so any later call finds it already True.
            _disposed = True
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
    End Class
End Namespace
