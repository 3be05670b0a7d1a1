' Wraps a SharePointWeb as a SearchSiteScope, so the web's request manager can return the
' SearchService for that web's URL. Failures are logged and rethrown as AreaException carrying the
' original message.
Imports App.Resources
Imports App.SharePoint.Sync
Imports Logging
Imports SharePoint.Search

Namespace App.VersionHistory
  Partial Public Class SharePointWeb

    Friend Class SiteCollectionLookup
      Implements SearchSiteScope

#Region "   Member Variables"
      Private m_sitewb As SharePointWeb = Nothing
#End Region

#Region "   Constructors"
      Friend Sub New(ByVal colorsite As SharePointWeb)
        m_sitewb = colorsite
      End Sub
#End Region

#Region "   Properties"
      Public ReadOnly Property Url() As String Implements SearchSiteScope.Url
        Get
          Return m_sitewb.Url
        End Get
      End Property
#End Region

#Region "   Member Functions"
      Public Function FetchSiteCollection() As SearchService
        Try
          ' Passes itself as the scope, so the collector sees only this object's Url, which is the
          ' web's Url.
          Return m_sitewb.RequestManager.Collector.SearchSite(Me)
        Catch ex As Exception
          Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axh(), Decompressor.axi(), ex.Message)
          ' Wrapping every failure in AreaException lets callers catch a single type;
          ' EnsureSiteCollection catches it and turns it into a False result.
          Throw New AreaException(String.Concat(Decompressor.axj(), ex.Message))
        End Try
      End Function
#End Region
    End Class

  End Class
End Namespace
