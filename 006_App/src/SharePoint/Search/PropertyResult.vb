' A collected property with a name and title, handed to PropertyEntryCollection.OnCollect, which
' copies Name into the entry's Url and Title into its Title. The CollectResult base always gets 0.
Imports App.SharePoint.Sync

Namespace SharePoint.Search
    ''' <summary>
    ''' Represents a property returned by the collect operation.
    ''' </summary>
    Public Class PropertyResult
        Inherits CollectResult
        Private _name As String
        Private _title As String
        Public Sub New(ByVal propertyName As String, ByVal propertyTitle As String)
            MyBase.New(0)
            Me._name = propertyName
            Me._title = propertyTitle
        End Sub
        Public ReadOnly Property Name() As String
            Get
                Return Me._name
            End Get
        End Property
        Public ReadOnly Property Title() As String
            Get
                Return Me._title
            End Get
        End Property
    End Class
End Namespace
