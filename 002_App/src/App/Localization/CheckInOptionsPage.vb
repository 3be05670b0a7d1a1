' Wizard page for viewing and editing a task's check-in settings: what to do with files a user has
' checked out, whether to suppress versions, and where the check-in comment comes from. Load
' copies values from the task's FileOptions into the radio buttons and fills the comment combo
' from the lookup data table's columns. Save writes the radio and text state back into the same
' FileOptions object. The task must be supplied through the constructor before Load or Save runs.
' The navigation properties decide which buttons are available from the navigator's previous and
' next view names, and the browse button opens a comment editor seeded with user and task tokens.
Imports Pelvera.Office.Application.UI
Imports Pelvera.SPListM.Updating.Model
Imports Logging
Imports Application2
Imports Wizard

Namespace App.Localization

    ''' <summary>
    ''' Class which represents the check in options page
    ''' </summary>
    Partial Friend Class CheckInOptionsPage
        Inherits WizardPageBase
        Implements NavigationInformation

#Region "Private Members"

        ''' <summary>
        ''' Task whose FileOptions Load reads and Save writes; only the constructor sets it.
        ''' </summary>
        Private m_Task As TaskSettings
        ''' <summary>
        ''' Taken from the task in Load; the columns of its DataSource become the choices for
        ''' metadata comments.
        ''' </summary>
        Private m_Lookup As LookupDataFile

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <param name="name">String containing view name</param>
        Friend Sub New(ByVal name As String, ByVal task As TaskSettings)
            MyBase.New(name)
            m_Task = task
            ' This call is required by the Windows Form Designer.
            InitializeComponent()
        End Sub

#End Region

