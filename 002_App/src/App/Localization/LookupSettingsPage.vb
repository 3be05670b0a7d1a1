' Implements a wizard page that picks a lookup data file and sheet, reads it, and maps its columns
' to item actions and a reference column held in the task settings. Changing the path lists the
' file's sheets. Choosing a sheet, browsing, adding a sheet name or ticking the batch box all lead
' to BindColumns, which starts the busy indicator; its DoWork handler reads the file into
' objTaskSettings.Lookup and leaves the outcome in commandReset, Applicationexception and
' Recordcount. BindColumns then enables the details and action controls and fills both column
' combos from the loaded table. Load copies saved settings into the controls, Validate gates
' navigation, and Save writes the controls back. QueueCompletion is raised while the page changes
' controls itself, so the selection and batch handlers skip their own reads.
Imports System.IO
Imports Pelvera.SPListM.Updating.Model
Imports Logging
Imports Application2
Imports Wizard
Imports BdcSearch
Imports App.Credentials

Namespace App.Localization
    Partial Public Class LookupSettingsPage
        Inherits Wizard.WizardPageBase
        Implements NavigationInformation

#Region "Class Vars"
        Private comboIndex As Boolean = False
        ''' <summary>
        ''' Raised while Browse or Setvalue change controls in code. The sheet-selection and batch
        ''' handlers test it and skip their own BindColumns or Clear_UI while it is True, and both
        ''' setters lower it again in a Finally block.
        ''' </summary>
        Private QueueCompletion As Boolean = False
        ''' <summary>
        ''' Message of the exception caught by the DoWork handler, or empty when the last read did
        ''' not throw; BindColumns shows it to the user when it is non-empty.
        ''' </summary>
        Private Applicationexception As String = String.Empty
        ''' <summary>
        ''' Runs Recordcount_UserObject as its DoWork event when BindColumns calls Start.
        ''' </summary>
        Private WithEvents BindCompleted As New BusyIndicator(False)
        ''' <summary>
        ''' Outcome of the last read. The DoWork handler resets it to False and then stores
        ''' Lookup.Read's result; BindColumns uses it to enable the details button, the action panel
        ''' and the count label.
        ''' </summary>
        Private commandReset As Boolean = False
        ''' <summary>
        ''' Row count passed to Lookup.Read, then shown in the count label and handed to the details
        ''' form.
        ''' </summary>
        Private Recordcount As Long = 0
#End Region

#Region "Class Objects"
        Public objLookupSource As LookupDataFile
        Public objTaskSettings As TaskSettings
#End Region

#Region "Constructor"
        ''' <summary>
        ''' The settings given here are kept only until Load replaces them with the ones the
        ''' navigator provides.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal actionSettings As TaskSettings)
            MyBase.New(name)
            objTaskSettings = actionSettings
            Me.InitializeComponent()
        End Sub
#End Region

