' Menu item that shows a ListData's name and starts checked when that ListData is forced. It
' exposes the Id and IsEnabled so a click handler can tell which object was picked.
Namespace Menus

    Partial Public Class RemoteObjectMenuItem
        Inherits ToolStripMenuItem

        Public Sub New(ByVal remoteObject As ListData, ByVal handler As EventHandler)
            MyBase.New(remoteObject.Name, Nothing, handler)
            yfvVX = remoteObject
            Checked = remoteObject.IsForced
        End Sub

        Public ReadOnly Property ObjectId() As Guid
            Get
                Return yfvVX.Id
            End Get
        End Property

        Public ReadOnly Property IsAvailable() As Boolean
            Get
                Return yfvVX.IsEnabled
            End Get
        End Property

    End Class

End Namespace
