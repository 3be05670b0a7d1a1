Imports App.SharePoint.Sync
Imports Pelvera.Office.SharePoint.Remoting.PeopleManagement

Namespace App.VersionHistory
    ''' <summary>
    ''' Represents a principal identified by its id.
    ''' </summary>
    Public Class Principal
        ''' <summary>
        ''' This is a public field, so the id can be changed after construction.
        ''' </summary>
        Public Id As Integer
        Friend Sub New(ByVal principalId As Integer)
            Id = principalId
        End Sub
        Friend Sub New(ByVal source As PrincipalInfo)
            ' Only the Id is taken from the PrincipalInfo.
            Id = source.UserInfoID
        End Sub
    End Class
End Namespace