#Region "Event Handlers"

        ''' <summary>
        ''' Overridden method to handle the load
        ''' </summary>
        Public Overrides Sub Load()

            MyBase.Load()

            Try
                App.Core.GridViewHelper.LockWindowUpdate(Me.Handle)
                m_Lookup = m_Task.Lookup
                Dim dt As DataTable
                dt = m_Lookup.DataSource
                ' Clearing first stops a repeated Load from adding the same column names twice.
                CommentComboBox.Items.Clear()
                ' The combo is filled only when the lookup names a metadata file; otherwise it
                ' stays empty, and SelectItem below leaves it unselected.
                If m_Lookup.MetadataFile <> String.Empty Then

                    If Not dt Is Nothing Then
                        For Each _Column As DataColumn In dt.Columns
                            ' Column names are lower-cased and compared with two fixed texts; a
                            ' match with either is left out, and every other column is added in
                            ' table order.
                            If (_Column.ColumnName.ToLower <> StringTable.TextAt5164Len16()) And (_Column.ColumnName.ToLower <> StringTable.TextAt16320Len32()) Then
                                CommentComboBox.Items.Add(_Column.ColumnName)
                            End If
                        Next

                        ' Picks the first column by default so a non-empty combo never starts with
                        ' no selection.
                        If CommentComboBox.Items.Count > 0 Then
                            CommentComboBox.SelectedIndex = 0
                        End If
                    End If
                End If

            Catch exp As Exception
                ' A failure while reading the lookup is logged and swallowed, so the radio buttons
                ' below are still set from the task.
                LogManager.GetInstance().WriteToLog(StringTable.ReadText17862Of42(), StringTable.TextAt546Len8(), exp.Message)
            End Try

            ' Load always sets the existing-file option to DontOverwrite; no control on this page
            ' changes it, and Save leaves it as is.
            m_Task.FileOptions.Option = FileOptions.ExistingFileSettingsOptions.DontOverwrite

            If m_Task.FileOptions.VersionSuppressRequired Then
                SuppressVersionRadio.Checked = True
            Else
                KeepVersionRadio.Checked = True
            End If


            ' The pairing is CheckIn to KeepCheckedOutRadio, Overwrite to UndoCheckOutRadio, and
            ' LeaveAsIs to CheckInChangesRadio; Save uses the same pairing in reverse, so the two
            ' must be changed together. Any other value checks none of these radios.
            Select Case m_Task.FileOptions.UserCheckedOutAction
                Case FileOptions.CheckedOutUserOptions.CheckIn
                    KeepCheckedOutRadio.Checked = True
                Case FileOptions.CheckedOutUserOptions.Overwrite
                    UndoCheckOutRadio.Checked = True
                Case FileOptions.CheckedOutUserOptions.LeaveAsIs
                    CheckInChangesRadio.Checked = True
            End Select

            ' Checking a comment radio raises New_check_CheckedChanged, which sets the enabled
            ' state of the text box, browse button and combo to match.
            Select Case m_Task.FileOptions.DefaultCheckInCommentOption
                Case CheckInCommentOptions.Default
                    NoCommentRadio.Checked = True
                    BrowseCommentButton.Enabled = False
                Case CheckInCommentOptions.Specified
                    CustomCommentRadio.Checked = True
                    BrowseCommentButton.Enabled = True
                    CustomCommentTextBox.Text = m_Task.FileOptions.CheckInComments
                Case CheckInCommentOptions.FromMetadata
                    ComboCommentRadio.Checked = True
                    ' The stored value is a column name; SelectItem looks for an exact match and
                    ' falls back to index 0, so a stored "Notes" missing from a combo of [A, B]
                    ' selects A.
                    CommentComboBox.Text = m_Task.FileOptions.CheckInComments
                    SelectItem(CommentComboBox, m_Task.FileOptions.CheckInComments)
            End Select

            ' Marks the page dirty once loading is finished, whether or not any radio fired a
            ' change event.
            Me.IsDirty = True

        End Sub

        ''' <summary>
        ''' Overridden method to handle the save
        ''' </summary>
        Public Overrides Sub Save()

            MyBase.Save()

            ' The branches are checked in order; if no radio is checked, the result is LeaveAsIs,
            ' the same as CheckInChangesRadio.
            If KeepCheckedOutRadio.Checked Then
                m_Task.FileOptions.UserCheckedOutAction = FileOptions.CheckedOutUserOptions.CheckIn
            ElseIf UndoCheckOutRadio.Checked Then
                m_Task.FileOptions.UserCheckedOutAction = FileOptions.CheckedOutUserOptions.Overwrite
            ElseIf CheckInChangesRadio.Checked Then
                m_Task.FileOptions.UserCheckedOutAction = FileOptions.CheckedOutUserOptions.LeaveAsIs
            Else
                m_Task.FileOptions.UserCheckedOutAction = FileOptions.CheckedOutUserOptions.LeaveAsIs
            End If

            ' Suppression is on whenever KeepVersionRadio is not checked, including when neither
            ' version radio is checked.
            If KeepVersionRadio.Checked = True Then
                m_Task.FileOptions.VersionSuppressRequired = False
            Else
                m_Task.FileOptions.VersionSuppressRequired = True
            End If

            ' Default clears the stored comment, Specified stores the typed text, and any other
            ' state stores the selected column name as the metadata comment source.
            If NoCommentRadio.Checked Then
                m_Task.FileOptions.DefaultCheckInCommentOption = CheckInCommentOptions.Default
                m_Task.FileOptions.CheckInComments = ""
            ElseIf CustomCommentRadio.Checked Then
                m_Task.FileOptions.DefaultCheckInCommentOption = CheckInCommentOptions.Specified
                m_Task.FileOptions.CheckInComments = CustomCommentTextBox.Text
            Else
                m_Task.FileOptions.DefaultCheckInCommentOption = CheckInCommentOptions.FromMetadata
                m_Task.FileOptions.CheckInComments = CStr(CommentComboBox.SelectedItem)
            End If
        End Sub

        ''' <summary>
        ''' Method to handle the check changed of radio button
        ''' </summary>
        Private Sub RadioButtonCheckChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeepVersionRadio.CheckedChanged, SuppressVersionRadio.CheckedChanged, _
                                                                                                                CheckInChangesRadio.CheckedChanged, KeepCheckedOutRadio.CheckedChanged, UndoCheckOutRadio.CheckedChanged

            ' A change to any version or checked-out choice marks the page as changed.
            Me.IsDirty = True

        End Sub

        ''' <summary>
        ''' Method to handle the text change 
        ''' </summary>
        Private Sub CommentTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

            Me.IsDirty = True

        End Sub

        ''' <summary>
        ''' Method which returns boolean to indicate whether back button should be displayed 
        ''' </summary>
        Public ReadOnly Property SupportsBack() As Boolean Implements NavigationInformation.SupportsBack
            Get
                ' Back is offered only when the navigator has a previous view.
                Return Navigator.PreviousViewName <> String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Method which returns boolen specifying whether cancel button should be clickable
        ''' </summary>
        ''' <value>True</value>
        ''' <returns>True</returns>
        Public ReadOnly Property SupportsCancel() As Boolean Implements NavigationInformation.SupportsCancel
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Method which specifies whether finish button should be enabled
        ''' </summary>
        Public ReadOnly Property SupportsFinish() As Boolean Implements NavigationInformation.SupportsFinish
            Get
                ' Finish and Next exclude each other: Finish is offered when there is no next
                ' view, and Next otherwise.
                Return Navigator.NextViewName = String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Method which specifies whether next button should be enabled
        ''' </summary>
        Public ReadOnly Property SupportsNext() As Boolean Implements NavigationInformation.SupportsNext
            Get
                Return Navigator.NextViewName <> String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Method which specifies whether validation should be done on back 
        ''' </summary>
        Public ReadOnly Property ValidateOnBack() As Boolean Implements NavigationInformation.ValidateOnBack
            Get
                ' Moving back does not validate this page.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Method which handles the change of check state of the comment options
        ''' </summary>
        Private Sub New_check_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomCommentRadio.CheckedChanged, NoCommentRadio.CheckedChanged, ComboCommentRadio.CheckedChanged
            ' Only the control that belongs to the checked comment radio is enabled; the browse
            ' button follows the custom text option.
            CustomCommentTextBox.Enabled = CustomCommentRadio.Checked
            BrowseCommentButton.Enabled = CustomCommentRadio.Checked
            CommentComboBox.Enabled = ComboCommentRadio.Checked
            Me.IsDirty = True
            DSCAutoscroll()
        End Sub

        ''' <summary>
        ''' Finds itemText with FindStringExact (exact text, ignoring case). A result of -1 becomes
        ''' index 0. An empty combo is left untouched, and any exception is logged rather than
        ''' raised.
        ''' </summary>
        Private Sub SelectItem(ByVal sender As ComboBox, ByVal itemText As String)
            Try
                Dim itemIndex As Integer
                itemIndex = sender.FindStringExact(itemText)
                If itemIndex < 0 Then
                    itemIndex = 0
                End If
                If sender.Items.Count > 0 Then
                    sender.SelectedIndex = itemIndex
                End If
            Catch ex As Exception
                LogManager.GetInstance().WriteToLog(StringTable.ReadText15920Of30(), StringTable.ReadText15420Of20(), ex.Message)
            End Try
        End Sub

#End Region

#Region "Private Methods"

        ''' <summary>
        ''' Method to handle the browse comment button click
        ''' </summary>
        Private Sub BrowseCommentButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseCommentButton.Click

            Dim commentEditor As CommentEditorDialog = Nothing
            Dim metadataTokens As Dictionary(Of String, String)

            Try

                metadataTokens = New Dictionary(Of String, String)
                ' The user token uses the destination site's user context name when it has one,
                ' and otherwise the current user's name from My.User.
                If Not String.IsNullOrEmpty(m_Task.DestinationSite.UserContextName) Then
                    metadataTokens.Add(StringTable.ReadText5490Of18(), m_Task.DestinationSite.UserContextName)
                Else
                    metadataTokens.Add(StringTable.ReadText5490Of18(), Global.My.User.Name)
                End If
                ' The task-name token falls back to a fixed default text when the task has no
                ' name.
                If Not String.IsNullOrEmpty(m_Task.TaskName) Then
                    metadataTokens.Add(StringTable.TextAt4196Len18(), m_Task.TaskName)
                Else
                    metadataTokens.Add(StringTable.TextAt4196Len18(), StringTable.ReadText33074Of16())
                End If
                ' The editor starts from the current custom comment text, so earlier edits are
                ' kept across openings.
                commentEditor = New CommentEditorDialog(StringTable.ReadText32916Of124(), CustomCommentTextBox.Text, metadataTokens)
                commentEditor.SetValidation(True)
                commentEditor.Text = StringTable.ReadText30778Of34()
                commentEditor.CreateParameters(StringTable.ReadText20462Of10(), StringTable.ReadText30186Of24())
                commentEditor.SetMacroFieldParenthesis(MacroFieldParenthesis.Locale)
                ' Only OK replaces the text box with the edited expression; cancelling leaves the
                ' comment as it was.
                If commentEditor.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    CustomCommentTextBox.Text = commentEditor.UpdatedExpression()
                End If
            Catch exp As Exception
                LogManager.GetInstance().WriteToLog(StringTable.ReadText15270Of34(), StringTable.ReadText20454Of44(), exp.Message)
            Finally
                ' Runs whether setup or ShowDialog succeeded or threw; the null check covers a
                ' failure before the dialog was created.
                metadataTokens = Nothing
                If Not commentEditor Is Nothing Then
                    commentEditor.Dispose()
                    commentEditor = Nothing
                End If
            End Try
        End Sub


#End Region
    End Class


End Namespace
