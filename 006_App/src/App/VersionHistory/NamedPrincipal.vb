' Adds a display name and the web it belongs to onto a principal id. The id goes to the Principal
' base, which stores it in the public Id field, and all three values are fixed when the object is
' built.
Namespace App.VersionHistory
    ''' <summary>
    ''' Represents a principal with a name in a web.
    ''' </summary>
    Public Class NamedPrincipal
        Inherits Principal
        Private _name As String
        Private _context As SharePointWeb
        Friend Sub New(ByVal principalName As String, ByVal principalId As Integer, ByVal web As SharePointWeb)
            MyBase.New(principalId)
            _name = principalName
            _context = web
        End Sub
        Public ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property
        Public ReadOnly Property Context() As SharePointWeb
            Get
                Return _context
            End Get
        End Property
    End Class
End Namespace
