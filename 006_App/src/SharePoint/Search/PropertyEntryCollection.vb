' Gathers PropertyEntry items as a collector: SearchService.Scopes passes one to its collect
' request, and each result reported through OnCollect is appended to the inner list.
Imports App.SharePoint.Sync

Namespace SharePoint.Search
    ''' <summary>
    ''' Represents the collection of property entries.
    ''' </summary>
    Public Class PropertyEntryCollection
        Inherits CollectionBase
        Implements IPropertyCollector
        Private _url As String
        Public Sub New(ByVal collectionUrl As String)
            Me._url = collectionUrl
        End Sub
        Public Sub AddEntry(ByVal entry As PropertyEntry)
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
        Public Sub OnCollect(ByVal result As CollectResult) Implements IPropertyCollector.OnCollect
            ' CType throws InvalidCastException if the result is not a PropertyResult, and the
            ' exception goes back to the caller of OnCollect.
            Dim propertyResult As PropertyResult = CType(result, PropertyResult)
            InnerList.Add(New PropertyEntry(propertyResult.Name, propertyResult.Title))
        End Sub
        Public ReadOnly Property Url() As String Implements IPropertyCollector.Url
            Get
                Return Me._url
            End Get
        End Property
    End Class
End Namespace
