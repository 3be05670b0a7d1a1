' Immutable url and title pair. PropertyEntryCollection.OnCollect builds one for each
' PropertyResult and puts the result's Name into Url, so Url here holds that Name value.
Namespace SharePoint.Search
    ''' <summary>
    ''' Represents an entry of the property collection.
    ''' </summary>
    Public Class PropertyEntry
        Private _url As String
        Private _title As String
        Friend Sub New(ByVal entryUrl As String, ByVal entryTitle As String)
            Me._url = entryUrl
            Me._title = entryTitle
        End Sub
        Public ReadOnly Property Url() As String
            Get
                Return Me._url
            End Get
        End Property
        Public ReadOnly Property Title() As String
            Get
                Return Me._title
            End Get
        End Property
    End Class
End Namespace
