Imports System.IO
Imports App
Imports App.Core
Imports App.WizardNavigation
Imports Options
Imports Pelvera.Office.Application.Schedule
Imports Xunit

''' <summary>
''' Part 004, the List Item Cleaner. Each test points the data folder (SPLISTM_DATA), the
''' scheduler and credential stand-ins (XDG_DATA_HOME) and the per-user task folders
''' (XDG_CONFIG_HOME) into a folder of its own. The cleaner's hidden strings stop its wizard
''' where the tests say.
''' </summary>
Public Class Part004Tests
    Inherits OwnFolders

    Private Class Notifier
        Implements Tasks.ICompletionNotifier

        Public Completed As Boolean

        Public Sub NotifyCompleted() Implements Tasks.ICompletionNotifier.NotifyCompleted
            Completed = True
        End Sub
    End Class

    Public Sub New()
        ' The cleaner makes the desktop folder its current folder, as Windows always has one.
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
        Directory.CreateDirectory(ActivityLogStore.GetHistoryFolder())
        Directory.CreateDirectory(CredentialNameSplitter.UserApplicationPath)
    End Sub

    ''' <summary>
    ''' Started as a user starts it: the data store is checked (its folder made) and the
    ''' error log opened in it. The start then stops making the wizard form and shows
    ''' that error in the crash handler's message box, so the process is ended here.
    ''' </summary>
    <Fact>
    Public Sub StartUpOpensTheStoreAndTheErrorLog()
        Dim start As New ProcessStartInfo("mono", """" & GetType(Tasks.WizardForm).Assembly.Location & """")
        start.UseShellExecute = False
        Using cleaner As Process = Process.Start(start)
            Try
                Dim deadline As Date = Date.Now.AddSeconds(30)
                While Not Directory.Exists(ActivityLogStore.GetErrorLogPath()) AndAlso Not cleaner.HasExited AndAlso Date.Now < deadline
                    Threading.Thread.Sleep(200)
                End While
                Threading.Thread.Sleep(500)
                Assert.False(cleaner.HasExited)
                Assert.NotEmpty(Directory.GetFiles(ActivityLogStore.GetErrorLogPath()))
            Finally
                If Not cleaner.HasExited Then cleaner.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The wizard form takes its banner logo from My.Resources, whose base name
    ''' (EmbeddedStrings.ResourceBaseName) is hidden, and the navigator's view names are hidden,
    ''' so Start finds no first page. The options page, which sets what the cleanup does, works.
    ''' </summary>
    <Fact>
    Public Sub TheOptionsPageSetsWhatTheCleanupDoes()
        Assert.Throws(Of ArgumentNullException)(Function() New Tasks.WizardForm())
        Dim flags As New OptionFlags()
        Assert.Throws(Of ArgumentNullException)(Sub() Call New PageNavigator(New Panel(), flags, New Notifier()).Start())

        Dim page As New OptionsPage("Options", flags)
        page.SelectAllCheckBox.Checked = True
        Assert.True(page.CleanTasksCheckBox.Checked)
        Assert.False(page.CleanTasksCheckBox.Enabled)
        page.CleanCredentialsCheckBox.Checked = True
        Assert.True(page.IsDirty)
        Assert.True(page.Validate())
        page.Save()
        Assert.True(flags.FlagOne AndAlso flags.FlagTwo AndAlso flags.FlagThree)
        Assert.False(flags.FlagFour)
        Assert.False(page.IsDirty)

        page.SelectAllCheckBox.Checked = False
        Assert.True(page.CleanTasksCheckBox.Enabled)
        Assert.True(page.CleanTasksCheckBox.Checked)
    End Sub

    ''' <summary>
    ''' The progress page's worker with every option: the stored profiles go (007 keeps them
    ''' as Win32Password credentials). The tasks step reads the store's task table under a hidden
    ''' name (EmbeddedStrings.TextAt402Len8) and stops there, before the data-folder step; that
    ''' step on its own removes the data folders.
    ''' </summary>
    <Fact>
    Public Sub TheCleanupRemovesProfilesAndDataFolders()
        Assert.True(ProfileManager.AddProfile("DOMAIN\cleaner", "secret"))
        Dim notifier As New Notifier()
        Dim page As New ProgressPage("Progress", New OptionFlags() With {.FlagOne = True, .FlagTwo = True, .FlagThree = True}, notifier)

        page.RunWorkerThread()
        Assert.Empty(ProfileManager.GetProfiles())
        Assert.True(notifier.Completed)
        Assert.True(page.SupportsFinish)

        page.DeleteTemporaryFiles()
        Assert.False(Directory.Exists(ActivityLogStore.GetDataPath()))
        Assert.False(Directory.Exists(CredentialNameSplitter.UserApplicationPath))
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), Environment.CurrentDirectory)
    End Sub

    ''' <summary>
    ''' Without its options the worker removes nothing: the post-exit option (FlagFour) alone
    ''' leaves profiles, scheduled tasks and data folders, and the finish still comes.
    ''' </summary>
    <Fact>
    Public Sub WithoutItsOptionsTheCleanupRemovesNothing()
        Assert.True(ProfileManager.AddProfile("DOMAIN\kept", "secret"))
        Dim schedule As New ScheduleTaskSettings("Weekly", ScheduleTaskRunType.Weekly)
        schedule.EnableSchedule = True
        schedule.SaveScheduleSettings()
        Dim notifier As New Notifier()
        Dim page As New ProgressPage("Progress", New OptionFlags() With {.FlagFour = True}, notifier)

        page.RunWorkerThread()
        Assert.True(notifier.Completed)
        Assert.Equal(New String() {"DOMAIN\kept"}, ProfileManager.GetProfiles())
        Assert.True(Directory.Exists(ActivityLogStore.GetHistoryFolder()))
        Assert.True(ScheduleTaskSettings.IsTaskScheduled("Weekly", False))
    End Sub
End Class
