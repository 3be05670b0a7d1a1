' Collects a source URL, an export path, a field name and traversal and URL options, checks them,
' and writes one CSV row for each value a ListCollectionFactory reports. Field names are loaded
' first through the busy indicator, whose DoWork handler sends the request. The export runs on
' ExportWorker, and the factory's callbacks are marshalled back to the UI thread before they touch
' controls or the shared writer. StartExport creates the file with a header, UpdateExportProcess
' appends rows, and the worker's completion handler closes the file and then opens, reports or
' deletes it. Counters and the open writer are form fields shared by these steps, and inputs and
' the Export button stay disabled while a run is in progress.
Imports System.ComponentModel
Imports System.IO
Imports System.Net

Namespace Login
Public Class ExportForm

#Region "Decalration"

    ''' <summary>
    ''' Rows written in the current export. ExportButton_Click resets it, and ExportCallback
    ''' compares it with maxRowCount.
    ''' </summary>
    Private exportedCount As Integer = 0
    ''' <summary>
    ''' The stream and writer are open only between StartExport and CloseExportFile, and are Nothing
    ''' otherwise.
    ''' </summary>
    Private exportStream As System.IO.FileStream = Nothing
    Private exportWriter As System.IO.StreamWriter = Nothing
    ''' <summary>
    ''' progressCount is the rows counted toward the bar, and progressPercent is the value derived
    ''' from it in ExportCallback.
    ''' </summary>
    Private progressPercent As Integer = 0
    Private progressCount As Integer = 0
    ''' <summary>
    ''' Column separator taken from the current culture, for example "," under en-US and ";" under
    ''' many European cultures.
    ''' </summary>
    Private listSeparator As String = Application.CurrentCulture.TextInfo.ListSeparator
    Private currentUserName As String = String.Empty
    Private inputValid As Boolean = False
    Private listFactory As ListCollectionFactory = Nothing
    ''' <summary>
    ''' Set by TraversalOptionComboBox_SelectedIndexChanged and copied into settings by
    ''' GenerateValidDetails.
    ''' </summary>
    Private traversalStatus As StatusKind
    ''' <summary>
    ''' Set by both URL radio button handlers and copied into settings by GenerateValidDetails.
    ''' </summary>
    Private urlOption As CredentialSource
    ''' <summary>
    ''' Starts as the default credentials of the signed-in Windows user; CurrentUserMenuItem_Click
    ''' sets it back to these.
    ''' </summary>
    Private credentials As System.Net.ICredentials = System.Net.CredentialCache.DefaultCredentials
    ''' <summary>
    ''' Zero means no field names are loaded for the current source URL. The radio handlers load
    ''' only at zero, and SourceUrlTextBox_TextChanged resets it.
    ''' </summary>
    Private fieldLoadCount As Integer = 0
    Private stateFlag As Boolean = False
    Private lastMessage As String = String.Empty
    ''' <summary>
    ''' Busy indicator shown while field names load; CurrentSession_NodeRequested handles its DoWork
    ''' event.
    ''' </summary>
    Friend WithEvents CurrentSession As Wizard.BusyIndicator = New Wizard.BusyIndicator(True, CType(1, Pelvera.Office.Application.UI.ProcessStartThreadUsage))
    Private settings As ExportSettings = Nothing
    ''' <summary>
    ''' The default of -1, like 0 or any negative value, never equals exportedCount, which is at
    ''' least 1 when compared, so no row limit applies.
    ''' </summary>
    Private maxRowCount As Integer = -1
    Private silentMode As Boolean
    Private credentialStore As ICredentialStore = Nothing

    Public Property MaxRows() As Integer
        Get
            Return maxRowCount
        End Get
        Set(ByVal value As Integer)
            maxRowCount = value
        End Set
    End Property

    Public Property IsSilent() As Boolean
        Get
            Return silentMode
        End Get
        Set(ByVal value As Boolean)
            silentMode = value
        End Set
    End Property

    Public WriteOnly Property ProgressCallbackSetter() As ICredentialStore
        Set(ByVal value As ICredentialStore)
            credentialStore = value
        End Set
    End Property


#End Region

#Region "Constructor"

    ''' <summary>
    ''' GenerateFolderURL runs after InitializeComponent because it writes to designer-created
    ''' controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        GenerateFolderURL()
        ExportButton.Visible = True
        AddHandler DifferentUserMenuItem.Click, AddressOf DifferentUserMenuItem_Click
    End Sub


    Public Sub New(ByVal rowLimit As Integer)
        ' Runs the default setup first, then stores the limit that ExportCallback checks.
        Me.New()
        Me.maxRowCount = rowLimit
    End Sub

    Public Sub New(ByVal exportFolder As String)
        Me.New()
        ' The default constructor has already set the desktop path, so this replaces it; "D:\out"
        ' gives "D:\out\Export.csv".
        Me.ExportAsTextBox.Text = System.IO.Path.Combine(exportFolder, "Export.csv")
        Me.ExportSaveFileDialog.InitialDirectory = exportFolder
    End Sub

