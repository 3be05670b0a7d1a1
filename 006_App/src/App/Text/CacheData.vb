Namespace App.Text

    ''' <summary>
    ''' Written for part 009 (SiteDetails.FullUrl), which calls it as
    ''' __n5115890d8f19ba919e69eddd.CacheData.
    ''' </summary>
    Public NotInheritable Class CacheData

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The part of a user's personal-site address that names the user: DOMAIN\user gives
        ''' DOMAIN_user.
        ''' </summary>
        Public Shared Function GetParentURL(ByVal userName As String) As String
            Return userName.Replace("\"c, "_"c)
        End Function
    End Class
End Namespace
