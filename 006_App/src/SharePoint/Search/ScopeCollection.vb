' Gathers ScopeEntry items as a collector: each result reported through OnCollect is copied into a
' new ScopeEntry and appended. SearchService.ManagedProperties passes one to its collect request.
Imports App.SharePoint.Sync

Namespace SharePoint.Search
    ''' <summary>
    ''' Represents the collection of scope entries.
    ''' </summary>
    Public Class ScopeCollection
        Inherits CollectionBase
        Implements IScopeCollector
        Private _url As String
        Public Sub New(ByVal collectionUrl As String)
            Me._url = collectionUrl
        End Sub
        Public Sub AddEntry(ByVal entry As ScopeEntry)
            InnerList.Add(entry)
        End Sub
        ''' <summary>
        ''' Shadows CollectionBase.Count but returns the same inner-list count.
        ''' </summary>
        Public Shadows ReadOnly Property Count() As Integer
            Get
                Return InnerList.Count
            End Get
        End Property
        Public Sub OnCollect(ByVal result As CollectResult) Implements IScopeCollector.OnCollect
            ' CType throws InvalidCastException for any result that is not a ScopeResult, and the
            ' exception goes back to the caller.
            Dim scope As ScopeResult = CType(result, ScopeResult)
            InnerList.Add(New ScopeEntry(scope.Url, scope.Title, scope.IsFile, scope.IsSecure, scope.Description))
        End Sub
        Public ReadOnly Property Url() As String Implements IScopeCollector.Url
            Get
                Return Me._url
            End Get
        End Property
    End Class
End Namespace
