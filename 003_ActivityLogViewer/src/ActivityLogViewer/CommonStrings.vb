Namespace ActivityLogViewer
    ''' <summary>
    ''' Texts and keys of the copy-task dialog (RunAsTaskForm): the reserved task names, the
    ''' environment variables of the current account and the task scheduler's ProgId.
    ''' </summary>
    Friend NotInheritable Class CommonStrings
        Friend Const Backslash As String = "\"
        Friend Const CheckLogFile As String = "DuplicateTask"
        Friend Const Duplicating As String = "Copying the task to "
        Friend Const End_Task As String = "."
        ''' <summary>
        ''' Endpart and Endpartext start with a closing quote, so they follow a name placed after
        ''' Startpart or NameDifferent, which end with an opening quote.
        ''' </summary>
        Friend Const Endpart As String = "' already exists. Enter another name."
        Friend Const Endpartext As String = "' is already scheduled. Enter another name."
        Friend Const ErrorLabel As String = "RunAsTaskForm"
        Friend Const localhost As String = "localhost"
        ''' <summary>
        ''' The {0} placeholder takes a String.Format argument. Task_Name fits it, giving "The task
        ''' name contains characters that are not allowed."
        ''' </summary>
        Friend Const Name_Is_Invalid As String = "The {0} contains characters that are not allowed."
        Friend Const NameAlreadyExists As String = "The new task needs a name other than the source task's."
        Friend Const NameDifferent As String = "A scheduled task named '"
        Friend Const NameNotExists As String = "Enter a name for the new task."
        Friend Const NameValid As String = "This name is reserved. Enter another name."
        ''' <summary>
        ''' The message names only StartUpgradePartBackupData as a forbidden prefix, although
        ''' StartUpgradePartRestoreData sits beside it.
        ''' </summary>
        Friend Const NameValidbcsw As String = "A task name cannot begin with wssBackupData."
        Friend Const PasswordNotExist As String = "Enter the password of the run-as user."
        Friend Const ProductShortName As String = "SPListM"
        Friend Const RunasNotExists As String = "Enter the user the scheduled task runs as."
        Friend Const StartUpgradePartBackupData As String = "wssBackupData"
        Friend Const StartUpgradePartRestoreData As String = "wssRestoreData"
        Friend Const Startpart As String = "A task named '"
        ''' <summary>
        ''' USERDOMAIN and USERNAME are the Windows environment variables holding the current
        ''' account's domain and user name.
        ''' </summary>
        Friend Const System_userdomain As String = "USERDOMAIN"
        Friend Const System_username As String = "USERNAME"
        Friend Const Task_Name As String = "task name"
        Friend Const TaskOwner As String = "SetTaskOwner"
        ''' <summary>
        ''' The 100-character limit exists here only in the message text. Any length check that
        ''' enforces it must keep the same number.
        ''' </summary>
        Friend Const TooLongName As String = "A task name can have at most 100 characters."
        Friend Const wssTaskService As String = "TaskScheduler.TaskService"
    End Class
End Namespace
