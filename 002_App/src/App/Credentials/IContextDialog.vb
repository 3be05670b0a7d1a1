Namespace App.Credentials
    ''' <summary>
    ''' A dialog that asks whose account a connection uses: the current user's, or a named user's
    ''' whose credential may be stored as a profile.
    ''' </summary>
    Public Interface IContextDialog
        Property UseCurrentUserContext() As Boolean
        Property UserName() As String
        Property StoreCurrentUserCredential() As Boolean
    End Interface
End Namespace
