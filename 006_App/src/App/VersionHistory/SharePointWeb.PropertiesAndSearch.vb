Imports App.Resources
Imports App.SharePoint.Sync
Imports WebDefinitionClient
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement

Namespace App.VersionHistory
  Partial Public Class SharePointWeb

    ''' <summary>
    ''' Loads what the web element does not carry: the web's id and locale from the site data
    ''' service, whether it is the root web of its site collection, and, through the product's
    ''' definition service, its template, sort order, time zone, calendar and time format. A
    ''' failure is logged; before the id is known the next read tries again.
    ''' </summary>
    Private Sub LoadWebProperties()
      Try
        Dim metadata As SiteDataManagement._sWebMetadata = RequestManager.Collector.GetWebMetadata(Url)
        If metadata Is Nothing Then
          Return
        End If
        m_localeId = CInt(metadata.Language)
        m_isRootWeb = String.Compare(SiteUrlHelper.ResolveSiteUrl(Url, RequestManager).TrimEnd("/"c), Url.TrimEnd("/"c), True) = 0
        m_siteId = New Guid(metadata.WebID)
        If m_webService Is Nothing Then
          m_webService = New WebDefinitionService(Me)
        End If
        Dim definition As ROMDefinitionManagement.WebDefintionDetails = m_webService.GetWebDefinition(m_siteId)
        If definition IsNot Nothing Then
          m_template = definition.Template
          m_sortOrder = definition.SortOrder
          m_timeZone = definition.TimeZone
          m_calendarType = definition.CalendarType
          m_timeFormat = definition.TimeFormat
        End If
      Catch ex As Exception
        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.LogCategory(), Url, ex.Message)
      End Try
    End Sub

    Partial Friend Class RemoteObjectSearch

      ''' <summary>
      ''' Resolves the address: finds the list whose root folder holds it (unless the search runs
      ''' on a list), then asks that list for the one item at the address, which OnCollect turns
      ''' into a folder, file or list item. The root folder itself is the list.
      ''' </summary>
      Private Sub RunSearch()
        Dim path As String = m_unescapeUrl
        Dim address As Uri = Nothing
        If Uri.TryCreate(path, UriKind.Absolute, address) Then
          path = Uri.UnescapeDataString(address.AbsolutePath)
        ElseIf m_list IsNot Nothing AndAlso Not path.StartsWith("/") Then
          path = String.Concat(m_list.LocalizedName, "/", path)
        End If
        path = path.TrimEnd("/"c)

        If m_list Is Nothing Then
          For Each list As SharePointList In m_web.ListCollector
            Dim root As String = list.LocalizedName.TrimEnd("/"c)
            If (String.Compare(path, root, True) = 0 OrElse path.StartsWith(root & "/", StringComparison.InvariantCultureIgnoreCase)) _
                AndAlso (m_list Is Nothing OrElse root.Length > m_list.LocalizedName.TrimEnd("/"c).Length) Then
              m_list = list
            End If
          Next
          If m_list Is Nothing Then
            Return
          End If
        End If

        m_listGuid = m_list.Id
        Dim listRoot As String = m_list.LocalizedName.TrimEnd("/"c)
        If String.Compare(path, listRoot, True) = 0 Then
          m_searchedObjectType = RemoteObjectType.List
          Return
        End If
        If m_searchLevel = SearchType.List Then
          Return
        End If

        Dim parent As String = path.Substring(0, path.LastIndexOf("/"c))
        m_csRelURL = parent.Substring(Math.Min(listRoot.Length, parent.Length)).Trim("/"c)
        m_viewQuery = HistoryOptions.ForItem(path)
        m_web.RequestManager.Collector.CollectListItems(Me)
      End Sub
    End Class

  End Class
End Namespace
