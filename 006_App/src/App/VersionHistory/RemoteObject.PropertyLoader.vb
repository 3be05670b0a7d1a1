Namespace App.VersionHistory

    Partial Public Class RemoteObject

        Partial Friend Class PropertyLoader

            ''' <summary>
            ''' Asks the list for this folder's own row; OnCollect loads it into the folder.
            ''' </summary>
            Private Sub BeginCollect()
                m_viewQuery = HistoryOptions.ForItem(m_opListMgr.FullPath)
                m_opListMgr.Site.RequestManager.Collector.CollectListItems(Me)
            End Sub
        End Class
    End Class
End Namespace
