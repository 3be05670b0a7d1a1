Imports Pelvera.Office.Application.Schedule
Imports Pelvera.Office.Application

Namespace ActivityLogViewer
Public Class RunAsTaskForm
    Dim DestinationTaskFullName As String
    Dim DestinationTaskTitle As String
    Dim PelveraTask As Application2.CredentialResolver
    Dim strold, strnew As String
    Sub New(ByVal TaskName As String)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        SourceName = TaskName
        PelveraTask = Nothing
        ' SourceName must be assigned first, because LoadSavedSettings and SetTaskOwner both read
        ' it.
        LoadSavedSettings()
    End Sub

    Public Property SourceName() As String
        Get
            Return DestinationTaskFullName
        End Get
        Set(ByVal Value As String)
            DestinationTaskFullName = Value
            txtSourceName.Text = Value
        End Set
    End Property

    Public ReadOnly Property DestinationName() As String
        Get
            Return DestinationTaskTitle
        End Get
    End Property

    ''' <summary>
    ''' Property used to get the run as user name
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RunAsName() As String
        Get
            Return strold
        End Get
        Set(ByVal Value As String)
            strold = Value
        End Set
    End Property

    ''' <summary>
    ''' Property used to get the password
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Password() As String
        Get
            Return strnew
        End Get
    End Property

    Private Sub DuplicateTask(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim IsReady As Boolean = False
        ' This local shadows the field of the same name. The field is set only after validation
        ' passes, so DestinationName keeps its earlier value (Nothing at first) when an attempt is
        ' rejected.
        Dim DestinationTaskTitle As String = txtDestinationName.Text.Trim()
        PelveraTask = New Application2.CredentialResolver()

        'Check if name givin in name field contains no text string
        If DestinationTaskTitle.Length = 0 Then
            MessageBox.Show(CommonStrings.NameNotExists, CommonStrings.ProductShortName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            'Check if name givin in name field contains more than 100 characters
        ElseIf DestinationTaskTitle.Length > 100 Then
            ' Length is counted after Trim, so exactly 100 characters is accepted and 101 is
            ' rejected.
            MessageBox.Show(CommonStrings.TooLongName, CommonStrings.ProductShortName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            'Check if source and destination tasks are same
        ElseIf String.Compare(DestinationTaskTitle, txtSourceName.Text, True) = 0 Then
            ' The comparison ignores case and uses the read-only source box, so "Task1" and
            ' "task1" count as the same name.
            MessageBox.Show(CommonStrings.NameAlreadyExists, CommonStrings.ProductShortName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            'Check whether the givin name in name field already exists
        ElseIf PelveraTask.TaskNameExists(DestinationTaskTitle) Then
            MessageBox.Show(CommonStrings.Startpart + DestinationTaskTitle + CommonStrings.Endpart, CommonStrings.ProductShortName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            'Check for the existance of wssBackupData and WSSRestoreData 
        ElseIf (DestinationTaskTitle = CommonStrings.StartUpgradePartBackupData Or DestinationTaskTitle = CommonStrings.StartUpgradePartRestoreData) Then
            ' This is an exact, case-sensitive match. It must stay ahead of the prefix check below
            ' so these names get this message instead of that one.
            MessageBox.Show(CommonStrings.NameValid, CommonStrings.ProductShortName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            'Checks the existance of following words
        ElseIf DestinationTaskTitle.StartsWith(CommonStrings.StartUpgradePartBackupData) Then
            ' Only the backup name is checked as a prefix; a name that starts with the restore
            ' name passes on.
            MessageBox.Show(CommonStrings.NameValidbcsw, CommonStrings.ProductShortName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf Not Application2.CredentialResolver.ValidateTaskName(DestinationTaskTitle) Then
            System.Windows.Forms.MessageBox.Show(Me, String.Format(CommonStrings.Name_Is_Invalid, CommonStrings.Task_Name), CommonStrings.ProductShortName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf ScheduleTaskSettings.IsTaskScheduled(SourceName, True) Then
            If ScheduleTaskSettings.IsTaskScheduled(DestinationTaskTitle, False) Then
                MessageBox.Show(CommonStrings.NameDifferent + DestinationTaskTitle + CommonStrings.Endpartext, CommonStrings.ProductShortName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf RunAsTextBox.Text.Trim().Length = 0 Then
                MessageBox.Show(CommonStrings.RunasNotExists, CommonStrings.ProductShortName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf PasswordTextBox.Text = "" Then
                MessageBox.Show(CommonStrings.PasswordNotExist, CommonStrings.ProductShortName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' Run-as is trimmed but the password is taken as typed, so a password made only of
                ' spaces is accepted.
                IsReady = True
            End If
        Else
            ' Tasks not found by Contains(SourceName, True) skip every credential check.
            IsReady = True
        End If
        If IsReady Then
            Try
                'Overrides the current values with the Duplicated Task name
                Me.DestinationTaskTitle = txtDestinationName.Text.Trim()
                RunAsName = RunAsTextBox.Text.Trim()
                strnew = PasswordTextBox.Text

                'Displays the duplicating message until the task is duplicated
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                Global.Logging.LogManager.GetInstance().WriteToLog(CommonStrings.ErrorLabel, CommonStrings.CheckLogFile, CommonStrings.Duplicating + App.Text.TextEncoder.FormatValue(DestinationName) + CommonStrings.End_Task)
                Dim CopyTasks As App.Core.ITaskCopier = New BdcSearch.TaskCopier() 'Calls the actual task copying code
                ' The duplicating message is logged before the copy, so it appears even when the
                ' copy fails.
                CopyTasks.CopyTask(SourceName, DestinationName, RunAsName, Password)
                ' Only a copy that went through closes the dialog with OK. A failed copy is
                ' logged and the dialog stays open.
                Me.DialogResult = DialogResult.OK
            Catch ex As Exception
                Dim ReportActivity As Global.Logging.Logger = Global.Logging.LogManager.GetInstance()
                ReportActivity.WriteToLog(CommonStrings.ErrorLabel, CommonStrings.CheckLogFile, SourceName, ex.Message)
            End Try
        End If
    End Sub
    Private Sub LoadSavedSettings()

        Dim state As Boolean = ScheduleTaskSettings.IsPasswordRequired(SourceName)
        RunAsLabel.Enabled = state
        RunAsTextBox.Enabled = state
        PasswordLabel.Enabled = state
        PasswordTextBox.Enabled = state
        If state Then
            SetTaskOwner()
        End If
    End Sub
    Private Sub SetTaskOwner()
        'Retrieves the task owner credentials for run as text
        Dim strDefaultName As String
        ' This environment-based fallback is used whenever the service or task cannot supply an
        ' owner.
        strDefaultName = Environ(CommonStrings.System_userdomain) & CommonStrings.Backslash & Environ(CommonStrings.System_username)
        Dim TaskService As Object
        Try
            ' These calls are late-bound COM, so this only compiles with Option Strict Off.
            TaskService = CreateObject(CommonStrings.wssTaskService, "")
            TaskService.SetTargetComputer = CommonStrings.localhost

            If ScheduleTaskSettings.IsTaskScheduled(SourceName, True) Then
                Dim objTask As Object = TaskService.GetTask(SourceName)
                Try
                    strDefaultName = objTask.UserName()
                Catch ex As Exception
                    strDefaultName = Environ(CommonStrings.System_userdomain) & CommonStrings.Backslash & Environ(CommonStrings.System_username)
                Finally
                    objTask = Nothing
                End Try
            End If
        Catch ex As Exception
            Dim ReportActivity As Global.Logging.Logger = Global.Logging.LogManager.GetInstance()
            ' A failure to reach the service is logged, not shown; the box still receives the
            ' fallback name.
            ReportActivity.WriteToLog(CommonStrings.ErrorLabel, CommonStrings.TaskOwner, SourceName, ex.Message)
        Finally
            TaskService = Nothing
            ' Placed in Finally so the run-as box is filled on every path, including a failed
            ' CreateObject.
            RunAsTextBox.Text = strDefaultName
        End Try
    End Sub

End Class
End Namespace
