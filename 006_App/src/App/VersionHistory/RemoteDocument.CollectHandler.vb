Namespace App.VersionHistory

    Partial Public Class RemoteDocument

        Partial Friend Class CollectHandler

            ''' <summary>
            ''' Asks the library for the document's own row; OnCollect parses it into the document.
            ''' </summary>
            Private Sub BeginCollect()
                mobjViewQuery = HistoryOptions.ForItem(mobjDocument.Path)
                mobjDocument.Web.RequestManager.Collector.CollectListItems(Me)
            End Sub
        End Class
    End Class
End Namespace
