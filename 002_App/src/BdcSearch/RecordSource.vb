Imports Pelvera.SPListM.Updating.SPListMListManagement

Namespace BdcSearch
    ''' <summary>
    ''' The product's web service on a site (009's client of 008's SPMetadataUpdaterService) as the
    ''' BDC search sees it: the filters of a business data column and the records that match a
    ''' filter value. IsServiceAvailable asks whether the service answers on a site.
    ''' </summary>
    Public Class RecordSource
        ''' <summary>
        ''' Where the service lives below a site: SharePoint's web-service folder.
        ''' </summary>
        Private Const ServicePath As String = "/_vti_bin/SPMetadataUpdaterService.asmx"

        Private ReadOnly _siteUrl As String
        Private ReadOnly _service As SPMetadataUpdaterService

        Public Sub New(ByVal siteUrl As String, ByVal credentials As System.Net.ICredentials)
            _siteUrl = siteUrl
            _service = CreateService(siteUrl, credentials)
        End Sub

        Private Shared Function CreateService(ByVal siteUrl As String, ByVal credentials As System.Net.ICredentials) As SPMetadataUpdaterService
            Dim service As New SPMetadataUpdaterService()
            service.Url = siteUrl.TrimEnd("/"c) & ServicePath
            service.Credentials = credentials
            Return service
        End Function

        ''' <summary>
        ''' The fields a record of the column's business data can be searched by.
        ''' </summary>
        Public Function GetFilters(ByVal field As App.VersionHistory.SharePointField, ByRef lobSystemName As String) As String()
            lobSystemName = field.DisplayName
            Return _service.GetBdcFilters(_siteUrl, field.ListId, field.InternalName)
        End Function

        ''' <summary>
        ''' The records whose filter field has the value; key becomes the first record's encoded
        ''' key. Nothing when none matches.
        ''' </summary>
        Public Function FindRecords(ByVal field As App.VersionHistory.SharePointField, ByVal filterName As String, ByVal value As String, ByRef key As String) As LobSystemDetails()
            Dim record As LobSystemDetails = _service.GetPropertyID(_siteUrl, field.ListId, field.InternalName, value, filterName)
            If record Is Nothing Then Return Nothing
            key = record.EncodedPropertyFieldKey
            Return New LobSystemDetails() {record}
        End Function

        ''' <summary>
        ''' True when the product's service on the site accepts the session's user.
        ''' </summary>
        Public Shared Function IsServiceAvailable(ByVal siteUrl As String, ByVal client As App.SharePoint.Sync.SharePointRequestClient) As Boolean
            Try
                Dim service As SPMetadataUpdaterService = CreateService(siteUrl, client.Credentials)
                client.AttachCookie(service)
                Return service.Verify()
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog("RecordSource", "IsServiceAvailable", siteUrl, ex.Message)
                Return False
            End Try
        End Function
    End Class
End Namespace
