Namespace Application2
    ''' <summary>
    ''' The wizard's side of the product's data store (007 App.Core.ActivityLogStore): the task
    ''' list (GetDataSet) with the checks of a new task's name and the entry of a copied task,
    ''' the run-as choice of the schedule page and the account names of stored profiles.
    ''' </summary>
    Public Class CredentialResolver
        Inherits App.Core.ActivityLogStore

        Private Const TasksTable As String = "Tasks"
        Private Const TaskNameColumn As String = "TaskName"
        Private Const TaskTypeColumn As String = "TaskType"

        ''' <summary>
        ''' The characters a task name can't hold: it names the task's folder.
        ''' </summary>
        Private Shared ReadOnly InvalidNameCharacters() As Char = {"\"c, "/"c, ":"c, "*"c, "?"c, """"c, "<"c, ">"c, "|"c}

        Private Shared _runAsDefaultUser As Boolean

        ''' <summary>
        ''' True when the task list holds a task of this name (in any case).
        ''' </summary>
        Public Function TaskNameExists(ByVal taskName As String) As Boolean
            Return GetDataSet().Tables(TasksTable).Rows.Find(taskName) IsNot Nothing
        End Function

        Public Shared Function ValidateTaskName(ByVal taskName As String) As Boolean
            Return taskName.IndexOfAny(InvalidNameCharacters) < 0 AndAlso taskName.IndexOfAny(IO.Path.GetInvalidFileNameChars()) < 0
        End Function

        ''' <summary>
        ''' Enters the task in the task list when it isn't there yet, with the type of the task
        ''' settings that taskFolder names (the copier's path of the settings it copied), and saves
        ''' the store. The store keeps a task's name and type only, so the description isn't kept.
        ''' </summary>
        Public Sub UpdateTask(ByVal taskFolder As String, ByVal taskName As String, ByVal description As String)
            Dim tasks As DataTable = GetDataSet().Tables(TasksTable)
            If tasks.Rows.Find(taskName) Is Nothing Then
                Dim row As DataRow = tasks.NewRow()
                row(TaskNameColumn) = taskName
                row(TaskTypeColumn) = Pelvera.SPListM.Updating.Model.TaskSettings.ReadTaskSettings(taskName, taskFolder).TaskType
                tasks.Rows.Add(row)
            End If
            SaveChanges()
        End Sub

        ''' <summary>
        ''' The schedule page's choice to run the task as the default (logged-on) user.
        ''' </summary>
        Public Shared Sub SetRunAsDefaultUser(ByVal value As Boolean)
            _runAsDefaultUser = value
        End Sub

        ''' <summary>
        ''' Splits a stored profile's "DOMAIN\user" name; False when there is no user name.
        ''' </summary>
        Public Shared Function GetDomainAndUserName(ByVal profileName As String, ByRef userName As String, ByRef domainName As String) As Boolean
            If String.IsNullOrEmpty(profileName) Then Return False
            App.Core.CredentialNameSplitter.Split(profileName.Trim(), userName, domainName)
            Return userName.Length > 0
        End Function

        ''' <summary>
        ''' The account the licence component is asked about: the current user as DOMAIN\user.
        ''' </summary>
        Public Shared Function ResolveCredential() As String
            Return Environment.UserDomainName & "\" & Environment.UserName
        End Function
    End Class
End Namespace
