Namespace Menus
    Partial Public Class SharePointTreeView
        Inherits System.Windows.Forms.TreeView

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (Me._components Is Nothing) Then
                    Me._components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        Private _components As System.ComponentModel.IContainer
        Friend WithEvents SmallImageList As System.Windows.Forms.ImageList
        Friend WithEvents ToolTipProvider As System.Windows.Forms.ToolTip

        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me._components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SharePointTreeView))
            Me.SmallImageList = New System.Windows.Forms.ImageList(Me._components)
            Me.ToolTipProvider = New System.Windows.Forms.ToolTip(Me._components)
            Me.SuspendLayout()
            '
            'SmallImageList
            '
            Me.SmallImageList.ImageStream = CType(resources.GetObject(App.Login.Strings.yw()), System.Windows.Forms.ImageListStreamer)
            Me.SmallImageList.TransparentColor = System.Drawing.Color.Transparent
            Me.SmallImageList.Images.SetKeyName(0, "")
            Me.SmallImageList.Images.SetKeyName(1, "")
            Me.SmallImageList.Images.SetKeyName(2, "")
            Me.SmallImageList.Images.SetKeyName(3, "")
            Me.SmallImageList.Images.SetKeyName(4, "")
            Me.SmallImageList.Images.SetKeyName(5, "")
            Me.SmallImageList.Images.SetKeyName(6, "")
            Me.SmallImageList.Images.SetKeyName(7, "")
            Me.SmallImageList.Images.SetKeyName(8, "")
            Me.SmallImageList.Images.SetKeyName(9, "")
            Me.SmallImageList.Images.SetKeyName(10, "")
            Me.SmallImageList.Images.SetKeyName(11, "")
            Me.SmallImageList.Images.SetKeyName(12, "")
            Me.SmallImageList.Images.SetKeyName(13, "")
            Me.SmallImageList.Images.SetKeyName(14, "")
            Me.SmallImageList.Images.SetKeyName(15, "")
            Me.SmallImageList.Images.SetKeyName(16, "")
            Me.SmallImageList.Images.SetKeyName(17, "")
            Me.SmallImageList.Images.SetKeyName(18, "")
            Me.SmallImageList.Images.SetKeyName(19, "")
            Me.SmallImageList.Images.SetKeyName(20, "")
            Me.SmallImageList.Images.SetKeyName(21, "")
            Me.SmallImageList.Images.SetKeyName(22, "")
            Me.SmallImageList.Images.SetKeyName(23, "")
            Me.SmallImageList.Images.SetKeyName(24, App.Login.Strings.yx())
            Me.SmallImageList.Images.SetKeyName(25, App.Login.Strings.yy())
            Me.SmallImageList.Images.SetKeyName(26, App.Login.Strings.yz())
            Me.SmallImageList.Images.SetKeyName(27, App.Login.Strings.za())
            Me.SmallImageList.Images.SetKeyName(28, App.Login.Strings.zb())
            Me.SmallImageList.Images.SetKeyName(29, App.Login.Strings.zc())
            Me.SmallImageList.Images.SetKeyName(30, App.Login.Strings.zd())
            Me.SmallImageList.Images.SetKeyName(31, App.Login.Strings.ze())
            Me.SmallImageList.Images.SetKeyName(32, App.Login.Strings.zf())
            Me.SmallImageList.Images.SetKeyName(33, App.Login.Strings.zg())
            '
            'ToolTipProvider
            '
            Me.ToolTipProvider.ShowAlways = True
            '
            'SharePointTreeView
            '
            Me.HideSelection = False
            Me.ImageIndex = 0
            Me.ImageList = Me.SmallImageList
            Me.SelectedImageIndex = 0
            Me.ShowLines = False
            Me.Size = New System.Drawing.Size(232, 268)
            Me.Sorted = True
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
