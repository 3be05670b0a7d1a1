''' <summary>
''' Texts and names of the progress window (MainForm).
''' </summary>
Friend NotInheritable Class StringResources
    Friend Shared Function CancelConfirmation() As String
        Return "The task is still running. Do you want to stop it?"
    End Function
    ''' <summary>
    ''' Ends with a colon and a space, so text joined after it follows directly.
    ''' </summary>
    Friend Shared Function CompletionPrefix() As String
        Return "Progress value out of range: "
    End Function
    Friend Shared Function DateTimeSeparator() As String
        Return " "
    End Function
    ''' <summary>
    ''' Takes four arguments: the first is unpadded and the rest are padded to two digits, so 1, 2,
    ''' 3 and 4 give 1.02:03:04.
    ''' </summary>
    Friend Shared Function ElapsedTimeFormat() As String
        Return "{0}.{1:00}:{2:00}:{3:00}"
    End Function
    Friend Shared Function FatalErrorStatus() As String
        Return "The task stopped because of an error."
    End Function
    Friend Shared Function FontName() As String
        Return "Tahoma"
    End Function
    Friend Shared Function FormName() As String
        Return "MainForm"
    End Function
    ''' <summary>
    ''' The key under which the Windows Forms designer stores a form's icon in its resource file.
    ''' </summary>
    Friend Shared Function IconResourceKey() As String
        Return "$this.Icon"
    End Function
    Friend Shared Function IOErrorStatus() As String
        Return "The task stopped: the evaluation limit was reached."
    End Function
    Friend Shared Function OnProcessingLogTag() As String
        Return "OnProcessing"
    End Function
    Friend Shared Function OnShownLogTag() As String
        Return "OnShown"
    End Function
    ''' <summary>
    ''' Placed after a number: 45 followed by this gives 45% - , ready for the activity text.
    ''' </summary>
    Friend Shared Function PercentSuffix() As String
        Return "% - "
    End Function
    Friend Shared Function PreparingActivity() As String
        Return "Preparing the task..."
    End Function
    Friend Shared Function PreparingLogTag() As String
        Return "PreparingTaskActivity"
    End Function
    Friend Shared Function ResourceNotFoundStatus() As String
        Return "The task was cancelled."
    End Function
    Friend Shared Function RunTaskLogTag() As String
        Return "RunTask"
    End Function
    Friend Shared Function SuccessStatus() As String
        Return "The task completed successfully."
    End Function
    Friend Shared Function ThreadName() As String
        Return "TaskRunner"
    End Function
    Friend Shared Function Title() As String
        Return "Task Runner"
    End Function
    ''' <summary>
    ''' Starts with a space and a dash so it can trail another title; Title holds the bare name.
    ''' </summary>
    Friend Shared Function TitleSuffix() As String
        Return " - Task Runner"
    End Function
End Class
