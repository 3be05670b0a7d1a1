' Copies a saved task under a new name. CopyTask finds the source task's row and uses
' IsInsideFolder to check that the destination resolves inside the tasks folder. It then rewrites
' and saves the settings with the new name and credentials, copies the task's files, and registers
' the copy through UpdateTask. Errors are logged instead of thrown.
Imports System.IO
Imports App.Localization
Imports Pelvera.SPListM
Imports Pelvera.SPListM.Updating
Imports Pelvera.SPListM.Updating.Model

Namespace BdcSearch

    Public Class TaskCopier
        Implements App.Core.ITaskCopier


        ''' <summary>
        ''' Returns True on every path, including when the source task is missing or an error was
        ''' logged, so a failure shows up only in the log.
        ''' </summary>
        Public Function CopyTask(ByVal sourceTaskName As String, ByVal destinationTaskName As String, ByVal userName As String, ByVal password As String) As Boolean Implements App.Core.ITaskCopier.CopyTask
            Dim objTaskService As Application2.CredentialResolver = Nothing
            Dim objTaskSettings As TaskSettings = Nothing
            Dim objTasks As DataTable = Nothing
            Dim dataRow As DataRow = Nothing
            Try
                objTaskService = New Application2.CredentialResolver
                objTasks = objTaskService.GetDataSet().Tables(StringTable.TextAt274Len8())
                ' Rows.Find searches the table's primary key, and a missing row skips all of the
                ' work below.
                dataRow = objTasks.Rows.Find(sourceTaskName)

                If Not dataRow Is Nothing Then
                    Dim tasksFilesDirectory As String = ""
                    Dim tasksDirectory As String = App.Core.CredentialNameSplitter.UserApplicationPath & StringTable.TextAt5610Len2() & sourceTaskName
                    Dim destinationTaskDirectory As String = App.Core.CredentialNameSplitter.UserApplicationPath & StringTable.TextAt5610Len2() & destinationTaskName
                    ' This ArgumentException is caught by the method's own Catch, so it is logged
                    ' with the task names and user name instead of reaching the caller.
                    If Not IsInsideFolder(App.Core.CredentialNameSplitter.UserApplicationPath & StringTable.TextAt5610Len2(), destinationTaskDirectory) Then
                        Throw New ArgumentException("The task name does not denote a folder inside the tasks folder.", "destinationTaskName")
                    End If
                    tasksFilesDirectory = dataRow(StringTable.TextAt3194Len8()).ToString
                    If Not String.IsNullOrEmpty(sourceTaskName) Then
                        objTaskSettings = TaskSettings.ReadTaskSettings(sourceTaskName, tasksFilesDirectory)
                        objTaskSettings.TaskName = destinationTaskName
                        objTaskSettings.ScheduleSettings.UserName = userName
                        objTaskSettings.ScheduleSettings.Password = password
                        objTaskSettings.ScheduleSettings.HasPasswordChanged = True
                        ' Parses StartTime with the current culture and rewrites it in the format
                        ' taken from the string table.
                        objTaskSettings.ScheduleSettings.StartTime = Convert.ToDateTime(objTaskSettings.ScheduleSettings.StartTime).ToString(StringTable.TextAt37816Len10())
                        ' The settings are saved before any files are copied, and a failure later
                        ' in the method does not undo this save.
                        objTaskSettings.Save()
                    End If


                    Dim filePath As String
                    ' When the source folder is missing, copying is skipped but UpdateTask still
                    ' runs.
                    If Directory.Exists(tasksDirectory) Then
                        If Not Directory.Exists(destinationTaskDirectory) Then
                            Directory.CreateDirectory(destinationTaskDirectory)
                        End If
                        For Each filePath In Directory.GetFiles(tasksDirectory)
                            Dim fileInfo As New System.IO.FileInfo(filePath)
                            ' Files whose extension matches the string-table value, compared
                            ' case-insensitively, are left out; all other files overwrite
                            ' same-named files in the destination.
                            If String.Compare(fileInfo.Extension, StringTable.TextAt11470Len8(), True, Globalization.CultureInfo.InvariantCulture) <> 0 Then
                                System.IO.File.Copy(fileInfo.FullName, destinationTaskDirectory & StringTable.TextAt5610Len2() & fileInfo.Name, True)
                            End If
                            fileInfo = Nothing
                        Next
                    End If

                    objTaskService.UpdateTask(tasksFilesDirectory, destinationTaskName, StringTable.TextAt37732Len16() & App.Text.TextEncoder.FormatValue(sourceTaskName))
                End If


            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt37098Len52(), StringTable.TextAt36462Len16(), sourceTaskName, destinationTaskName, userName, ex.Message)
            Finally
                ' Disposes the tasks table and the data set from GetDataSet whether or not the
                ' copy succeeded.
                If objTasks IsNot Nothing Then
                    objTasks.Dispose()
                    objTasks = Nothing
                End If
                If Not objTaskService Is Nothing Then
                    objTaskService.GetDataSet().Dispose()
                    objTaskService = Nothing
                End If
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Both paths are made absolute and the base gets a trailing separator, so a sibling such
        ''' as Tasks2 does not match Tasks; the candidate must also be longer, so the base folder
        ''' itself fails. With base C:\App\Tasks, the name ..\Other resolves to C:\App\Other and
        ''' returns False.
        ''' </summary>
        Private Shared Function IsInsideFolder(ByVal baseFolder As String, ByVal candidate As String) As Boolean
            Dim basePath As String = Path.GetFullPath(baseFolder)
            If Not basePath.EndsWith(Path.DirectorySeparatorChar.ToString()) AndAlso Not basePath.EndsWith(Path.AltDirectorySeparatorChar.ToString()) Then
                basePath &= Path.DirectorySeparatorChar
            End If
            Dim fullPath As String = Path.GetFullPath(candidate)
            Return fullPath.Length > basePath.Length AndAlso fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

End Namespace
