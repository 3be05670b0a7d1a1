Namespace Menus
''' <summary>
''' A node of the filter editor's rule tree with the CAML it stands for; Tag says whether it is a
''' condition or an operator.
''' </summary>
Public Class FilterNode
    Inherits System.Windows.Forms.TreeNode

    Public FilterXml As String

    Public Sub New(ByVal text As String, ByVal xml As String)
        MyBase.New(text)
        FilterXml = xml
    End Sub

End Class
End Namespace
