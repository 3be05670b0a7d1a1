Imports System.IO
Imports App.Core
Imports Pelvera.Office.Application.Schedule

''' <summary>
''' Runs each test in folders of its own: the data folder (SPLISTM_DATA), the scheduler and
''' credential stand-ins (XDG_DATA_HOME), the per-user task folders (XDG_CONFIG_HOME) and the
''' schedule settings file; Dispose puts the environment and the current folder back.
''' </summary>
Public MustInherit Class OwnFolders
    Implements IDisposable

    Protected ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "SPListM-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly saved As New Dictionary(Of String, String)
    Private ReadOnly currentFolder As String = Environment.CurrentDirectory

    Protected Sub New()
        For Each name As String In New String() {"SPLISTM_DATA", "XDG_DATA_HOME", "XDG_CONFIG_HOME"}
            saved(name) = Environment.GetEnvironmentVariable(name)
            Environment.SetEnvironmentVariable(name, Path.Combine(folder, name))
        Next
        Directory.CreateDirectory(ActivityLogStore.GetDataPath())
        ScheduleTaskSettings.SetXMLSettingsFileName(Path.Combine(folder, "ScheduleSettings.xml"))
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = currentFolder
        For Each pair As KeyValuePair(Of String, String) In saved
            Environment.SetEnvironmentVariable(pair.Key, pair.Value)
        Next
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
    End Sub
End Class
