' Asks SharePoint's remote web services which web and site collection contain a page, and whether
' that site collection answers as a home area site. Each method builds a service proxy and points
' it at the endpoint that SharePointRequestClient.BuildManagementUrl derives for a URL. It copies
' the session's credentials and cookie onto the proxy, makes its calls, and disposes the proxy in
' a Finally block. IsHomeAreaSite calls ResolveSiteUrl first, so its later requests target the
' site collection root rather than the page. Failures surface as AreaException, except in the
' final area lookup, which turns any failure into False.
Imports Pelvera.Office.SharePoint.Remoting.WebManagement

Namespace App.VersionHistory

    Public Class SiteUrlHelper

        ''' <summary>
        ''' Returns the URL of the web holding pageUrl, as reported by the Webs service's
        ''' WebUrlFromPageUrl, with the service endpoint derived from the page URL itself.
        ''' </summary>
        Public Shared Function ResolveWebUrl(ByVal pageUrl As String, ByVal sessionVar As App.SharePoint.Sync.SharePointRequestClient) As String
            Dim biviewwebs As Webs = Nothing
            Try
                biviewwebs = New Webs()
                ' Credentials and the session cookie are set before the call so that the request
                ' runs under the caller's session.
                biviewwebs.Url = App.SharePoint.Sync.SharePointRequestClient.BuildManagementUrl(pageUrl, App.SharePoint.Sync.SharePointRequestClient.ManagementType.Web)
                biviewwebs.Credentials = sessionVar.Credentials
                sessionVar.AttachCookie(biviewwebs)
                Return biviewwebs.WebUrlFromPageUrl(pageUrl)
            Catch ex As Exception
                ' Any failure is wrapped in AreaException with a resource message, and the
                ' original exception is kept as the inner exception.
                Throw New AreaException(App.Resources.Decompressor.bhf(), ex)
            Finally
                If biviewwebs IsNot Nothing Then
                    biviewwebs.Dispose()
                    biviewwebs = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Returns the site collection URL from GetSiteAndWeb and discards the web URL that the
        ''' same call yields.
        ''' </summary>
        Public Shared Function ResolveSiteUrl(ByVal pageUrl As String, ByVal sessionVar As App.SharePoint.Sync.SharePointRequestClient) As String
            Dim biviewsitedata As Pelvera.Office.SharePoint.Remoting.SiteDataManagement.SiteData = Nothing
            Dim useSiteUrl As String = String.Empty
            Try
                biviewsitedata = New Pelvera.Office.SharePoint.Remoting.SiteDataManagement.SiteData()
                biviewsitedata.Url = App.SharePoint.Sync.SharePointRequestClient.BuildManagementUrl(pageUrl, App.SharePoint.Sync.SharePointRequestClient.ManagementType.SiteData)
                biviewsitedata.Credentials = sessionVar.Credentials
                sessionVar.AttachCookie(biviewsitedata)
                Dim useCurrentWebUrl As String = String.Empty
                ' GetSiteAndWeb fills useSiteUrl and useCurrentWebUrl through its ByRef outputs.
                biviewsitedata.GetSiteAndWeb(pageUrl, useSiteUrl, useCurrentWebUrl)
            Catch ex As Exception
                ' Unlike ResolveWebUrl, only the message is carried over, so the original
                ' exception is not attached as an inner exception.
                Throw New AreaException(ex.Message)
            Finally
                If biviewsitedata IsNot Nothing Then
                    biviewsitedata.Dispose()
                    biviewsitedata = Nothing
                End If
            End Try
            Return useSiteUrl
        End Function

        Public Shared Function ResolveRelativePath(ByVal pageUrl As String, ByVal sessionVar As App.SharePoint.Sync.SharePointRequestClient) As String
            Dim biviewsitedata As Pelvera.Office.SharePoint.Remoting.SiteDataManagement.SiteData = Nothing
            Dim useSiteUrl As String = String.Empty
            Dim useCurrentWebUrl As String = String.Empty
            Try
                biviewsitedata = New Pelvera.Office.SharePoint.Remoting.SiteDataManagement.SiteData()
                biviewsitedata.Url = App.SharePoint.Sync.SharePointRequestClient.BuildManagementUrl(pageUrl, App.SharePoint.Sync.SharePointRequestClient.ManagementType.SiteData)
                biviewsitedata.Credentials = sessionVar.Credentials
                sessionVar.AttachCookie(biviewsitedata)
                Dim currentWebUrl As String = String.Empty
                biviewsitedata.GetSiteAndWeb(pageUrl, useSiteUrl, currentWebUrl)
                If currentWebUrl.Length >= useSiteUrl.Length Then
                    If currentWebUrl.StartsWith(useSiteUrl, System.StringComparison.InvariantCultureIgnoreCase) Then
                        useCurrentWebUrl = currentWebUrl.Remove(0, useSiteUrl.Length)
                        If useCurrentWebUrl = String.Empty Then
                            Return App.Resources.Decompressor.ayd()
                        Else
                            Return useCurrentWebUrl
                        End If
                    End If
                End If
            Catch ex As Exception
                Throw New AreaException(ex.Message)
            Finally
                If biviewsitedata IsNot Nothing Then
                    biviewsitedata.Dispose()
                    biviewsitedata = Nothing
                End If
            End Try
            ' Reached only when the web URL is shorter than the site URL or does not start with
            ' it; in that case the full site URL is returned.
            Return useSiteUrl
        End Function

        ''' <summary>
        ''' Returns True only when the site collection lists a template whose name starts with a
        ''' resource prefix and the Area service then answers GetHomeAreaID and GetAreaData without
        ''' throwing. The fetched area data is not otherwise used.
        ''' </summary>
        Public Shared Function IsHomeAreaSite(ByVal pageUrl As String, ByVal sessionVar As App.SharePoint.Sync.SharePointRequestClient) As Boolean
            Dim blAreaServiceActivate As Boolean = False
            Dim biviewsites As Pelvera.Office.SharePoint.Remoting.SiteManagement.Sites = Nothing
            Dim webSiteTemplates As Pelvera.Office.SharePoint.Remoting.SiteManagement.Template() = Nothing
            Dim blAreaFound As Boolean = False
            Dim useSiteUrl As String
            Try
                ' Resolving the site collection first means the Site and Area endpoints are built
                ' from its root, not from the page URL.
                useSiteUrl = ResolveSiteUrl(pageUrl, sessionVar)
                biviewsites = New Pelvera.Office.SharePoint.Remoting.SiteManagement.Sites()
                biviewsites.Url = App.SharePoint.Sync.SharePointRequestClient.BuildManagementUrl(useSiteUrl, App.SharePoint.Sync.SharePointRequestClient.ManagementType.Site)
                biviewsites.Credentials = sessionVar.Credentials
                sessionVar.AttachCookie(biviewsites)
                ' The templates are returned through the ByRef argument, and the loop stops at the
                ' first matching name.
                biviewsites.GetSiteTemplates(Convert.ToUInt32(1033), webSiteTemplates)
                For Each template As Pelvera.Office.SharePoint.Remoting.SiteManagement.Template In webSiteTemplates
                    If template.Name.StartsWith(App.Resources.Decompressor.bhd()) Then
                        blAreaFound = True
                        Exit For
                    End If
                Next
            Catch ex As Exception
                Throw New AreaException(App.Resources.Decompressor.bhe(), ex)
            Finally
                If biviewsites IsNot Nothing Then
                    biviewsites.Dispose()
                    biviewsites = Nothing
                End If
            End Try
            ' The Area service is contacted only after a matching template is found; otherwise the
            ' method returns False with no second request.
            If blAreaFound = True Then
                Dim biareaService As Pelvera.Office.SharePoint.Remoting.AreaManagement.AreaService = Nothing
                Try
                    biareaService = New Pelvera.Office.SharePoint.Remoting.AreaManagement.AreaService()
                    biareaService.Url = App.SharePoint.Sync.SharePointRequestClient.BuildManagementUrl(useSiteUrl, App.SharePoint.Sync.SharePointRequestClient.ManagementType.Area)
                    biareaService.Credentials = sessionVar.Credentials
                    sessionVar.AttachCookie(biareaService)
                    Dim homeArea As Guid = biareaService.GetHomeAreaID()
                    Dim biareadata As Pelvera.Office.SharePoint.Remoting.AreaManagement.AreaData = biareaService.GetAreaData(homeArea)
                    blAreaServiceActivate = True
                Catch ex As Exception
                    ' Any failure in the area calls is reported as False rather than raised,
                    ' unlike the template lookup above.
                    blAreaServiceActivate = False
                Finally
                    If biareaService IsNot Nothing Then
                        biareaService.Dispose()
                        biareaService = Nothing
                    End If
                End Try
            End If
            Return blAreaServiceActivate
        End Function
    End Class

End Namespace
