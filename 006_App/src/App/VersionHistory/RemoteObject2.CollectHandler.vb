Namespace App.VersionHistory

    Partial Public Class RemoteObject2

        Partial Friend Class CollectHandler

            ''' <summary>
            ''' Asks the list for the owner's own row; OnCollect parses it into the owner.
            ''' </summary>
            Private Sub Initialize()
                mQuery = HistoryOptions.ForItem(mOwner.Path)
                mOwner.Context.RequestManager.Collector.CollectListItems(Me)
            End Sub
        End Class
    End Class
End Namespace
