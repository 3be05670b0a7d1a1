Namespace App.SharePoint.Sync

    Partial Public Class SharePointRequestClient

        ''' <summary>
        ''' An address as typed or pasted, with its escapes decoded: "Shared%20Documents" gives
        ''' "Shared Documents", the form the services' URLs are compared in.
        ''' </summary>
        Public Shared Function NormalizeUrl(ByVal url As String) As String
            Return Uri.UnescapeDataString(url)
        End Function

    End Class
End Namespace