#Region "Interface Properties"
        ''' <summary>
        ''' Navigation capabilities come from the navigator. Finish is offered when no next view is
        ''' named, and Back and Next when a previous or next view exists; Cancel is always allowed,
        ''' and going back skips validation.
        ''' </summary>
        Public ReadOnly Property SupportsCancel() As Boolean Implements NavigationInformation.SupportsCancel
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property SupportsFinish() As Boolean Implements NavigationInformation.SupportsFinish
            Get
                Return Me.Navigator.NextViewName = String.Empty
            End Get
        End Property

        Public ReadOnly Property SupportsBack() As Boolean Implements NavigationInformation.SupportsBack
            Get
                Return Me.Navigator.PreviousViewName <> String.Empty
            End Get
        End Property

        Public ReadOnly Property SupportsNext() As Boolean Implements NavigationInformation.SupportsNext
            Get
                Return Me.Navigator.NextViewName <> String.Empty
            End Get
        End Property

        Public ReadOnly Property ValidateOnBack() As Boolean Implements NavigationInformation.ValidateOnBack
            Get
                Return False
            End Get
        End Property
#End Region

#Region "PROPERTIES"
        Public Property StoredText() As String
            Get
                Return mStoredText
            End Get
            Set(ByVal value As String)
                mStoredText = value
            End Set
        End Property
        Private mStoredText As String
#End Region

#Region "Control Events"
        ''' <summary>
        ''' Reloads the worksheet list when the file path changes
        ''' </summary>
        ''' <param name="sender">Sender object </param>
        ''' <param name="e">Event Arguments </param>
        Private Sub FilePathTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FilePathTextBox.TextChanged
            ' The sheet list and results are reset on every edit. The sheet panel stays disabled
            ' unless the path passes both checks below, and Save relies on that to blank the sheet
            ' name.
            Me.SheetPanel.Enabled = False
            Me.Result_Clear()
            Me.IsDirty = True

            'check for empty string
            If Trim(FilePathTextBox.Text) = "" Then
                Exit Sub
            End If

            'Support file type
            If Not (FilePathTextBox.Text.ToLower.EndsWith(StringTable.TextAt9986Len8()) OrElse _
                FilePathTextBox.Text.ToLower.EndsWith(StringTable.TextAt9986Len10())) Then
                Me.SheetComboBox.Items.Clear()
                Exit Sub
            End If

            Me.SheetPanel.Enabled = True

            Cursor.Current = Cursors.WaitCursor
            ' If BindCombo fails, the list stays empty and the enabling and selection step below
            ' is skipped. For a matching path with three sheets, the combo and the add-sheet
            ' button are enabled and the first sheet is selected; setting SelectedIndex in code
            ' does not raise SelectionChangeCommitted, so no columns are read here.
            Me.BindCombo()
            Cursor.Current = Cursors.Default
            Me.SheetComboBox.Enabled = (Me.SheetComboBox.Items.Count > 0)
            Me.IsDirty = True
            If Me.SheetComboBox.Enabled = True Then
                Me.AddSheetButton.Enabled = True
                Me.SheetComboBox.SelectedIndex = 0
                Me.Result_Clear()
            End If

        End Sub

        ''' <summary>
        ''' Worksheet selection changed event
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        Private Sub SheetComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles SheetComboBox.SelectionChangeCommitted
            Me.IsDirty = True
            Me.Result_Clear()
            ' SelectionChangeCommitted fires only for choices the user makes, and the flag check
            ' also skips the read while Browse is driving the controls. Read errors are only
            ' logged.
            If QueueCompletion = False Then
                Try
                    ClearButton.Enabled = True
                    Me.CountLabel.Text = ""
                    BindColumns()
                Catch ex As Exception
                    LogManager.GetInstance().WriteToLog(StringTable.TextAt18424Len40(), StringTable.TextAt6820Len84(), ex.Message)
                End Try

            End If
        End Sub

        ''' <summary>
        ''' File browse button click event
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        Private Sub BrowseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BrowseButton.Click
            Try
                ' Raised so that handlers reacting to the text change below do not start a second
                ' read; the Finally block lowers it on every exit path, including cancel.
                QueueCompletion = True
                If FileDialog.ShowDialog() = DialogResult.Cancel Then
                    ' The working directory is reset to the application path whether or not a file
                    ' was chosen, so later relative paths resolve against the application folder.
                    Environment.CurrentDirectory = App.Core.ActivityLogStore.GetApplicationPath()
                    Exit Sub
                End If
                Environment.CurrentDirectory = App.Core.ActivityLogStore.GetApplicationPath()

                Me.IsDirty = True
                Me.Result_Clear()

                Me.Refresh()
                ' Assigning the path raises TextChanged, which lists the sheets and selects the
                ' first one, so the BindColumns call below reads that sheet.
                FilePathTextBox.Text = FileDialog.FileName

                Me.ClearButton.Enabled = True
                Me.CountLabel.Text = ""

                If GetControlText(Me.FilePathTextBox) <> "" Then
                    BindColumns()
                End If

            Catch ex As Exception
                LogManager.GetInstance().WriteToLog(StringTable.TextAt18424Len40(), StringTable.TextAt4934Len38(), ex.Message)
                ' On failure the user sees the message, and the page is reset through Clear_UI.
                ShowMessageBox(FilePathTextBox, ex.Message, StringTable.TextAt4030Len36(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Clear_UI()
            Finally
                QueueCompletion = False
            End Try
        End Sub

        Private Sub DetailsButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DetailsButton.Click
            Dim _BrowseDataForm As New MetadataViewerForm

            ' The lookup is pointed at the current path and sheet before the modal metadata form
            ' uses it as its data source. The path is lower-cased, as in the DoWork read.
            objTaskSettings.Lookup.FileName = Me.FilePathTextBox.Text.ToLower()
            objTaskSettings.Lookup.SheetName = Me.SheetComboBox.Text.ToString()

            _BrowseDataForm.TotalRowCount = Me.Recordcount
            _BrowseDataForm.DataSource = objTaskSettings.Lookup

            _BrowseDataForm.ShowDialog()
            _BrowseDataForm = Nothing

            ' Repaints the host form after the modal dialog closes.
            Me.FindForm.Refresh()
        End Sub

        Private Sub ClearButton_Click(sender As Object, e As EventArgs) Handles ClearButton.Click
            Me.Clear_UI()
        End Sub

        Private Sub BatchCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles BatchCheckBox.CheckedChanged
            ' Batch handling applies only when the task type equals a value from the string table;
            ' other task types ignore the box.
            If objTaskSettings.TaskType() = StringTable.TextAt73282Len8() Then
                If BatchCheckBox.Checked Then
                    ' Ticking the box loads the batch file path, which raises TextChanged; the
                    ' read follows only when no code-driven update is running and FilePresent
                    ' agrees. Unticking clears the page unless the change came from code.
                    Me.FilePathTextBox.Text = objTaskSettings.BatchOptions.BatchFileName
                    If Not QueueCompletion And FilePresent() Then
                        Try
                            Me.ClearButton.Enabled = True
                            Me.CountLabel.Text = ""
                            BindColumns()
                        Catch ex As Exception
                            LogManager.GetInstance().WriteToLog(StringTable.TextAt18424Len40(), StringTable.TextAt3676Len90(), ex.Message)
                        Finally
                            Me.IsDirty = True
                        End Try
                    End If
                ElseIf Not QueueCompletion Then
                    Clear_UI()
                End If
                Me.IsDirty = True
                DataStrip_DisplaySettings()
            End If
        End Sub
#End Region

#Region "Initialize Page "
        ''' <summary>
        ''' Loading page
        ''' </summary>
        Public Overrides Sub Load()

            Try
                ' Screen updates for the page are suspended while controls are filled. The Finally
                ' block releases the lock and runs the base Load even if filling fails.
                App.Core.GridViewHelper.LockWindowUpdate(Me.Handle)

                SheetColumnClear()

                ' Settings are taken from the navigator, replacing those given to the constructor.
                objTaskSettings = CType(Navigator, ITaskSettingsProvider).Settings

                ' Assigning the saved path raises TextChanged only if the text differs, so the
                ' sheet combo holds items here only when that handler has just listed them.
                Me.FilePathTextBox.Text = objTaskSettings.Lookup.MetadataFile

                'binding worksheet to combo
                If objTaskSettings.Lookup.MetadataSheet <> "" AndAlso Me.SheetComboBox.Items.Count > 0 Then
                    ' FindString matches by prefix and returns -1 when nothing is found. A match
                    ' at index 0 goes to the Else branch, which selects the first sheet just the
                    ' same.
                    If Me.SheetComboBox.FindString(objTaskSettings.Lookup.MetadataSheet) > 0 Then
                        Me.SheetComboBox.Text = objTaskSettings.Lookup.MetadataSheet
                    Else
                        Me.SheetComboBox.SelectedIndex = 0
                    End If
                    Me.AddSheetButton.Enabled = True
                End If

                ' Reads the file again so the column combos are filled before the saved action and
                ' reference columns are selected below.
                If Me.FilePathTextBox.Text.Trim() <> String.Empty Then
                    BindColumns()
                End If

                objLookupSource = objTaskSettings.Lookup

                Dim _columns As DataTable = objTaskSettings.Lookup.DataSource
                ' The action panel is enabled only when a metadata file is recorded and the lookup
                ' holds a table; this overrides whatever BindColumns set from the read result.
                Me.ActionPanel.Enabled = Not (objLookupSource.MetadataFile = String.Empty OrElse _columns Is Nothing)

                'Binding Action control
                Me.ErrorCountBox.SelectedIndex = 0
                ' Each standard option maps one ItemAction to one radio button. The mixed option
                ' instead selects the saved action column, falling back to the first column if
                ' that name is no longer offered.
                If objTaskSettings.Metadata.StandardActionOption = True Then
                    If objTaskSettings.Metadata.ItemAction = ItemActionOptions.CreateNew Then
                        Me.SkipActionRadio.Checked = True
                    ElseIf objTaskSettings.Metadata.ItemAction = ItemActionOptions.Delete Then
                        Me.DeleteActionRadio.Checked = True
                    ElseIf objTaskSettings.Metadata.ItemAction = ItemActionOptions.Update Then
                        Me.UpdateActionRadio.Checked = True
                    ElseIf objTaskSettings.Metadata.ItemAction = ItemActionOptions.UpdateAll Then
                        Me.ReferenceActionRadio.Checked = True
                    End If
                ElseIf objTaskSettings.Metadata.MixedActionOption = True Then
                    Me.MixedActionRadio.Checked = True
                    SelectItem(Me.ActionColumnBox, objTaskSettings.Metadata.ActionColumn)
                End If
                If objTaskSettings.Metadata.ReferenceOption = True Then
                    ' The saved reference column is selected by exact name, or the first column if
                    ' it has gone.
                    SelectItem(Me.ReferenceColumnComboBox, objTaskSettings.Metadata.ReferenceColumn)
                End If
                'Binding Target Option
                If objTaskSettings.Metadata.CountAsError = True Then
                    ' CountAsError True selects one string-table entry and False selects the
                    ' other, overriding the index 0 default set above.
                    Me.ErrorCountBox.SelectedItem = StringTable.TextAt12386Len10()
                Else
                    Me.ErrorCountBox.SelectedItem = StringTable.TextAt27452Len14()
                End If
                'Binding Warnings Option
                If objTaskSettings.Metadata.DoesContinueWithWarnings = True Then
                    ' The check box is the inverse of DoesContinueWithWarnings: checked means the
                    ' setting is False. Save applies the same inversion, so a load and save round
                    ' trip keeps the value.
                    ContinueOnWarningCheckBox.Checked = False
                Else
                    ContinueOnWarningCheckBox.Checked = True
                End If

            Catch ex As Exception
                ' Any failure while filling is only logged, and the page still loads with whatever
                ' was set before the failure.
                LogManager.GetInstance().WriteToLog(StringTable.TextAt8030Len28(), StringTable.TextAt546Len8(), ex.Message)
            Finally
                App.Core.GridViewHelper.LockWindowUpdate(IntPtr.Zero)
                MyBase.Load()
            End Try
        End Sub

        Private Sub SelectItem(ByVal target As ComboBox, ByVal text As String)
            Try
                ' Looks for an exact, case-insensitive match; if none is found, the first item is
                ' chosen, and an empty combo is left untouched. For items Title and Code, the text
                ' code selects index 1 and the text Name selects index 0.
                Dim selectIndex As Integer = target.FindStringExact(text)
                If selectIndex < 0 Then
                    selectIndex = 0
                End If
                If target.Items.Count > 0 Then
                    target.SelectedIndex = selectIndex
                End If
            Catch ex As Exception
                LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.TextAt22594Len52(), ex.Message)
            End Try
        End Sub

        Private Sub SheetColumnClear()
            ' Both column combos are cleared and filled together, so they always offer the same
            ' list.
            ReferenceColumnComboBox.Items.Clear()
            ActionColumnBox.Items.Clear()
        End Sub

        Private Sub AddColumnItem(ByVal item As String)
            ReferenceColumnComboBox.Items.Add(item)
            ActionColumnBox.Items.Add(item)
        End Sub

        ''' <summary>
        ''' Checks the values before they are saved
        ''' </summary>
        Public Overrides Function Validate() As Boolean

            ' Checks run in order and stop at the first failure, each pointing its message at the
            ' offending control. The order is: no path; no successful read, seen through
            ' DetailsButton, which BindColumns enables only after a successful read and Clear_UI
            ' disables; mixed mode without an action column; and, unless ReferenceActionRadio is
            ' chosen, no reference column.
            If Trim(FilePathTextBox.Text) = "" Then

                ShowMessageBox(FilePathTextBox, StringTable.TextAt1896Len84(), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False

            End If

            If DetailsButton.Enabled = False Then
                ShowMessageBox(FilePathTextBox, StringTable.TextAt406Len108(), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If MixedActionRadio.Checked And ActionColumnBox.SelectedItem = String.Empty Then
                ShowMessageBox(ActionColumnBox, StringTable.TextAt73950Len104(), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            If Not ReferenceActionRadio.Checked And ReferenceColumnComboBox.SelectedItem = String.Empty Then
                ShowMessageBox(ReferenceColumnComboBox, StringTable.TextAt72404Len110(), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            Return True
        End Function

        Public Overrides Sub Save()

            Try

                ' The path is stored in both the lookup and the batch options; Setdefault ticks
                ' the batch box when these two agree.
                objTaskSettings.Lookup.MetadataFile = Me.FilePathTextBox.Text
                objTaskSettings.BatchOptions.BatchFileName = Me.FilePathTextBox.Text

                ' The sheet panel is disabled when the path is empty or lacks a listed suffix, so
                ' the sheet is saved blank in that case.
                If (Me.SheetPanel.Enabled) Then
                    objTaskSettings.Lookup.MetadataSheet = Me.SheetComboBox.Text
                    objTaskSettings.BatchOptions.BatchSheetName = Me.SheetComboBox.Text
                Else
                    objTaskSettings.Lookup.MetadataSheet = ""
                    objTaskSettings.BatchOptions.BatchSheetName = ""
                End If

                ' Each standard radio sets StandardActionOption, its own ItemAction and a blank
                ' action column. The mixed radio stores the action column and leaves ItemAction as
                ' it was.
                If UpdateActionRadio.Checked = True Then
                    objTaskSettings.Metadata.StandardActionOption = True
                    objTaskSettings.Metadata.MixedActionOption = False
                    objTaskSettings.Metadata.ItemAction = ItemActionOptions.Update
                    objTaskSettings.Metadata.ActionColumn = ""
                ElseIf SkipActionRadio.Checked = True Then
                    objTaskSettings.Metadata.StandardActionOption = True
                    objTaskSettings.Metadata.MixedActionOption = False
                    objTaskSettings.Metadata.ItemAction = ItemActionOptions.CreateNew
                    objTaskSettings.Metadata.ActionColumn = ""
                ElseIf DeleteActionRadio.Checked = True Then
                    objTaskSettings.Metadata.StandardActionOption = True
                    objTaskSettings.Metadata.MixedActionOption = False
                    objTaskSettings.Metadata.ItemAction = ItemActionOptions.Delete
                    objTaskSettings.Metadata.ActionColumn = ""
                ElseIf ReferenceActionRadio.Checked = True Then
                    objTaskSettings.Metadata.StandardActionOption = True
                    objTaskSettings.Metadata.MixedActionOption = False
                    objTaskSettings.Metadata.ItemAction = ItemActionOptions.UpdateAll
                    objTaskSettings.Metadata.ActionColumn = ""
                ElseIf MixedActionRadio.Checked = True Then
                    objTaskSettings.Metadata.MixedActionOption = True
                    objTaskSettings.Metadata.StandardActionOption = False
                    objTaskSettings.Metadata.ActionColumn = ActionColumnBox.Text
                End If

                ' A reference column is saved only if its combo is enabled and has a selection;
                ' otherwise the option is turned off and the column blanked.
                If ReferenceColumnComboBox.Enabled And Not ReferenceColumnComboBox.SelectedIndex = -1 Then
                    objTaskSettings.Metadata.ReferenceOption = True
                    objTaskSettings.Metadata.ReferenceColumn = ReferenceColumnComboBox.Text
                Else
                    objTaskSettings.Metadata.ReferenceOption = False
                    objTaskSettings.Metadata.ReferenceColumn = ""
                End If
                'Save target option
                If Me.ErrorCountBox.SelectedItem = StringTable.TextAt12386Len10() Then
                    objTaskSettings.Metadata.CountAsError = True
                Else
                    objTaskSettings.Metadata.CountAsError = False
                End If
                'Save continue with warnings option
                If ContinueOnWarningCheckBox.Checked Then
                    ' Checked maps to False, mirroring the inversion in Load.
                    objTaskSettings.Metadata.DoesContinueWithWarnings = False
                Else
                    objTaskSettings.Metadata.DoesContinueWithWarnings = True
                End If

            Catch ex As Exception
                LogManager.GetInstance().WriteToLog(StringTable.TextAt8030Len28(), StringTable.TextAt17476Len8(), ex.Message)
            Finally
                ' Runs even when saving throws, so the navigator is marked dirty and the base Save
                ' runs in every case.
                Navigator.IsDirty = True
                MyBase.Save()
            End Try
        End Sub
#End Region

#Region "User Methods"
        Private Sub BindCombo()

            ' Clearing first means a failed sheet query leaves an empty list, which the
            ' TextChanged handler then turns into a disabled combo.
            Me.SheetComboBox.Items.Clear()

            Try
                Me.SheetComboBox.Items.AddRange(App.Core.OleDbHelper.GetSheetNames(Me.FilePathTextBox.Text).ToArray)
            Catch ex As Exception
                LogManager.GetInstance().WriteToLog(StringTable.TextAt6764Len28(), StringTable.TextAt70192Len20(), ex.Message)
            End Try

        End Sub

        ''' <summary>
        ''' Reads the chosen file and sheet through the busy indicator and updates the page from the
        ''' result. The fields the DoWork handler writes (commandReset, Applicationexception and
        ''' Recordcount) are read right after Start returns. On success, the count label shows the
        ''' row count followed by a string-table suffix, the details button and action panel are
        ''' enabled, and both column combos are refilled. On failure they are disabled and the label
        ''' is emptied; the clear button is enabled either way.
        ''' </summary>
        Private Sub BindColumns()
            Dim _table As DataTable
            Dim isAbleToContinue As Boolean
            Dim columnCollection As DataColumn
            Try

                isAbleToContinue = False
                Me.Cursor = Cursors.WaitCursor
                ' Lifts any window-update lock, such as the one Load holds, so the busy indicator
                ' and the page can repaint during the read.
                App.Core.GridViewHelper.LockWindowUpdate(IntPtr.Zero)

                Me.Refresh()

                Me.BindCompleted.Start(Me, "", Nothing)

                ' A read that threw is reported to the user as information; a read that returned
                ' False without throwing shows no message.
                If Not String.IsNullOrEmpty(Applicationexception) Then
                    ShowMessageBox(FilePathTextBox, Applicationexception, GetApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                isAbleToContinue = commandReset

                Me.Refresh()
                ' Updates are locked again while the controls change, then released before the
                ' method returns.
                App.Core.GridViewHelper.LockWindowUpdate(Me.Handle)

                Me.DetailsButton.Enabled = isAbleToContinue
                Me.ClearButton.Enabled = True
                Me.ActionPanel.Enabled = isAbleToContinue

                If isAbleToContinue Then
                    Me.CountLabel.Text = CStr(Recordcount) & StringTable.TextAt70076Len14()
                Else
                    Me.CountLabel.Text = ""
                End If

                _table = Nothing

                If isAbleToContinue Then
                    _table = objTaskSettings.Lookup.DataSource

                    If _table IsNot Nothing Then

                        SheetColumnClear()
                        For Each columnCollection In _table.Columns
                            ' Two column names from the string table, compared in lower case, are
                            ' left out of both combos; every other column is offered.
                            If columnCollection.ColumnName.ToLower <> StringTable.TextAt16320Len32() And _
                                columnCollection.ColumnName.ToLower <> StringTable.TextAt5164Len16() Then
                                AddColumnItem(columnCollection.ColumnName)
                            End If
                        Next
                    End If
                End If

                Me.Cursor = Cursors.Default

                App.Core.GridViewHelper.LockWindowUpdate(IntPtr.Zero)
                Me.Refresh()

            Catch ex As Exception
                LogManager.GetInstance().WriteToLog(StringTable.TextAt8030Len28(), StringTable.TextAt69888Len38(), ex.Message)
            End Try
        End Sub

        Private Sub DataStrip_DisplaySettings()

            ' The batch panel is hidden, and the path text keeps the normal window-text colour
            ' whether or not the batch box is checked.
            Me.BatchPanel.Visible = False

            Me.FilePathTextBox.ForeColor = IIf(Me.BatchCheckBox.Checked = True, Drawing.Color.FromKnownColor(Drawing.KnownColor.WindowText), Drawing.Color.FromKnownColor(Drawing.KnownColor.WindowText))
        End Sub

        ''' <summary>
        ''' Fills the path in code with QueueCompletion raised. For an unnamed task of the batch
        ''' type, an empty lookup file falls back to the batch file name; in every other case the
        ''' lookup's metadata file is used.
        ''' </summary>
        Private Sub Setvalue()
            Try

                QueueCompletion = True

                If String.IsNullOrEmpty(objTaskSettings.TaskName) AndAlso objTaskSettings.TaskType() = StringTable.TextAt73282Len8() Then

                    If String.IsNullOrEmpty(objTaskSettings.Lookup.MetadataFile) Then
                        Me.FilePathTextBox.Text = objTaskSettings.BatchOptions.BatchFileName
                    Else
                        Me.FilePathTextBox.Text = objTaskSettings.Lookup.MetadataFile
                    End If
                Else
                    Me.FilePathTextBox.Text = objTaskSettings.Lookup.MetadataFile
                End If

            Catch ex As Exception
                LogManager.GetInstance().WriteToLog(StringTable.TextAt8030Len28(), StringTable.TextAt69260Len28(), ex.Message)
            Finally
                QueueCompletion = False
            End Try

        End Sub

        Private Sub Setdefault()
            ' Ticks the batch box when the batch file name equals the current path, ignoring case,
            ' and unticks it otherwise.
            BatchCheckBox.Checked = String.Equals(objTaskSettings.BatchOptions.BatchFileName, Me.FilePathTextBox.Text, _
                                                               StringComparison.InvariantCultureIgnoreCase)
        End Sub

        ''' <summary>
        ''' Resets the page to its empty state. Emptying the path raises TextChanged, which disables
        ''' the sheet panel and exits early.
        ''' </summary>
        Private Sub Clear_UI()
            Me.FilePathTextBox.Text = ""
            Me.DetailsButton.Enabled = False
            Me.ClearButton.Enabled = False
            Me.SheetComboBox.Items.Clear()
            Me.ActionPanel.Enabled = False
            Me.CountLabel.Text = ""
            Me.BatchCheckBox.Checked = False
            Me.IsDirty = True
            Me.Result_Clear()
        End Sub

#End Region

#Region "Delegate"
        Private Sub Recordcount_UserObject(ByVal sender As Object, ByVal e As ActionEventArgs) Handles BindCompleted.DoWork
            ' Runs as the busy indicator's work. The outcome fields are reset first, so a failure
            ' never leaves an earlier success behind. An exception becomes commandReset False plus
            ' its message instead of propagating, and cancel is enabled only while the read runs.
            commandReset = False
            Applicationexception = String.Empty
            Try
                Me.BindCompleted.UpdateStatus(StringTable.TextAt68834Len44())
                Me.BindCompleted.SetCancelEnabled(True)
                ' The path is lower-cased, as for the details form; Recordcount is passed along
                ' and later displayed as the row count.
                commandReset = objTaskSettings.Lookup.Read(Me.FilePathTextBox.Text.ToLower(), Me.SheetComboBox.Text.ToString(), Me.Recordcount)
            Catch ex As Exception
                commandReset = False
                Applicationexception = ex.Message
            Finally
                Me.BindCompleted.SetCancelEnabled(False)
            End Try
        End Sub
#End Region

#Region "Context Menu"

        Private Sub MenuButton_Click(sender As Object, e As EventArgs) Handles MenuButton.Click
            ' Opens the context menu just under the button's lower-left corner.
            Me.ContextMenu.Show(MenuButton, New Point(0, MenuButton.Height))
        End Sub

        Private Sub OpenTemplateItem_Click(sender As Object, e As EventArgs) Handles OpenTemplateItem.Click
            Dim ReadStream As Stream = Nothing
            Dim WriteStream As FileStream = Nothing
            Dim InputStream As StreamReader = Nothing
            Dim InputStreamString As String = Nothing
            Dim SW As StreamWriter = Nothing
            Try
                ' Copies a text resource embedded in the assembly to a fixed file name in the data
                ' folder, creating the folder first, then hands that path to Process.Start so the
                ' system opens it. Nothing happens if the resource is missing, and failures are
                ' logged.
                ReadStream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(StringTable.TextAt68036Len92())
                If ReadStream IsNot Nothing Then
                    If Not Directory.Exists(App.Core.ActivityLogStore.GetDataPath()) Then
                        Directory.CreateDirectory(App.Core.ActivityLogStore.GetDataPath())
                    End If
                    WriteStream = New FileStream(App.Core.ActivityLogStore.GetDataPath() & StringTable.TextAt65792Len54(), FileMode.OpenOrCreate, FileAccess.ReadWrite)
                    InputStream = New StreamReader(ReadStream)
                    InputStreamString = InputStream.ReadToEnd()
                    SW = New StreamWriter(WriteStream)
                    SW.Write(InputStreamString)
                    If SW IsNot Nothing Then
                        ' Flushed before Process.Start so the file being opened already holds the
                        ' content.
                        SW.Flush()
                    End If
                    Process.Start(App.Core.ActivityLogStore.GetDataPath() & StringTable.TextAt65792Len54())
                End If

            Catch ex As Exception
                LogManager.GetInstance().WriteToLog(StringTable.TextAt29970Len36(), StringTable.TextAt55692Len36(), ex)
            Finally
                ' Streams are closed on every path; closing the writer also closes the file stream
                ' beneath it.
                If ReadStream IsNot Nothing Then
                    ReadStream.Close()
                    ReadStream.Dispose()
                    ReadStream = Nothing
                End If
                If SW IsNot Nothing Then
                    SW.Flush()
                    SW.Close()
                End If
            End Try
        End Sub

        Private Sub SaveTemplateItem_Click(sender As Object, e As EventArgs) Handles SaveTemplateItem.Click
            Dim ReadStream As Stream = Nothing
            Dim WriteStream As FileStream = Nothing
            Dim InputStream As BinaryReader = Nothing
            Dim InputStreamString As String = Nothing
            Dim OutputStream As BinaryWriter = Nothing

            Try
                ' Copies a binary resource byte for byte instead of as text, so non-text content
                ' is kept intact. The buffer holds 4097 bytes because a VB array bound is its last
                ' index. A 10000-byte resource is written as 4097, 4097 and 1806 bytes, and a read
                ' returning 0 ends the loop.
                ReadStream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(StringTable.TextAt65236Len122())
                If ReadStream IsNot Nothing Then
                    If Not Directory.Exists(App.Core.ActivityLogStore.GetDataPath()) Then
                        Directory.CreateDirectory(App.Core.ActivityLogStore.GetDataPath())
                    End If
                    WriteStream = New FileStream(App.Core.ActivityLogStore.GetDataPath() & StringTable.TextAt63930Len56(), FileMode.OpenOrCreate, FileAccess.ReadWrite)
                    OutputStream = New BinaryWriter(WriteStream)
                    If OutputStream IsNot Nothing Then
                        Dim ByteArray As Byte() = New Byte(4096) {}
                        Dim bytesRead As Integer = ReadStream.Read(ByteArray, 0, ByteArray.Length)
                        While bytesRead > 0
                            OutputStream.Write(ByteArray, 0, bytesRead)
                            ' Only bytesRead bytes are written, so clearing the buffer does not
                            ' change the output.
                            Array.Clear(ByteArray, 0, ByteArray.Length)
                            bytesRead = ReadStream.Read(ByteArray, 0, ByteArray.Length)
                        End While
                    End If
                    If OutputStream IsNot Nothing Then
                        OutputStream.Flush()
                    End If
                    Process.Start(App.Core.ActivityLogStore.GetDataPath() & StringTable.TextAt63930Len56())
                End If

            Catch ex As Exception
                LogManager.GetInstance().WriteToLog(StringTable.TextAt29970Len36(), StringTable.TextAt55692Len36(), ex)

            Finally
                If ReadStream IsNot Nothing Then
                    ReadStream.Close()
                    ReadStream.Dispose()
                    ReadStream = Nothing
                End If
                If OutputStream IsNot Nothing Then
                    OutputStream.Flush()
                    OutputStream.Close()
                End If
            End Try
        End Sub

        Private Sub AddSheetButton_Click(sender As Object, e As EventArgs) Handles AddSheetButton.Click
            Dim Provider_Check As String = String.Empty
            ' InputBox returns an empty string when cancelled or left blank, so nothing is added
            ' then, and a name already in the list is ignored. A new name is appended, selected
            ' and read at once.
            Provider_Check = InputBox(StringTable.TextAt62808Len32(), StringTable.TextAt62240Len38(), "", -1, -1)
            If Not String.IsNullOrEmpty(Provider_Check) And Not Me.SheetComboBox.Items.Contains(Provider_Check) Then
                Dim s As Int32 = Me.SheetComboBox.Items.Add(Provider_Check)
                Me.SheetComboBox.SelectedIndex = s
                BindColumns()
            End If
        End Sub
#End Region

#Region "Radio Button"
        Private Sub ActionRadio_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
          ReferenceActionRadio.CheckedChanged, UpdateActionRadio.CheckedChanged, _
          MixedActionRadio.CheckedChanged, DeleteActionRadio.CheckedChanged, SkipActionRadio.CheckedChanged
            ' Every radio in the group raises this, both the one turning off and the one turning
            ' on; the action column can be chosen only in mixed mode.
            Me.ActionColumnBox.Enabled = MixedActionRadio.Checked

            If ReferenceActionRadio.Checked Then
                Me.Result_Clear()
            End If
        End Sub

        Private Sub ActionColumnBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ActionColumnBox.SelectedIndexChanged
            ' Any column choice marks the page as changed and clears earlier results.
            Me.IsDirty = True
            Me.Result_Clear()
        End Sub

        Private Sub ReferenceColumnComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ReferenceColumnComboBox.SelectedIndexChanged
            Me.IsDirty = True
            Me.Result_Clear()
        End Sub
#End Region
    End Class
End Namespace
