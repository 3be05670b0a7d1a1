Namespace Menus
''' <summary>
''' A node of the SharePoint tree: its kind, address and list id. SetNodeType gives it the image
''' of a kind (or, for a list, of its template).
''' </summary>
Public Class SiteNode
    Inherits System.Windows.Forms.TreeNode

    Public Flags As AccessFlags
    Public Url As String = String.Empty
    Public ObjectGuid As System.Guid = System.Guid.Empty
    Public RelativeUrl As String = String.Empty
    Public ItemName As String = String.Empty

    Public Sub New(ByVal kind As AccessFlags, ByVal text As String)
        MyBase.New(text)
        Flags = kind
    End Sub

    Public Sub New(ByVal kind As AccessFlags, ByVal text As String, ByVal nodeUrl As String)
        Me.New(kind, text)
        Url = nodeUrl
    End Sub

    Public Sub New(ByVal kind As AccessFlags, ByVal text As String, ByVal id As System.Guid, ByVal nodeUrl As String, ByVal nodeRelativeUrl As String, ByVal name As String)
        Me.New(kind, text, nodeUrl)
        ObjectGuid = id
        RelativeUrl = nodeRelativeUrl
        ItemName = name
    End Sub

    ''' <summary>
    ''' The image of a kind is the position of its bit: Option1 is 0, Option512 is 9.
    ''' </summary>
    Public Sub SetNodeType(ByVal kind As AccessFlags)
        Dim index As Integer = CInt(Math.Log(Math.Max(1, kind And AccessFlags.Option512), 2))
        ImageIndex = index
        SelectedImageIndex = index
    End Sub

    ''' <summary>
    ''' A list's image follows its template: the images after the kinds' ten are the list
    ''' templates from 100 up; the second value is the image of the selected node, -1 for the same.
    ''' </summary>
    Public Sub SetNodeType(ByVal templateId As Integer, ByVal selectedIndex As Integer)
        ImageIndex = 10 + Math.Max(0, Math.Min(23, templateId - 100))
        SelectedImageIndex = If(selectedIndex < 0, ImageIndex, selectedIndex)
    End Sub

End Class
End Namespace
