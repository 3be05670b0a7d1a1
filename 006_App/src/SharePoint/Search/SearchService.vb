' Describes one search service endpoint and runs collect requests against it through a
' SharePointRequestClient. Accessibility and the error message are fixed when the object is built.
' Scopes and ManagedProperties each build a fresh collection on every read and pass it as the
' collector of a request, so each read goes back to the server.
Imports App.SharePoint.Sync
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement

Namespace SharePoint.Search
    ''' <summary>
    ''' Represents a search service and gives access to its scopes and managed properties.
    ''' </summary>
    Public Class SearchService
        Implements ISearchServiceInfo
        Private _client As SharePointRequestClient
        Private _url As String
        Private _serviceType As Pelvera.Office.SharePoint.Remoting.Search.SearchServiceType
        Private _isServiceAccessible As Boolean
        Private _serviceErrorMessage As String
        Private _managedProperties As ScopeCollection
        Private _scopes As PropertyEntryCollection
        Friend Sub New(ByVal client As SharePointRequestClient, ByVal serviceUrl As String, ByVal searchServiceType As Pelvera.Office.SharePoint.Remoting.Search.SearchServiceType, ByVal isAccessible As Boolean, ByVal errorMessage As String)
            Me._client = client
            Me._url = serviceUrl
            Me._serviceType = searchServiceType
            Me._isServiceAccessible = isAccessible
            Me._serviceErrorMessage = errorMessage
        End Sub
        Public ReadOnly Property ServiceType() As Pelvera.Office.SharePoint.Remoting.Search.SearchServiceType
            Get
                Return Me._serviceType
            End Get
        End Property
        Public ReadOnly Property IsServiceAccessible() As Boolean Implements ISearchServiceInfo.IsServiceAccessible
            Get
                Return Me._isServiceAccessible
            End Get
        End Property
        Public ReadOnly Property IsServiceAvailable() As Boolean Implements ISearchServiceInfo.IsServiceAvailable
            Get
                ' Returns the same accessibility flag as IsServiceAccessible.
                Return Me._isServiceAccessible
            End Get
        End Property
        Public ReadOnly Property Scopes() As PropertyEntryCollection
            Get
                ' The previous collection in the field is replaced and never refreshed, so reading
                ' twice gives two separate objects and two requests.
                Me._scopes = New PropertyEntryCollection(Me._url)
                ' A CollectScope request fills a PropertyEntryCollection, whose OnCollect casts
                ' each result to PropertyResult.
                Me._client.ExecuteRequest(RequestType.CollectScope, Me._scopes, False)
                Return Me._scopes
            End Get
        End Property
        Public ReadOnly Property ManagedProperties() As ScopeCollection
            Get
                Me._managedProperties = New ScopeCollection(Me._url)
                ' A CollectManagedProperty request fills a ScopeCollection, whose OnCollect casts
                ' each result to ScopeResult.
                Me._client.ExecuteRequest(RequestType.CollectManagedProperty, Me._managedProperties, False)
                Return Me._managedProperties
            End Get
        End Property
        Public ReadOnly Property ServiceErrorMessage() As String Implements ISearchServiceInfo.ServiceErrorMessage
            Get
                Return Me._serviceErrorMessage
            End Get
        End Property
    End Class
End Namespace