#End Region

#Region "Source Code"

    Private Sub GenerateFolderURL()
        currentUserName = System.Environment.UserDomainName & "\" & System.Environment.UserName
        Me.CredentialDropDownButton.Text = currentUserName
        ' Changing the index to 0 raises SelectedIndexChanged, which sets traversalStatus to
        ' FoldersOnly.
        Me.TraversalOptionComboBox.SelectedIndex = 0
        Me.ExportAsTextBox.Text = System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "Export.csv")
    End Sub

    ''' <summary>
    ''' Checks the inputs in order, shows a message only for the first failure, and returns the
    ''' result, which is also kept in inputValid.
    ''' </summary>
    Private Function SanityCheck() As Boolean

        inputValid = False

        ' With =, VB treats Nothing as an empty string, so a blank or whitespace-only URL matches
        ' here.
        If Me.SourceUrlTextBox.Text.Trim = Nothing Then
            System.Windows.Forms.MessageBox.Show("Please enter the source URL.", Global.Logging.LogManager.GetInstance().ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf Me.ExportAsTextBox.Text.Trim = Nothing Then
            System.Windows.Forms.MessageBox.Show(Strings.ExportPathRequiredMessage(), Global.Logging.LogManager.GetInstance().ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf ((Me.AbsoluteUrlRadioButton.Checked = False) And (Me.BaseUrlRadioButton.Checked = False)) Then
            System.Windows.Forms.MessageBox.Show(Strings.UrlOptionRequiredMessage(), Global.Logging.LogManager.GetInstance().ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Try
                ' GetFullPath throws on malformed paths, such as ones with illegal characters; the
                ' Catch shows and logs the message and returns False.
                Dim exportPath As String = System.IO.Path.GetFullPath(Me.ExportAsTextBox.Text.Trim).Trim
                inputValid = ValidDataInputGathering(exportPath)
            Catch ex As Exception
                inputValid = False
                System.Windows.Forms.MessageBox.Show(ex.Message, Strings.InvalidPathTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Global.Logging.LogManager.GetInstance().WriteToLog("ExportSettings", Strings.SanityCheckLogCategory(), ex.Message)
            End Try
        End If

        Return inputValid

    End Function

    ''' <summary>
    ''' Further path checks: the path must be absolute, have an extension and have a file name, and
    ''' its folder must exist or be created on request.
    ''' </summary>
    Private Function ValidDataInputGathering(ByVal exportPath As String) As Boolean

        Dim isInputValid As Boolean = False

        ' A relative entry such as "Export.csv" expands against the current directory, so the
        ' strings differ and the user is asked for a full path. "C:\a\..\b.csv" is also rejected
        ' because it normalizes to "C:\b.csv".
        If Not String.Equals(Me.ExportAsTextBox.Text.Trim, exportPath, StringComparison.InvariantCultureIgnoreCase) Then
            System.Windows.Forms.MessageBox.Show(Strings.FullPathRequiredMessage(), Strings.InvalidPathTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf System.IO.Path.GetExtension(exportPath) = Nothing Then
            System.Windows.Forms.MessageBox.Show(Strings.ExtensionRequiredMessage(), Strings.InvalidPathTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf System.IO.Path.GetFileNameWithoutExtension(Me.ExportAsTextBox.Text.Trim) = String.Empty Then
            System.Windows.Forms.MessageBox.Show(Strings.FileNameRequiredMessage(), Strings.InvalidPathTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf Not Directory.Exists(Path.GetDirectoryName(exportPath)) Then

            ' Lets the user create the missing folder. A CreateDirectory failure propagates to the
            ' Catch in SanityCheck.
            If MessageBox.Show(Strings.CreateFolderPrompt(), Strings.InvalidPathTitle(), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                Directory.CreateDirectory(Path.GetDirectoryName(exportPath))
                isInputValid = True
            Else
                isInputValid = False

            End If
        Else
            isInputValid = True
        End If

        Return isInputValid

    End Function

    Private Sub GenerateValidDetails()

        ' Rebuilds settings and a new factory from the current controls on every call, so each
        ' load and each export uses what is on screen at that moment.
        settings = New ExportSettings
        settings.Credential = CType(Me.credentials, System.Net.NetworkCredential)

        settings.Traversal = Me.traversalStatus
        settings.UrlOption = Me.urlOption

        settings.SourceUrl = SharePointRequestClient.NormalizeUrl(Me.SourceUrlTextBox.Text.TrimEnd("/ \".ToCharArray))
        settings.ExportPath = Me.ExportAsTextBox.Text
        settings.FieldName = Me.FieldNameComboBox.Text

        listFactory = New ListCollectionFactory(settings)

    End Sub

    ''' <summary>
    ''' Fills the field list from the source URL and returns True only when the factory produced a
    ''' column list.
    ''' </summary>
    Private Function LoadFieldNames() As Boolean

        Dim isLoaded As Boolean = False
        lastMessage = String.Empty
        Me.FieldNameComboBox.Items.Clear()

        If Me.SourceUrlTextBox.Text.Trim = Nothing Then
            System.Windows.Forms.MessageBox.Show("Please enter the source URL.", Strings.LoadFieldsTitle(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            GenerateValidDetails()
            ' Start shows the busy indicator, whose DoWork handler sends the request. ColumnList
            ' is read right after Start returns, and Nothing there means the load failed.
            CurrentSession.Start(Me, Strings.LoadingFieldsMessage(), Nothing)

            If listFactory.ColumnList IsNot Nothing Then
                isLoaded = True

                For Each field As App.VersionHistory.SharePointField In listFactory.ColumnList
                    Me.FieldNameComboBox.Items.Add(field.DisplayName)
                Next

                Me.FieldNameComboBox.Enabled = True

                ' Preselects ContactFieldName when ItemCount is exactly 105, and DefaultFieldName
                ' otherwise.
                If listFactory.ItemCount = 105 Then
                    Me.FieldNameComboBox.SelectedItem = Strings.ContactFieldName()
                Else
                    Me.FieldNameComboBox.SelectedItem = Strings.DefaultFieldName()
                End If

                ' The radio handlers also increment after a successful load, so the count can
                ' reach 2; only zero versus nonzero matters.
                fieldLoadCount = fieldLoadCount + 1
            End If
        End If

        Return isLoaded

    End Function

    Private Sub StartExport()

        GenerateValidDetails()

        Dim exportableUrls As String = String.Empty


        ' The header's first column is titled "Option" for absolute URLs and "Uri" otherwise, and
        ' the second is the chosen field name. Both are escaped and joined with listSeparator.
        If Me.AbsoluteUrlRadioButton.Checked = True Then
            exportableUrls = App.Text.TextEncoder.EscapeCsv("Option") & listSeparator & App.Text.TextEncoder.EscapeCsv(Me.FieldNameComboBox.Text.Trim) & vbNewLine

            ' WriteAllText creates or overwrites the file, so an earlier export at the same path
            ' is replaced. Encoding.Unicode writes UTF-16 with a byte order mark.
            System.IO.File.WriteAllText(Me.ExportAsTextBox.Text.Trim, exportableUrls, System.Text.Encoding.Unicode)
        Else
            exportableUrls = App.Text.TextEncoder.EscapeCsv("Uri") & listSeparator & App.Text.TextEncoder.EscapeCsv(Me.FieldNameComboBox.Text.Trim) & vbNewLine

            System.IO.File.WriteAllText(Me.ExportAsTextBox.Text.Trim, exportableUrls, System.Text.Encoding.Unicode)
        End If
        ' The append stream starts after the header. StreamWriter skips its preamble when the
        ' stream position is past zero, so no second byte order mark lands mid-file.
        Me.exportStream = New System.IO.FileStream(Me.ExportAsTextBox.Text.Trim, FileMode.Append)
        Me.exportWriter = New System.IO.StreamWriter(exportStream, System.Text.Encoding.Unicode)

        initiate(settings)

    End Sub

    ''' <summary>
    ''' Locks the inputs, wires both factory callbacks, then starts the worker. The callbacks are
    ''' assigned before RunWorkerAsync so that values raised by the request reach the form.
    ''' </summary>
    Private Sub initiate(ByVal exportDetails As ExportSettings)

        InitiateExportProgress()

        listFactory.ColumnValueChanged = New ListCollectionFactory.ColumnValueChangedHandler(AddressOf ExportCallback)
        listFactory.EnabledChanged = New ListCollectionFactory.EnabledChangedHandler(AddressOf StartExportProgress)

        Me.ExportWorker.RunWorkerAsync()

    End Sub

#Region "Export Thread Callback"

    ''' <summary>
    ''' Invoke blocks the worker thread until the UI-thread call returns. Rows are therefore written
    ''' one at a time in arrival order, and the writer and counters are touched only on the UI
    ''' thread.
    ''' </summary>
    Private Sub ExportCallback(ByVal itemUrl As String, ByVal itemValue As String)
        If Me.InvokeRequired Then
            Me.Invoke(New ListCollectionFactory.ColumnValueChangedHandler(AddressOf ExportCallback), itemUrl, itemValue)
            Return
        End If

        ' When the delimiter is absent, IndexOf returns -1 and the removal count is 0, so the
        ' value is unchanged. Otherwise everything through the first delimiter is dropped.
        itemValue = itemValue.Remove(0, itemValue.IndexOf(Strings.PathDelimiter()) + 1)

        If itemValue.Contains(Strings.PathDelimiter()) Then
            itemValue = itemValue.Replace(Strings.PathDelimiter(), String.Empty)
        End If

        ' Each of these two blocks drops the last "/" and what follows it. "a/b/c/d" becomes
        ' "a/b/c" and then "a/b"; "a/b" becomes "a" and then stays "a".
        If itemValue.Contains("/") Then
            itemValue = itemValue.Remove(itemValue.LastIndexOf("/"))
        End If

        If itemValue.Contains("/") Then
            itemValue = itemValue.Remove(itemValue.LastIndexOf("/"))
        End If

        If itemValue.StartsWith(Strings.HostPrefix()) Then
            itemValue = itemValue.Substring(itemValue.IndexOf(Strings.HostMarker()))
        End If

        progressCount = progressCount + 1

        ' The percentage is measured against listFactory.TimeoutSeconds. With 40, the tenth row
        ' gives CInt(10 / 40 * 100) = 25. At the fortieth row it reaches 100 and progressCount
        ' restarts at 0, so the bar cycles on long exports.
        Me.progressPercent = CInt(progressCount / listFactory.TimeoutSeconds * 100)


        exportedCount = exportedCount + 1

        If Me.progressPercent >= 100 Then
            Me.progressPercent = 100
            progressCount = 0
        End If

        ' Reaching the limit clears the factory's ShowErrors flag, the same step taken on a write
        ' failure and on a confirmed stop.
        If exportedCount = Me.maxRowCount Then
            listFactory.ShowErrors = False
        End If


        UpdateExportProcess(itemUrl, itemValue)

        ' While minimized, the form hides itself and leaves only the tray icon; double-clicking
        ' the icon restores it.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Visible = False
        End If

    End Sub

    Private Sub UpdateExportProcess(ByVal itemUrl As String, ByVal itemValue As String)

        ' Leaves the stopping text in place while the stop confirmation is open instead of
        ' overwriting it with the count.
        If Me.ExportProcessLabel.Text <> Strings.StoppingStatus() Then
            Me.ExportProcessLabel.Text = CStr(exportedCount) & Strings.ItemsExportedSuffix()
        End If

        Me.ExportProgressBar.Value = progressPercent

        Try
            ' Each row is flushed at once, so the file holds every row written so far. A failed
            ' write is logged and clears ShowErrors.
            exportWriter.WriteLine(App.Text.TextEncoder.EscapeCsv(itemUrl) & listSeparator & App.Text.TextEncoder.EscapeCsv(itemValue))
            exportWriter.Flush()
        Catch ex As Exception
            listFactory.ShowErrors = False
            Global.Logging.LogManager.GetInstance().WriteToLog(Strings.ExportLogSource(), "Pelvera Browser", ex.Message)
            Global.Logging.LogManager.GetInstance().WriteToLog(Strings.ExportLogSource(), "Pelvera Browser", Strings.WriteFailedMessage())
        End Try

    End Sub

    ''' <summary>
    ''' Closing the writer also closes its underlying stream. Resetting both fields to Nothing lets
    ''' this run again without effect.
    ''' </summary>
    Private Sub CloseExportFile()

        If exportWriter IsNot Nothing Then
            exportWriter.Flush()
            exportWriter.Close()
            exportWriter.Dispose()
            exportWriter = Nothing
        End If

        If exportStream IsNot Nothing Then
            exportStream.Dispose()
            exportStream = Nothing
        End If

    End Sub

#End Region

#Region "Background Thread Events"

    Private Sub CurrentSession_NodeRequested(ByVal sender As Object, ByVal e As Wizard.ActionEventArgs) Handles CurrentSession.DoWork
        CurrentSession.SetCancelEnabled(True)
        CurrentSession.UpdateStatus(Strings.RetryMessage())
        listFactory.SendRequest(settings.SourceUrl)
    End Sub

    ''' <summary>
    ''' Runs on a background thread, and RunWorkerCompleted fires once SendRequest returns.
    ''' </summary>
    Private Sub ExportWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ExportWorker.DoWork
        CurrentSession.UpdateStatus(Strings.ExportingMessage())
        listFactory.SendRequest(settings.SourceUrl)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. The file is closed first so that its content is flushed and released
    ''' before it is opened or deleted.
    ''' </summary>
    Private Sub UpdateUiWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ExportWorker.RunWorkerCompleted

        Try

            If Me.ExportProgressBar.Value < 100 Then
                Me.ExportProgressBar.Value = 100
            End If

            CloseExportFile()

            If Me.WindowState = FormWindowState.Minimized Then
                Me.NotifyIcon1.BalloonTipText = Strings.ExportedPrefix() & exportedCount & Strings.ExportedSuffix()
                Me.NotifyIcon1.ShowBalloonTip(10)
            Else
                ' The non-short-circuit And evaluates both sides. The file is opened only when the
                ' box is ticked and the factory reports no error.
                If Me.FileOpenCheckBox.Checked = True And listFactory.LastError = String.Empty Then
                    Me.ExportProcessLabel.Text = Strings.OpeningFileStatus()
                    Try
                        If System.IO.File.Exists(Me.ExportAsTextBox.Text.Trim) Then
                            System.Diagnostics.Process.Start(Me.ExportAsTextBox.Text.Trim)
                        Else
                            System.Windows.Forms.MessageBox.Show(Strings.FileMissingPrefix() & App.Text.TextEncoder.FormatValue(Me.ExportAsTextBox.Text) & Strings.FileMissingSuffix(), "Pelvera Browser", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If

                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Strings.CompletedLogSource(), Strings.CompletedLogCategory(), Strings.OpenFailedLogText(), ex.Message)
                        System.Windows.Forms.MessageBox.Show(Strings.OpenFailedPrefix() & App.Text.TextEncoder.FormatValue(Me.ExportAsTextBox.Text) & Strings.OpenFailedSeparator() & ex.Message, "Pelvera Browser", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                End If

                If Me.FileOpenCheckBox.Checked = False Then
                    System.Windows.Forms.MessageBox.Show(Strings.ExportSavedMessage() & App.Text.TextEncoder.FormatValue(Me.ExportAsTextBox.Text), "Pelvera Browser", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Parsed as (LastError = String.Empty) = False, which is True when the factory
                    ' reports an error. In that case a file the user asked to open is deleted
                    ' instead.
                    If listFactory.LastError = String.Empty = False And System.IO.File.Exists(Me.ExportAsTextBox.Text.Trim) Then
                        Try
                            System.IO.File.Delete(Me.ExportAsTextBox.Text.Trim)
                        Catch ex As Exception
                            Global.Logging.LogManager.GetInstance().WriteToLog(Strings.CompletedLogSource(), Strings.CompletedLogCategory(), Strings.DeleteFailedLogText(), ex.Message)
                        End Try
                    End If
                End If
            End If

            OKConfiguration()
            Me.OpenInterfaceMenuItem.Enabled = True
            Me.ViewExportFileMenuItem.Enabled = True
            Me.ExportProcessLabel.Text = Strings.ExportedPrefix() & exportedCount & Strings.ExportedSuffix()
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(Strings.CompletedLogSource(), Strings.CompletedLogCategory(), ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Called through the factory's EnabledChanged. It hides the Export button for the whole run
    ''' and shows the bar and enables Stop according to the flag.
    ''' </summary>
    Private Sub StartExportProgress(ByVal enableProgress As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New ListCollectionFactory.EnabledChangedHandler(AddressOf StartExportProgress), enableProgress)
            Return
        End If
        Me.ExportButton.Visible = False
        Me.ExportButton.Enabled = False
        Me.ExportProgressBar.Visible = enableProgress
        Me.StopExportButton.Enabled = enableProgress

    End Sub

    ''' <summary>
    ''' Locks every input so the settings cannot change mid-export. The bar ends hidden and at 0
    ''' until StartExportProgress shows it.
    ''' </summary>
    Private Sub InitiateExportProgress()

        Me.CancelButton.Enabled = False
        Me.StopExportButton.Visible = True
        Me.ExportProgressBar.Visible = True
        Me.FileOpenCheckBox.Enabled = False
        Me.SourceUrlTextBox.Enabled = False
        Me.ExportAsTextBox.Enabled = False
        Me.BrowseButton.Enabled = False
        Me.FieldNameComboBox.Enabled = False
        Me.LoadButton.Enabled = False
        Me.ExportButton.Enabled = False
        Me.CredentialsToolStrip.Enabled = False
        Me.TraversalDescriptionLabel.Enabled = False
        Me.TraversalOptionComboBox.Enabled = False
        Me.BaseUrlRadioButton.Enabled = False
        Me.AbsoluteUrlRadioButton.Enabled = False
        Me.ExportProgressBar.Visible = False
        Me.ExportProgressBar.Value = 0
    End Sub

    ''' <summary>
    ''' Restores the controls that InitiateExportProgress locked, and hides Stop and the bar.
    ''' </summary>
    Private Sub OKConfiguration()

        Me.SourceUrlTextBox.Enabled = True
        Me.ExportAsTextBox.Enabled = True
        Me.BrowseButton.Enabled = True
        Me.FieldNameComboBox.Enabled = True
        Me.LoadButton.Enabled = True
        Me.ExportButton.Visible = True
        Me.ExportButton.Enabled = True
        Me.CredentialsToolStrip.Enabled = True
        Me.TraversalDescriptionLabel.Enabled = True
        Me.TraversalOptionComboBox.Enabled = True
        Me.BaseUrlRadioButton.Enabled = True
        Me.AbsoluteUrlRadioButton.Enabled = True

        Me.StopExportButton.Visible = False
        Me.ExportProgressBar.Visible = False
        Me.FileOpenCheckBox.Enabled = True
        Me.CancelButton.Enabled = True

    End Sub

#End Region

#Region "Form Controls Events"

    Private Sub CurrentUserMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CurrentUserMenuItem.Click
        credentials = System.Net.CredentialCache.DefaultCredentials
    End Sub

    ''' <summary>
    ''' Maps combo indexes 0 to 3 to traversal kinds; any other index leaves traversalStatus
    ''' unchanged.
    ''' </summary>
    Private Sub TraversalOptionComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TraversalOptionComboBox.SelectedIndexChanged
        If Me.TraversalOptionComboBox.SelectedIndex = 0 Then
            Me.TraversalDescriptionLabel.Text = Strings.TraversalLevel1Description()
            traversalStatus = StatusKind.FoldersOnly
        ElseIf Me.TraversalOptionComboBox.SelectedIndex = 1 Then
            Me.TraversalDescriptionLabel.Text = Strings.TraversalLevel1AllDescription()
            traversalStatus = StatusKind.FoldersRecursive
        ElseIf Me.TraversalOptionComboBox.SelectedIndex = 2 Then
            Me.TraversalDescriptionLabel.Text = Strings.TraversalFilesDescription()
            traversalStatus = StatusKind.ItemName
        ElseIf Me.TraversalOptionComboBox.SelectedIndex = 3 Then
            Me.TraversalDescriptionLabel.Text = Strings.TraversalAllDescription()
            traversalStatus = StatusKind.AllItems
        End If
    End Sub

    Private Sub BaseUrlRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BaseUrlRadioButton.CheckedChanged
        urlOption = CredentialSource.Relative
        ' Setting Checked to False below raises CheckedChanged again, but Checked is then false,
        ' so the load is not repeated.
        If Me.BaseUrlRadioButton.Checked And fieldLoadCount = 0 Then
            If LoadFieldNames() Then
                fieldLoadCount = fieldLoadCount + 1
                Me.BaseUrlRadioButton.Checked = True
            Else
                Me.BaseUrlRadioButton.Checked = False
            End If
        End If
    End Sub

    Private Sub AbsoluteUrlRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AbsoluteUrlRadioButton.CheckedChanged
        urlOption = CredentialSource.Absolute
        If Me.AbsoluteUrlRadioButton.Checked And fieldLoadCount = 0 Then
            If LoadFieldNames() Then
                fieldLoadCount = fieldLoadCount + 1
                Me.AbsoluteUrlRadioButton.Checked = True
            Else
                Me.AbsoluteUrlRadioButton.Checked = False
            End If
        End If
    End Sub

    Private Sub BrowseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        If Me.ExportSaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.ExportAsTextBox.Text = Me.ExportSaveFileDialog.FileName
        End If
    End Sub

    ''' <summary>
    ''' Counters reset before validation so that each export counts from zero. StartExport returns
    ''' as soon as the worker starts, so the idle status set afterwards is later overwritten by
    ''' callbacks.
    ''' </summary>
    Private Sub ExportButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportButton.Click
        progressPercent = 0
        progressCount = 0
        exportedCount = 0
        Me.StopExportButton.Enabled = False
        Me.ExportProcessLabel.Text = Strings.ExportStartingStatus()
        Cursor.Current = Cursors.WaitCursor
        inputValid = SanityCheck()
        If inputValid Then
            StartExport()
        End If
        Me.ExportProcessLabel.Text = Strings.ExportIdleStatus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub LoadButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LoadButton.Click
        LoadFieldNames()
    End Sub

    Private Sub ExportForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' No is the default button, so pressing Enter keeps the form open. CancelButton_Click also
        ' closes through this prompt.
        If MessageBox.Show(Strings.ConfirmCloseMessage(), "Export Settings", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' A new URL invalidates the loaded fields, so the list is cleared and the counter reset, and
    ''' the next radio selection reloads them.
    ''' </summary>
    Private Sub SourceUrlTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SourceUrlTextBox.TextChanged
        Me.ExportProcessLabel.Text = "Ready..."
        Me.FieldNameComboBox.Items.Clear()
        Me.FieldNameComboBox.Enabled = False
        fieldLoadCount = 0
        Me.AbsoluteUrlRadioButton.Checked = False
        Me.BaseUrlRadioButton.Checked = False
    End Sub

    Private Sub StopExport(ByVal sender As Object, ByVal e As System.EventArgs) Handles StopExportButton.Click

        ' While the stop is being confirmed, the status shows stopping and the bar is hidden;
        ' choosing No restores both.
        Me.ExportProcessLabel.Text = Strings.StoppingStatus()

        Me.ExportProgressBar.Visible = False

        If MessageBox.Show(Strings.ConfirmStopMessage(), Strings.ConfirmStopTitle(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            listFactory.ShowErrors = False
            Me.ExportProcessLabel.Text = Strings.StoppedStatus()
        Else

            Me.ExportProcessLabel.Text = Strings.ContinuingStatus()
            Me.ExportProgressBar.Visible = True

        End If

    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Visible = True
            Me.WindowState = Windows.Forms.FormWindowState.Normal
        End If
    End Sub

    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

    Private Sub OpenInterfaceMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenInterfaceMenuItem.Click
        Me.Visible = True
    End Sub

    Private Sub ViewExportFileMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewExportFileMenuItem.Click

        ' Process.Start on a file path opens the file with the application associated with its
        ' extension.
        System.Diagnostics.Process.Start(Me.ExportAsTextBox.Text.Trim)

    End Sub

#End Region

#End Region

End Class
End Namespace
