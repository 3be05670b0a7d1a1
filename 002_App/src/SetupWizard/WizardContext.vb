Imports Pelvera.SPListM.Updating.Model
Imports App.Localization

Namespace SetupWizard
    ''' <summary>
    ''' The task wizard as the console opens it (007 App.Core.ITaskWizard): the console sets the
    ''' task's name (empty for a new task) and type, ShowWizard checks the licence and shows the
    ''' wizard form of that type, which takes the task's settings from here and, on Finish, saves
    ''' them with the task's schedule and enters the task in the task list.
    ''' </summary>
    Public Class WizardContext
        Implements App.Core.ITaskWizard

        Private Const TasksTable As String = "Tasks"
        Private Const TaskTypeColumn As String = "TaskType"

        Private _taskName As String = String.Empty
        Private _applicationPath As String = String.Empty
        Private _taskType As String = String.Empty
        Private _settings As TaskSettings

        Public Property TaskName() As String Implements App.Core.ITaskWizard.TaskName
            Get
                Return _taskName
            End Get
            Set(ByVal value As String)
                _taskName = value
            End Set
        End Property

        Public Property ApplicationPath() As String Implements App.Core.ITaskWizard.ApplicationPath
            Get
                Return _applicationPath
            End Get
            Set(ByVal value As String)
                _applicationPath = value
            End Set
        End Property

        Public Property TaskType() As String Implements App.Core.ITaskWizard.TaskType
            Get
                Return _taskType
            End Get
            Set(ByVal value As String)
                _taskType = value
            End Set
        End Property

        ''' <summary>
        ''' The task's settings, read from its Details.XML when the task has one, else new ones
        ''' of the task's name and type.
        ''' </summary>
        Public ReadOnly Property Settings() As TaskSettings
            Get
                If _settings Is Nothing Then
                    Dim detailsFile As String = Pelvera.SPListM.TaskBase.DetailsFilePathForTask(_taskName)
                    If _taskName.Length > 0 AndAlso IO.File.Exists(detailsFile) Then
                        _settings = TaskSettings.ReadTaskSettings(_taskName, detailsFile)
                    Else
                        _settings = New TaskSettings()
                        _settings.TaskName = _taskName
                        _settings.TaskType = _taskType
                    End If
                End If
                Return _settings
            End Get
        End Property

        ''' <summary>
        ''' Shows the direct-update wizard (TaskWizardForm2) for its task type and the metadata
        ''' file wizard (TaskWizardForm) for the others; Cancel when the licence check refuses.
        ''' </summary>
        Public Function ShowWizard() As DialogResult Implements App.Core.ITaskWizard.ShowWizard
            If Not Evaluation.EvaluationRunner.RunEvaluation() Then Return DialogResult.Cancel
            If _taskType = StringTable.TextAt41224Len8() Then
                Using form As New TaskWizardForm2()
                    form.Model = Me
                    Return form.ShowDialog()
                End Using
            End If
            Using form As New TaskWizardForm()
                form.Context = Me
                Return form.ShowDialog()
            End Using
        End Function

        ''' <summary>
        ''' Saves the settings and the schedule (Details.XML in the task's folder) and enters the
        ''' task with its type in the task list; False when the settings weren't saved.
        ''' </summary>
        Friend Function SaveTask() As Boolean
            If Not Settings.Save() Then Return False
            Dim store As New App.Core.ActivityLogStore()
            Dim tasks As DataTable = store.GetDataSet().Tables(TasksTable)
            Dim row As DataRow = tasks.Rows.Find(Settings.TaskName)
            If row Is Nothing Then row = tasks.Rows.Add(Settings.TaskName)
            row(TaskTypeColumn) = Settings.TaskType
            store.SaveChanges()
            _taskName = Settings.TaskName
            Return True
        End Function
    End Class
End Namespace
