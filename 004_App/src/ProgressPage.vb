' Carries out the chosen cleanup on a separate thread and shows progress text on the page.
' StartWork disables Cancel, Finish and Back, asks the navigator to redraw, and starts
' RunWorkerThread. That thread removes scheduled tasks, then stored credentials, then the
' application's folders, but the folders only if task removal reported no failure. Each step
' checks the option flags itself, so unselected steps return at once. Status text travels through
' the ProcessStatusUpdate event, which the page handles itself via statusSource. When the work
' ends, with or without an error, Finish is re-enabled and the completion notifier is called.
Imports System.Data
Imports Pelvera.Office.Application.Schedule
Imports Pelvera.Office.Application.WindowsManagement
Imports System.IO

Partial Friend Class ProgressPage
    Implements Wizard.NavigationInformation, Wizard.IListProcessingStatusNotify

    ''' <summary>
    ''' These back the navigation properties. All start True, and StartWork clears them while the
    ''' work runs.
    ''' </summary>
    Private canCancel As Boolean = True
    Private canFinish As Boolean = True
    Private canGoBack As Boolean = True
    ''' <summary>
    ''' Points at the page itself, so the Handles clause on StatusUpdated receives every status
    ''' event this page raises.
    ''' </summary>
    Private WithEvents statusSource As Wizard.IListProcessingStatusNotify = Me

    Dim selectedOptions As Options.OptionFlags
    Dim notifier As App.Tasks.ICompletionNotifier
    Friend Sub New(ByVal viewName As String, _
    ByVal flags As Options.OptionFlags, _
    ByVal completionNotifier As App.Tasks.ICompletionNotifier)
        MyBase.New(viewName)
        selectedOptions = flags
        notifier = completionNotifier
        '' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "overrides"
    Public ReadOnly Property SupportsCancel() As Boolean Implements Wizard.NavigationInformation.SupportsCancel
        Get
            Return canCancel
        End Get
    End Property

    Public ReadOnly Property SupportsFinish() As Boolean Implements Wizard.NavigationInformation.SupportsFinish
        Get
            Return canFinish
        End Get
    End Property

    Public ReadOnly Property SupportsBack() As Boolean Implements Wizard.NavigationInformation.SupportsBack
        Get
            Return canGoBack
        End Get
    End Property

    Public ReadOnly Property SupportsNext() As Boolean Implements Wizard.NavigationInformation.SupportsNext
        Get
            ' Next is never offered from this page.
            Return False
        End Get
    End Property

    Public ReadOnly Property ValidateOnBack() As Boolean Implements Wizard.NavigationInformation.ValidateOnBack
        Get
            Return False
        End Get
    End Property
#End Region

