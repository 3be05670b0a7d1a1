Namespace Menus
''' <summary>
''' The document a results row is made for; handlers of SiteListView.ItemActivated put the row's
''' column values in Values.
''' </summary>
Public Class ItemDetails
    Inherits System.EventArgs

    Public ReadOnly Document As App.VersionHistory.RemoteDocument
    Public Values As New ArrayList

    Public Sub New(ByVal item As App.VersionHistory.RemoteDocument)
        Document = item
    End Sub

End Class
End Namespace
