Imports System.IO

Namespace ActivityLogViewer

    ''' <summary>
    ''' Checks the name of a task to create: that no task has it and that it can name the task's
    ''' folder and scheduled task.
    ''' </summary>
    Public Class TaskNameValidator

        ''' <summary>
        ''' True when the task list or the task folders already hold a task of this name (case
        ''' ignored).
        ''' </summary>
        Public Function ExistsDestinationTaskTitle(ByVal taskName As String) As Boolean
            Dim store As New App.Core.ActivityLogStore()
            For Each taskRow As DataRow In store.GetDataSet().Tables(App.Modes.TextResources.HISTORYSUMMARYTABLE).Rows
                If String.Compare(taskRow(App.Modes.TextResources.FILENAMEFIELD).ToString(), taskName, True) = 0 Then
                    Return True
                End If
            Next
            Return Directory.Exists(Path.Combine(App.Core.CredentialNameSplitter.UserApplicationPath, taskName))
        End Function

        ''' <summary>
        ''' False for names with characters that no Windows file or task name may hold
        ''' (\ / : * ? " &lt; &gt; |), and for names ending in a dot or a space.
        ''' </summary>
        Public Shared Function NameValid(ByVal taskName As String) As Boolean
            Return taskName.IndexOfAny("\/:*?""<>|".ToCharArray()) < 0 AndAlso Not taskName.EndsWith(".") AndAlso Not taskName.EndsWith(" ")
        End Function

        Public Shared Sub LogMessage(ByVal message As String)
            Global.Logging.LogManager.GetInstance().WriteToLog(CommonStrings.ErrorLabel, CommonStrings.CheckLogFile, message)
        End Sub

    End Class

End Namespace