#Region "Methods"
    Public Sub StartWork()
        Try
            MarqueeProgress.Visible = True
            Me.canCancel = False
            Me.canFinish = False
            Me.canGoBack = False
            ' The flags are cleared before the invalidate request, so the redrawn buttons read the
            ' new False values.
            Navigator.SendInvalidateRequest(Me)
            Me.Refresh()
            ' The work runs off the UI thread, so StartWork returns as soon as the thread has
            ' started.
            Dim workerThread As New Threading.Thread(AddressOf RunWorkerThread)
            workerThread.Start()
        Catch ex As Exception
            Dim StrInnerException As String = String.Empty
            If ex.InnerException IsNot Nothing Then
                StrInnerException = EmbeddedStrings.TextAt0Len8() & ex.InnerException.Message
            End If
            MessageBox.Show(ex.Message & StrInnerException, EmbeddedStrings.TextAt6158Len88(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub


    Public Sub RunWorkerThread()
        Try
            ' Credential removal runs whatever the task result is; only file deletion depends on
            ' it. Example: with select-all ticked, one failing task row makes tasksRemoved False,
            ' and the folders are left in place.
            Dim tasksRemoved As Boolean = RemoveScheduledTasks()
            Dim credentialsRemoved As Boolean = RemoveStoredCredentials()
            If tasksRemoved Then
                DeleteTemporaryFiles()
            End If
        Catch ex As Exception
            Throw New ApplicationException(EmbeddedStrings.TextAt3972Len76(), ex)
        Finally
            ' Only canFinish is restored; Cancel and Back stay disabled. The notifier is called
            ' even while an exception is being rethrown.
            canFinish = True
            notifier.NotifyCompleted()
        End Try


    End Sub

    Public Function RemoveScheduledTasks() As Boolean
        ' Starts True, so an unselected step or an empty table counts as success and does not
        ' block file deletion.
        Dim ReturnValue As Boolean = True
        Dim store As Global.App.Core.ActivityLogStore = Nothing
        Dim webApp As String
        Dim objDatarow As DataRow
        Dim objDatatable As DataTable = Nothing
        objDatarow = Nothing
        webApp = String.Empty
        ' Runs for the tasks box or for select-all; FlagThree alone also triggers it.
        If selectedOptions.FlagOne Or selectedOptions.FlagThree Then
            Try
                store = New Global.App.Core.ActivityLogStore
                objDatatable = store.GetDataSet().Tables(EmbeddedStrings.TextAt402Len8())
                OnProcessStatusUpdate(EmbeddedStrings.TextAt1288Len60())
                ' The schedule settings file is located relative to the executable's folder before
                ' any task lookup.
                ScheduleTaskSettings.SetXMLSettingsFileName(Application.StartupPath & EmbeddedStrings.TextAt6114Len44())
                For Each objDatarow In objDatatable.Rows
                    Try
                        webApp = objDatarow(EmbeddedStrings.TextAt5086Len8()).ToString()
                        ' A task is deleted only when it is scheduled and not in progress. A task
                        ' in progress is skipped without marking a failure.
                        If ScheduleTaskSettings.IsTaskScheduled(webApp, True) And Not ScheduleTaskSettings.IsTaskScheduledInProgress(webApp) Then
                            OnProcessStatusUpdate(String.Format(EmbeddedStrings.TextAt4716Len58(), webApp))
                            Logging.LogManager.GetInstance().WriteToLog(EmbeddedStrings.TextAt3172Len38(), EmbeddedStrings.TextAt1682Len38(), String.Format(EmbeddedStrings.TextAt4716Len58(), webApp))
                            ScheduleTaskSettings.DeleteScheduleTask(webApp)
                        End If
                    Catch ex As Exception
                        ' A failure on one row is logged with that row's name, and the loop goes
                        ' on to the next row.
                        ReturnValue = False
                        Logging.LogManager.GetInstance().WriteToLog(EmbeddedStrings.TextAt3172Len38(), EmbeddedStrings.TextAt1682Len38(), webApp, ex.Message)
                    End Try
                Next

            Catch ex As Exception
                ReturnValue = False
                Logging.LogManager.GetInstance().WriteToLog(EmbeddedStrings.TextAt3172Len38(), EmbeddedStrings.TextAt1682Len38(), ex.Message)
            Finally
                ' This cleanup runs whether or not loading failed. For the store, it calls
                ' GetDataSet again and disposes the result.
                If objDatatable IsNot Nothing Then
                    objDatatable.Dispose()
                    objDatatable = Nothing
                End If
                If store IsNot Nothing Then
                    store.GetDataSet().Dispose()
                    store = Nothing
                End If
            End Try
        End If
        Return ReturnValue
    End Function
    ''' <summary>
    ''' This runs only for FlagTwo. Each name is deleted as a Win32 password credential, the type the
    ''' profiles are stored under, and one failure is logged without stopping the others.
    ''' </summary>
    Public Function RemoveStoredCredentials() As Boolean
        Dim ReturnValue As Boolean = True
        ' The options page sets FlagTwo only from the credentials box, so select-all alone does
        ' not remove credentials.
        If selectedOptions.FlagTwo Then
            Dim Credentials As String()
            Try
                OnProcessStatusUpdate(EmbeddedStrings.TextAt1056Len64())
                Credentials = Global.App.Core.ProfileManager.GetProfiles()
                For Each Credential As String In Credentials
                    Try
                        OnProcessStatusUpdate(String.Format(EmbeddedStrings.TextAt5694Len66(), Credential))
                        Logging.LogManager.GetInstance().WriteToLog(EmbeddedStrings.TextAt3172Len38(), EmbeddedStrings.TextAt3926Len46(), String.Format(EmbeddedStrings.TextAt2712Len64(), Credential))
                        StoredCredential.Delete(Credential, StoredCredentialType.Win32Password)
                    Catch ex As Exception
                        ReturnValue = False
                        Logging.LogManager.GetInstance().WriteToLog(EmbeddedStrings.TextAt3172Len38(), EmbeddedStrings.TextAt3926Len46(), Credential, ex.Message)
                    End Try
                Next
            Catch ex As Exception
                ' Reached when fetching or iterating the profile list fails, for example on a null
                ' array. Failures for individual names are caught in the inner block instead.
                ReturnValue = False
                Logging.LogManager.GetInstance().WriteToLog(EmbeddedStrings.TextAt3172Len38(), EmbeddedStrings.TextAt3926Len46(), ex.Message)
            Finally
                Credentials = Nothing
            End Try
        End If
        Return ReturnValue
    End Function

    Public Sub DeleteTemporaryFiles()
        ' Only FlagThree enables this step, and RunWorkerThread calls it only after task removal
        ' returned True.
        If selectedOptions.FlagThree Then
            Try
                OnProcessStatusUpdate(EmbeddedStrings.TextAt456Len58())
                ' Each path is checked first because Directory.Delete throws on a missing folder.
                ' True makes the deletion recursive.
                If Directory.Exists(Global.App.Core.ActivityLogStore.GetHistoryFolder()) Then
                    Directory.Delete(Global.App.Core.ActivityLogStore.GetHistoryFolder(), True)
                End If
                If Directory.Exists(Global.App.Core.ActivityLogStore.GetErrorLogPath()) Then
                    Directory.Delete(Global.App.Core.ActivityLogStore.GetErrorLogPath(), True)
                End If
                If Directory.Exists(Global.App.Core.CredentialNameSplitter.UserApplicationPath) Then
                    Directory.Delete(Global.App.Core.CredentialNameSplitter.UserApplicationPath, True)
                End If
                If Directory.Exists(Global.App.Core.ActivityLogStore.GetDataPath()) Then
                    Directory.Delete(Global.App.Core.ActivityLogStore.GetDataPath(), True)
                End If
                If Directory.Exists(Global.App.Core.ActivityLogStore.GetDataPath()) Then
                    Directory.Delete(Global.App.Core.ActivityLogStore.GetDataPath(), True)
                End If
                If IO.File.Exists(Path.Combine(Global.App.Core.ActivityLogStore.GetDataPath(), EmbeddedStrings.TextAt5620Len38())) Then
                    IO.File.Delete(Path.Combine(Global.App.Core.ActivityLogStore.GetDataPath(), EmbeddedStrings.TextAt5620Len38()))
                End If
            Catch ex As Exception
                ' The first failing deletion skips the remaining ones. The error is logged, not
                ' rethrown, so the worker still reaches its completion step.
                Logging.LogManager.GetInstance().WriteToLog(EmbeddedStrings.TextAt3172Len38(), EmbeddedStrings.TextAt4536Len32(), ex.Message)
            Finally
                ' The current directory is moved to the desktop after the deletions, whether or
                ' not they failed.
                Environment.CurrentDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            End Try
        End If
    End Sub
#End Region

#Region "wf"
    Public Sub OnProcessStatusUpdate(ByVal statusText As String)
        ' Both overloads raise the same event; this one passes no percentage to StatusEventArgs.
        RaiseEvent ProcessStatusUpdate(Me, New Wizard.StatusEventArgs(statusText))
    End Sub

    Public Sub OnProcessStatusUpdate(ByVal statusText As String, ByVal percentageCompleted As Integer)
        RaiseEvent ProcessStatusUpdate(Me, New Wizard.StatusEventArgs(statusText, percentageCompleted))
    End Sub

    Public Event ProcessStatusUpdate As Wizard.IListProcessingStatusNotify.ProcessStatusUpdateEventHandler Implements Wizard.IListProcessingStatusNotify.ProcessStatusUpdate

    Private Sub StatusUpdated(ByVal sender As Object, ByVal e As Wizard.StatusEventArgs) Handles statusSource.ProcessStatusUpdate
        StatusLabel.Text = e.StatusText
        ' Refresh repaints the label at once, so each status text shows before the next step
        ' begins.
        StatusLabel.Refresh()
        MarqueeProgress.Value = e.PercentageCompleted
    End Sub

#End Region

End Class
