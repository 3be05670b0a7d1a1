Namespace ActivityLogViewer
    ''' <summary>
    ''' Texts, filters and log names of the history cleanup (CleanupForm). The filters select a
    ''' task's rows of the store's run table: gcModified & name & gcListModifiedDates & date & '.
    ''' </summary>
    Friend Module GlobalConstants
        Friend Const gcArchiveDocuments As String = "CleanupForm"
        Friend Const gcCompletedCleanLists As String = "History cleanup completed."
        Friend Const gcErrorCleanList As String = "RemoveStaleItems"
        Friend Const gcErrorCleanLists As String = "RemoveStaleItems"
        Friend Const gcErrorInvalidDays As String = "Enter the number of days as a whole number."
        Friend Const gcErrorInvalidNumeric As String = "Enter the number of runs to keep as a whole number."
        Friend Const gcListModifiedDates As String = "' AND StartTime < '"
        Friend Const gcModified As String = "TaskName = '"
        Friend Const gcProcessingError As String = "btnOK_Click"
        Friend Const gcShowItemModifiedDate As String = "StartTime DESC"
        Friend Const gcUpdatingList As String = "Cleaning up the history of "
        Friend Const gcUpdatingTrackingFields As String = "Reading the task history..."
    End Module

    ''' <summary>
    ''' The store's task table and its task-name column.
    ''' </summary>
    Friend NotInheritable Class sdtGetList2
        Friend Const ListName As String = "Tasks"
        Friend Const DisplayName As String = "TaskName"
    End Class

    ''' <summary>
    ''' The run table's start-time and activity-log-path columns.
    ''' </summary>
    Friend NotInheritable Class sdtItemVersions
        Friend Const ShowItemModifiedDate As String = "StartTime"
        Friend Const ItemAttachment As String = "ActivityLogPath"
    End Class
End Namespace
