Namespace Menus
    Partial Public Class RemoteObjectMenuItem
        ''' <summary>
        ''' The view this item stands for.
        ''' </summary>
        Private yfvVX As ListData
    End Class
End Namespace
