Imports System.IO
Imports App.Core
Imports Pelvera.Office.Application.Schedule
Imports Pelvera.SPListM
Imports Pelvera.SPListM.Updating.Model
Imports Xunit

''' <summary>
''' Part 002, the task wizard, as the console opens it (App.Core.ITaskWizard) and as its Finish
''' saves a task. 002's string table (App.Localization.StringTable) has no blob: every hidden
''' string read throws a NullReferenceException, and the tests say where that stops a job. Each
''' test keeps the data folder, the stand-ins' files and the task folders in a folder of its own.
''' </summary>
Public Class Part002WizardTests
    Inherits OwnFolders

    ''' <summary>
    ''' As the console starts them: ShowWizard first runs the wizard's licence check
    ''' (EvaluationRunner), whose licence component ProgId and error message are hidden.
    ''' </summary>
    <Fact>
    Public Sub ShowWizardStopsAtTheLicenceCheck()
        Dim wizard As ITaskWizard = New SetupWizard.WizardContext()
        wizard.TaskName = ""
        wizard.TaskType = "DOC"
        Assert.Throws(Of NullReferenceException)(Function() wizard.ShowWizard())
    End Sub

    ''' <summary>
    ''' Past the licence check the forms, their navigators and every page read their control
    ''' names (and the navigators their view names) from the string table, so none is built.
    ''' </summary>
    <Fact>
    Public Sub FormsNavigatorsAndPagesStopAtTheirHiddenNames()
        Dim settings As New TaskSettings()
        Dim builds As New List(Of Func(Of Object)) From {
            Function() New SetupWizard.TaskWizardForm(),
            Function() New SetupWizard.TaskWizardForm2(),
            Function() New App.Localization.LookupSettingsPage("v", settings),
            Function() New App.Localization.TaskSettingsPage("v", settings),
            Function() New App.Localization.MetadataOptionsPage("v", settings),
            Function() New App.Localization.FolderOptionsPage("v", settings),
            Function() New App.Localization.CheckInOptionsPage("v", settings),
            Function() New App.Localization.FinishView("v", settings),
            Function() New App.Localization.ScheduleWizardPage("v", settings),
            Function() New ScheduleTaskUi.ScheduleTaskPage(settings),
            Function() New BdcSearch.RuleEditorForm(settings, Nothing, "", Nothing),
            Function() New BdcSearch.MetadataUpdateForm(Nothing, Nothing, settings, Nothing, Nothing),
            Function() New BdcSearch.FieldNameMappingDialog(settings),
            Function() New BdcSearch.BdcSearchForm("http://server/site", Nothing, Nothing),
            Function() New App.Credentials.CredentialsDialog()}
        For Each build As Func(Of Object) In builds
            Assert.Throws(Of NullReferenceException)(build)
        Next
        Using panel As New Panel()
            Assert.Throws(Of NullReferenceException)(AddressOf New TaskWizard.TaskNavigator(panel, settings).Start)
            Assert.Throws(Of NullReferenceException)(AddressOf New TaskWizard.TaskNavigator2(panel, settings).Start)
        End Using
    End Sub

    ''' <summary>
    ''' Finish (after the schedule page named the task): the settings are saved in the task's
    ''' folder with its schedule, the task is entered in the task list with its type, and Edit
    ''' reads it back.
    ''' </summary>
    <Fact>
    Public Sub FinishSavesTheTaskAndEntersItInTheTaskList()
        Dim wizard As New SetupWizard.WizardContext()
        wizard.TaskType = "DOC"
        wizard.Settings.TaskName = "Monthly import"
        wizard.Settings.DestinationSite.URL = "http://server/site"
        Assert.True(wizard.SaveTask())
        Assert.True(File.Exists(TaskBase.DetailsFilePathForTask("Monthly import")))
        Dim row As DataRow = New ActivityLogStore().GetDataSet().Tables("Tasks").Rows.Find("Monthly import")
        Assert.Equal("DOC", row("TaskType"))

        Dim edit As New SetupWizard.WizardContext()
        edit.TaskName = "Monthly import"
        Assert.Equal("http://server/site", edit.Settings.DestinationSite.URL)
        Assert.Equal("DOC", edit.Settings.TaskType)
    End Sub
End Class
