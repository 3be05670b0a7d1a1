' Runs the startup and shutdown sequence of a single-instance Windows Forms application through
' the Visual Basic application framework. The Startup handler sets the product info, checks the
' license and prerequisites, sets up logging, runs a startup evaluation and then checks required
' files and COM components. Any failed step sets e.Cancel, which ends the application before the
' main form is created. The appLog field is created during startup and destroyed on Shutdown, and
' the shared SplashScreen instance shows progress text while the file and component checks run.
Option Explicit On
Imports System.Text
Imports App.Modes
Imports Logging
Namespace My
    Partial Friend Class MyApplication
        'Loading window that shows the progress of the startup checks
        Friend Shadows SplashScreen As New ActivityLogViewer.SplashForm
        'Private member variable to store the logging object
        Private appLog As Logger

        ''' <summary>
        ''' Uses Windows authentication and allows only one running instance; the application ends
        ''' when the main form closes, and My.Settings is saved on exit.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        ''' <summary>
        ''' The framework calls this only when Startup was not cancelled; it uses the default
        ''' instance from My.Forms.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = My.Forms.MainForm
        End Sub

        'Event Handler for Startup of the Application
        'Initialization code which needs to be executed before anything else in the application
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            'Set the current directory
            Environment.CurrentDirectory = System.Windows.Forms.Application.StartupPath
            'security check
            If (Not App.Core.LicenseGuard.IsValid()) Then
                'Not valid so return to get out of the application.
                e.Cancel = True
                ' Returning right after cancelling skips every later check, so a failed license
                ' check shows nothing and sets up no logging.
                Return
            End If
            ' The path is built by plain string concatenation, so the separator has to come from
            ' one of the two parts.
            App.Core.LicenseGuard.SetDataPath(App.Core.ActivityLogStore.GetDataPath() + TextResources.LogFolderName())
            Control.CheckForIllegalCrossThreadCalls = False

            'setting of product version
            SetProductVersion()

            'checking the prerequisites
            If (Not String.IsNullOrEmpty(App.Core.ActivityLogStore.CheckPrerequisites())) Then
                ' A non-empty string from CheckPrerequisites counts as failure, and that text is
                ' appended to the error message.
                MessageBox.Show(App.Core.ProductInfo.ProductName + TextResources.PrerequisiteErrorPrefix() + App.Core.ActivityLogStore.CheckPrerequisites(), App.Core.ProductInfo.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
                Return
            End If

            'setting the exception handling
            If (Not InitializeLogging()) Then
                ' InitializeLogging has already shown its own error box, so only the cancel is
                ' needed here.
                e.Cancel = True
                Return
            End If

            'initializes the splashscreen and shows the progress of the loading process.
            If (RunStartupCheck()) Then
                ' The splash is shown only after the startup evaluation returns, and Refresh
                ' paints it before the checks below block the UI thread.
                SplashScreen.UpdateLabels()
                SplashScreen.Show()
                SplashScreen.Refresh()
                ' OrElse skips the component check when files are missing, so the user sees at
                ' most one error box.
                If (Not CheckRequiredFiles() OrElse Not CheckRequiredComponents()) Then
                    e.Cancel = True
                Else
                    Try
                        ' A failure to update the splash text is logged through the LogManager
                        ' singleton instead of stopping startup.
                        SplashScreen.SetActionText(TextResources.InitializingMessage())
                    Catch ex As Exception
                        LogManager.GetInstance().WriteToLog(TextResources.LogModuleName(), TextResources.StartupErrorTitle(), ex.Message)
                    End Try
                    SplashScreen.SetActionText(TextResources.LoadingMessage())
                    ' This callback is process-wide, so every later HTTPS call made through
                    ' ServicePointManager is validated by ValidateServerCertificate.
                    System.Net.ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf App.Core.ActivityLogStore.ValidateServerCertificate)
                End If
            Else
                e.Cancel = True
            End If
        End Sub
        'Handles the shutdown event of the application and closes the log
        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shutdown
            ' The working directory is moved to the desktop before the logger that was created at
            ' startup is released.
            Environment.CurrentDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            LogManager.Destroy(appLog)
        End Sub
        'Logging the Error in case of Unexpected Error
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' The empty Catch below discards any error raised while logging or showing the
            ' message, so this handler raises nothing further.
            Try
                Dim ex As Exception
                ex = e.Exception
                LogManager.GetInstance().WriteToLog(TextResources.LogModuleName(), TextResources.UnhandledErrorTitle(), ex)
                MessageBox.Show(TextResources.UnexpectedErrorMessage() + ex.Message + TextResources.LineBreak() + ex.StackTrace, App.Core.ProductInfo.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Catch
            End Try
        End Sub
        'product version setting
        Private Sub SetProductVersion()
            ' On success the product info comes from the version resource of the running
            ' executable; if that read throws, defaults are used.
            Dim objFVI As FileVersionInfo
            objFVI = Nothing       'Initialize
            Try
                objFVI = FileVersionInfo.GetVersionInfo(System.Windows.Forms.Application.ExecutablePath)
            Catch ex As Exception
                objFVI = Nothing
            End Try
            If (Not objFVI Is Nothing) Then
                App.Core.ProductInfo.LoadFromVersionInfo(objFVI)
            Else
                App.Core.ProductInfo.SetDefaultProductInfo()
            End If
        End Sub
        'Exception handling
        Private Function InitializeLogging() As Boolean
            ' isInitialized becomes True only after every logger property is assigned, so an
            ' exception partway through returns False.
            Dim isInitialized As Boolean
            Try
                isInitialized = False
                ' The product name, description and version come from ProductInfo, so
                ' SetProductVersion must run before this method.
                appLog = LogManager.CreateLogger(Pelvera.Office.Application.Logging.LogFileType.Text)
                appLog.ProductName = App.Core.ProductInfo.ProductName
                appLog.ProductLongName = App.Core.ProductInfo.Description
                appLog.ProductVersion = App.Core.ProductInfo.Version
                appLog.GatewaySignalName = TextResources.GatewaySignalName()
                appLog.EnableSignaling = True
                appLog.ErrorLogPath = App.Core.ActivityLogStore.GetDataPath() + TextResources.ErrorLogFolder()
                isInitialized = True
            Catch errorLogEx As ErrorLogException
                MessageBox.Show(App.Core.ProductInfo.ProductName + TextResources.ErrorLogFailedMessage() + errorLogEx.Message, App.Core.ProductInfo.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch configEx As LogConfigException
                MessageBox.Show(App.Core.ProductInfo.ProductName + TextResources.LogConfigFailedMessage() + configEx.Message, App.Core.ProductInfo.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Catch ex As Exception
                MessageBox.Show(App.Core.ProductInfo.ProductName + TextResources.LoggingFailedMessage() + ex.Message, App.Core.ProductInfo.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Log rotation runs only when a logger exists; without this check, appLog could be
            ' Nothing below.
            If (isInitialized = True) Then
                ' A log file of 26,240,000 bytes or more is archived; one of 26,239,999 bytes is
                ' left in place.
                Dim maxLogSize As Long = 26240000
                Dim logFile As System.IO.FileInfo = Nothing
                Try
                    If (IO.File.Exists(appLog.ErrorLogFile)) Then
                        logFile = New IO.FileInfo(appLog.ErrorLogFile)
                        If (logFile.Length >= maxLogSize) Then
                            If (IO.Directory.Exists(appLog.ErrorLogPath + TextResources.ArchiveFolder()) = False) Then
                                IO.Directory.CreateDirectory(appLog.ErrorLogPath + TextResources.ArchiveFolder())
                            End If
                            ' The archived name is built from the archive path plus the current
                            ' time, formatted with the resource pattern.
                            logFile.MoveTo(appLog.ErrorLogPath + TextResources.ArchivePath() + String.Format(TextResources.ArchiveDateFormat(), Date.Now) + TextResources.ArchiveFileSuffix())
                        End If
                    End If
                Catch ex As Exception
                    ' A failed archive step is written to the new log, and the method still
                    ' returns True.
                    appLog.WriteToLog(TextResources.ApplicationName(), TextResources.ArchiveErrorFormat(), TextResources.ArchiveErrorText(), ex.Message)
                Finally
                    logFile = Nothing
                End Try
            End If
            Return isInitialized
        End Function
        'Runs the startup check behind a minimized window
        Private Function RunStartupCheck() As Boolean
            Dim checkResult As Boolean
            ' A separate splash instance is shown minimized with a taskbar button while the
            ' evaluation blocks. It is closed afterwards, so the shared SplashScreen is not
            ' affected.
            Dim statusForm As New ActivityLogViewer.SplashForm

            statusForm.Text = App.Core.ProductInfo.ProductName

            statusForm.ShowInTaskbar = True
            statusForm.WindowState = FormWindowState.Minimized
            statusForm.Show()

            ' Both arguments passed to the evaluation are False.
            checkResult = Evaluation.EvaluationRunner.RunEvaluation(False, False)

            statusForm.Close()
            statusForm = Nothing

            Return True
        End Function
        'Checks for the existence of the files required by the application.
        Private Function CheckRequiredFiles() As Boolean
            Dim missingFiles As StringBuilder
            Dim missingCount As Integer
            Dim requiredFiles() As String
            Dim fileName As String
            ' Each name is checked with File.Exists, so any relative names resolve against the
            ' startup directory set at the start of Startup.
            requiredFiles = New String() {TextResources.RequiredFile1(), TextResources.RequiredFile2(), TextResources.RequiredFile3(), TextResources.RequiredFile4(), TextResources.RequiredFile5(), TextResources.RequiredFile6()}
            missingFiles = New StringBuilder
            missingCount = 0
            SplashScreen.SetActionText(TextResources.CheckingFilesMessage())
            ' Every file is checked even after one is missing, so the message lists them all. For
            ' example, two missing files give two bulleted lines and a return of False.
            For Each fileName In requiredFiles
                SplashScreen.SetActionText(TextResources.CheckingFilePrefix() + IO.Path.GetFileName(fileName) + TextResources.Ellipsis())
                If (IO.File.Exists(fileName) = False) Then
                    missingCount += 1
                    missingFiles.Append(TextResources.ListBullet() + fileName + TextResources.LineBreak())
                End If
            Next
            ' The general checking text is shown again so the last per-file message does not
            ' remain on the splash.
            SplashScreen.SetActionText(TextResources.CheckingFilesMessage())
            If (missingCount > 0) Then
                MessageBox.Show(App.Core.ProductInfo.ProductName + TextResources.MissingFilesMessage() + missingFiles.ToString(), App.Core.ProductInfo.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Return True
        End Function
        'Checks for the existence of the component required for Spread Sheet Exporter.
        Private Function CheckRequiredComponents() As Object
            Dim progIds() As String
            Dim missingComponents As StringBuilder
            Dim missingCount As Integer
            Dim component As Object
            Dim progId As String
            ' Only one ProgID is listed, but the loop handles more entries the same way.
            progIds = New String() {TextResources.SpreadsheetProgId()}
            missingComponents = New StringBuilder
            missingCount = 0
            SplashScreen.SetActionText(TextResources.CheckingComponentsMessage())
            For Each progId In progIds
                Try
                    component = Nothing
                    ' CreateObject creates an instance from the ProgID. If it throws or returns
                    ' Nothing, the component counts as missing.
                    component = CreateObject(progId)
                    If (component Is Nothing) Then
                        missingCount += 1
                        missingComponents.Append(TextResources.ListBullet() + progId + TextResources.LineBreak())
                    ElseIf Global.System.Runtime.InteropServices.Marshal.IsComObject(component) Then
                        ' The test instance is released right away so no COM object stays alive
                        ' after the check.
                        Global.System.Runtime.InteropServices.Marshal.FinalReleaseComObject(component)
                        component = Nothing
                    End If
                Catch ex As Exception
                    missingCount += 1
                    missingComponents.Append(TextResources.ListBullet() + progId + TextResources.LineBreak())
                End Try
            Next
            SplashScreen.SetActionText(TextResources.CheckingComponentsMessage())
            ' As with the file check, all missing components are listed in one message box and
            ' False is returned.
            If (missingCount > 0) Then
                MessageBox.Show(App.Core.ProductInfo.ProductName + TextResources.MissingComponentsMessage() + missingComponents.ToString(), App.Core.ProductInfo.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Return True
        End Function
    End Class
End Namespace
