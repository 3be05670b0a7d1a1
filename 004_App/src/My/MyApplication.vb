Option Strict On
Option Explicit On


Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' Logger set up by InitializeEventLog during startup; it stays Nothing if that setup
        ''' throws.
        ''' </summary>
        Private _eventLog As Global.Logging.Logger
        ''' <summary>
        ''' Read only at shutdown: when something else sets it True, the post-exit program is
        ''' launched after the application closes.
        ''' </summary>
        Friend _errorReportPending As Boolean = False
        ''' <summary>
        ''' If a report is pending, starts the post-exit program. If that throws, the user sees a
        ''' warning with the exception message and the fallback program is tried instead.
        ''' </summary>
        Private Sub MyApplication_Shutdown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shutdown

            If _errorReportPending = True Then
                Try
                    System.Diagnostics.Process.Start(Global.App.EmbeddedStrings.PostExitProgram(), Global.App.EmbeddedStrings.PostExitArguments())
                Catch eX As Exception
                    System.Windows.Forms.MessageBox.Show(Global.App.EmbeddedStrings.PostExitFailurePrefix() & eX.Message & Global.App.EmbeddedStrings.PostExitFailureSuffix(), Global.App.EmbeddedStrings.DialogTitle(), _
                                                   Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
                    ' Errors from the fallback launch are swallowed, so shutdown is never
                    ' interrupted by them.
                    Try
                        System.Diagnostics.Process.Start(Global.App.EmbeddedStrings.FallbackProgram(), Global.App.EmbeddedStrings.FallbackArguments())
                    Catch
                    End Try
                End Try
            End If

        End Sub
        ''' <summary>
        ''' Steps run in order: working directory, UI-thread exception handler, visual styles,
        ''' branding, prerequisite check, logger setup, then the single-instance check. Any failing
        ''' check sets e.Cancel and returns, so later steps and the main form never run.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup

            ' Relative paths used later resolve against the current user's Desktop folder.
            System.Environment.CurrentDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            ' Sends exceptions raised on the Windows Forms UI thread to thrdException instead of
            ' the default exception dialog.
            AddHandler System.Windows.Forms.Application.ThreadException, AddressOf thrdException
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
            System.Windows.Forms.Application.EnableVisualStyles()

            ' Runs before the checks below because the error dialog text and the logger both read
            ' ProductInfo values filled in here.
            SetupBrandingInfo()
            Dim errorText As String = Global.App.Core.ActivityLogStore.CheckPrerequisites()
            ' A non-empty string from CheckPrerequisites cancels startup, and its text is shown
            ' after the product name and the data-store prefix.
            If Not String.IsNullOrEmpty(Global.App.Core.ActivityLogStore.CheckPrerequisites()) Then
                System.Windows.Forms.MessageBox.Show(Global.App.Core.ProductInfo.ProductName + Global.App.EmbeddedStrings.DataStoreErrorPrefix() & Global.App.Core.ActivityLogStore.CheckPrerequisites(), Global.App.Core.ProductInfo.ProductName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                e.Cancel = True
                Return
            ElseIf Not InitializeEventLog() Then
                e.Cancel = True
                Return
            End If

            ' Cancels startup with a warning when a process matching either configured name
            ' already exists.
            If IsAlreadyRunning() Then
                System.Windows.Forms.MessageBox.Show(Global.App.EmbeddedStrings.AlreadyRunningMessage(), Global.App.EmbeddedStrings.DialogTitle(), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
                e.Cancel = True
                Return
            End If

        End Sub

        ''' <summary>
        ''' Fills ProductInfo from the running executable's file version resource. If reading it
        ''' throws, built-in defaults are used, so ProductInfo is set either way.
        ''' </summary>
        Private Sub SetupBrandingInfo()

            Dim afv As System.Diagnostics.FileVersionInfo = Nothing
            Try
                afv = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Windows.Forms.Application.ExecutablePath)
            Catch ex As Exception
                afv = Nothing
            End Try
            If (Not (afv Is Nothing)) Then
                Global.App.Core.ProductInfo.LoadFromVersionInfo(afv)
            Else
                Global.App.Core.ProductInfo.SetDefaultProductInfo()
            End If

        End Sub
        ''' <summary>
        ''' Creates a text-file logger and copies product name, description, version, signal name
        ''' and error log path into it. Any exception returns False so startup can cancel.
        ''' </summary>
        Private Function InitializeEventLog() As Boolean

            Dim result As Boolean = False
            Try
                _eventLog = Global.Logging.LogManager.CreateLogger(Pelvera.Office.Application.Logging.LogFileType.Text)
                _eventLog.ProductName = Global.App.Core.ProductInfo.ProductName
                _eventLog.ProductLongName = Global.App.Core.ProductInfo.Description
                _eventLog.ProductVersion = Global.App.Core.ProductInfo.Version
                _eventLog.GatewaySignalName = Global.App.EmbeddedStrings.GatewaySignalName()
                _eventLog.EnableSignaling = True
                _eventLog.ErrorLogPath = Global.App.Core.ActivityLogStore.GetErrorLogPath()
                result = True
            Catch ex As Exception
                result = False
            End Try
            Return result

        End Function

        ''' <summary>
        ''' Returns True when processes exist under the first name, or otherwise under the second
        ''' name. The second lookup is skipped once the first finds a match. A failed lookup also
        ''' returns True, and the error message is written to the log.
        ''' </summary>
        Public Function IsAlreadyRunning() As Boolean

            Dim processes() As Process = Nothing
            Dim result As Boolean = False
            Try
                processes = Process.GetProcessesByName(Global.App.EmbeddedStrings.FirstProcessName())
                If (Not (processes Is Nothing)) AndAlso processes.Length > 0 Then
                    result = True
                    ' Leaves the Try block at once so the second name is not queried.
                    Exit Try
                End If

                processes = Nothing
                processes = Process.GetProcessesByName(Global.App.EmbeddedStrings.SecondProcessName())

                If Not processes Is Nothing AndAlso processes.Length > 0 Then
                    result = True
                End If
            Catch ioEx As System.InvalidOperationException
                ' When the process list cannot be read, the result counts as already running.
                result = True
                Global.Logging.LogManager.GetInstance().WriteToLog(Global.App.EmbeddedStrings.LogSource(), _
                                     Global.App.EmbeddedStrings.ProcessCheckFailed(), _
                                     ioEx.Message)
            Catch ex As Exception
                result = True
                Global.Logging.LogManager.GetInstance().WriteToLog(Global.App.EmbeddedStrings.LogSource(), _
                                     Global.App.EmbeddedStrings.ProcessCheckFailed(), _
                                     ex.Message)
            End Try
            Return result

        End Function

        ''' <summary>
        ''' Shows a warning dialog with the UI-thread exception's message and logs the exception
        ''' when LogManager returns an instance. Errors inside the handler are swallowed, so
        ''' reporting cannot raise a second exception.
        ''' </summary>
        Private Sub thrdException(ByVal sender As Object, ByVal t As System.Threading.ThreadExceptionEventArgs)
            Try
                Dim ex As Exception = t.Exception
                System.Windows.Forms.MessageBox.Show(Global.App.EmbeddedStrings.ThreadExceptionPrefix() & ex.Message, Global.App.EmbeddedStrings.DialogTitle(), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
                If Not Global.Logging.LogManager.GetInstance() Is Nothing Then
                    Global.Logging.LogManager.GetInstance().WriteToLog(Global.App.EmbeddedStrings.LogSource(), Global.App.EmbeddedStrings.ThreadExceptionLogMessage(), ex)
                End If
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Same dialog-then-log handling as thrdException, for exceptions that reach the
        ''' application framework. A failure during reporting is swallowed.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Try
                Dim ex As Exception = e.Exception
                System.Windows.Forms.MessageBox.Show(Global.App.EmbeddedStrings.UnhandledExceptionPrefix() & ex.Message, Global.App.EmbeddedStrings.DialogTitle(), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
                If Not Global.Logging.LogManager.GetInstance() Is Nothing Then
                    Global.Logging.LogManager.GetInstance().WriteToLog(Global.App.EmbeddedStrings.LogSource(), Global.App.EmbeddedStrings.UnhandledExceptionLogMessage(), ex)
                End If
            Catch ex As Exception
            End Try
        End Sub
    End Class
End Namespace
