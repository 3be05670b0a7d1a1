Imports System.IO
Imports App.Core
Imports Pelvera.SPListM
Imports Pelvera.SPListM.Updating.Model
Imports Xunit

''' <summary>
''' Part 002's task copy (as the console's copy dialog calls it, App.Core.ITaskCopier) and the
''' checks of a new task's name (the schedule page's, Application2.CredentialResolver), against a
''' data folder and task folders of the test's own.
''' </summary>
Public Class Part002TaskTests
    Inherits OwnFolders

    Public Sub New()
        Dim store As New ActivityLogStore()
        store.GetDataSet().Tables("Tasks").Rows.Add("Weekly import", "DOC")
        store.SaveChanges()
        Directory.CreateDirectory(Path.Combine(CredentialNameSplitter.UserApplicationPath, "Weekly import"))
    End Sub

    ''' <summary>
    ''' The copy looks the source up in the task table whose name is hidden; the read throws,
    ''' and so does the log entry of the failure (its texts are hidden too), so nothing is copied.
    ''' </summary>
    <Fact>
    Public Sub CopyTaskStopsAtTheHiddenTaskTableName()
        Dim copier As ITaskCopier = New BdcSearch.TaskCopier()
        Assert.Throws(Of NullReferenceException)(Function() copier.CopyTask("Weekly import", "Weekly copy", "CORP\bob", "secret"))
        Assert.False(Directory.Exists(Path.Combine(CredentialNameSplitter.UserApplicationPath, "Weekly copy")))
        Assert.Null(New ActivityLogStore().GetDataSet().Tables("Tasks").Rows.Find("Weekly copy"))
    End Sub

    ''' <summary>
    ''' The copy's last step on its own: the copy goes into the task list with the type of the
    ''' settings it was copied from.
    ''' </summary>
    <Fact>
    Public Sub TheCopyIsEnteredInTheTaskListWithItsType()
        Dim source As New TaskSettings() With {.TaskName = "Weekly import", .TaskType = "DOC"}
        Assert.True(source.Save())
        Call New Application2.CredentialResolver().UpdateTask(TaskBase.DetailsFilePathForTask("Weekly import"), "Weekly copy", "")
        Assert.Equal("DOC", New ActivityLogStore().GetDataSet().Tables("Tasks").Rows.Find("Weekly copy")("TaskType"))
    End Sub

    ''' <summary>
    ''' The task summary starts its page with markup that is hidden.
    ''' </summary>
    <Fact>
    Public Sub TaskSummaryStopsAtItsHiddenMarkup()
        Dim report As New BdcSearch.TaskReportBuilder(TaskBase.DetailsFilePathForTask("Weekly import"), "DOC", Nothing, "")
        Assert.Throws(Of NullReferenceException)(AddressOf report.GenerateReport)
    End Sub

    ''' <summary>
    ''' A new task's name names its folder, so it can't hold the characters a file name can't;
    ''' and it must not be in the task list yet, in any case.
    ''' </summary>
    <Fact>
    Public Sub TaskNamesAreCheckedAgainstFolderRulesAndTheTaskList()
        Assert.True(Application2.CredentialResolver.ValidateTaskName("Import 2024-01"))
        For Each name As String In New String() {"a/b", "a\b", "a:b", "a*b", "a?b", "a""b", "a<b", "a>b", "a|b"}
            Assert.False(Application2.CredentialResolver.ValidateTaskName(name), name)
        Next
        Dim taskList As New Application2.CredentialResolver()
        Assert.True(taskList.TaskNameExists("WEEKLY IMPORT"))
        Assert.False(taskList.TaskNameExists("Daily import"))
    End Sub
End Class
