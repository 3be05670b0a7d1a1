Namespace Menus
''' <summary>
''' A row of the SiteListView for a tree node: the node's text, with the node in Tag.
''' </summary>
Public Class SiteItem
    Inherits System.Windows.Forms.ListViewItem

    Public Sub New(ByVal node As SiteNode)
        MyBase.New(node.Text, node.ImageIndex)
        Tag = node
    End Sub

End Class
End Namespace
