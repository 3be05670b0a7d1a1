Namespace Menus

    Partial Public Class RemoteObjectMenuItem
        Inherits ToolStripMenuItem

        ''' <summary>
        ''' Label text and click handler come from the remote object. The checked state is copied
        ''' once here, so later changes on the remote object do not update the menu item.
        ''' </summary>
        Public Sub New(ByVal remoteObject As r61hVZ.__nbe7a1d185e6dabc5b06fcc62, ByVal handler As EventHandler)
            MyBase.New(remoteObject.BYp5WZ, Nothing, handler)
            yfvVX = remoteObject
            Checked = remoteObject.nEBhLZ
        End Sub

        Public ReadOnly Property ObjectId() As Guid
            Get
                Return yfvVX.__n75d6f53eed260574c386292f
            End Get
        End Property

        Public ReadOnly Property IsAvailable() As Boolean
            Get
                Return yfvVX.__n7833a596e91f83b1fc5ecb62
            End Get
        End Property

    End Class

End Namespace
