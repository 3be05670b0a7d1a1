' Lets the user choose, separately for folders and files, how seven metadata fields are filled:
' created date, modified date, created by, modified by, content type, approval status and approver
' comments. Choices are read from and written to the Metadata part of the TaskSettings passed to
' the constructor. Load fills five column-picker combo boxes with the column names of the lookup
' data table, then builds a fourteen-row list where each row's second column names its current
' option. Selecting a row runs GetValue, which shows one editor panel and loads it from the
' settings; Apply runs UpdateValues, which writes that panel back and refreshes the row and the
' status label. Radio changes set IsDirty, and moving focus from a panel back to the list can
' prompt to apply pending edits first. Folder and file rows share the same text, so the code tells
' them apart by list index throughout.
Imports Pelvera.SPListM.Updating.Model

Namespace App.Localization
''' <summary>
''' Wizard page that works on one TaskSettings instance and implements the navigation contract, so
''' the wizard host can ask this page which buttons to offer.
''' </summary>
Public Class MetadataOptionsPage
    Implements Wizard.NavigationInformation

    ''' <summary>
    ''' Settings passed in by the constructor. Every Get method reads from settings.Metadata to load
    ''' a panel, and every Update method writes the user's choice back into settings.Metadata.
    ''' </summary>
    Private settings As TaskSettings = Nothing
    Private metadata As Object
    ''' <summary>
    ''' Typed as Object, so Load's read of MetadataFile on it is late-bound and resolved only at run
    ''' time against whatever object settings.Lookup holds.
    ''' </summary>
    Private lookup As Object
    ''' <summary>
    ''' Row that GetValue last loaded into an editor panel. UpdateValues writes to this row rather
    ''' than to the current selection, so an apply always lands on the row whose values the panel
    ''' shows. It stays Nothing until the first selection is loaded.
    ''' </summary>
    Dim selectedItem As ListViewItem = Nothing

    ''' <summary>
    ''' Keeps the settings reference and builds the designer controls. The list is not filled here;
    ''' that happens in Load, which reads the lookup table and then calls PopulateControls.
    ''' </summary>
    Friend Sub New(ByVal title As String, ByVal settings As TaskSettings)
        MyBase.New(title)
        Me.settings = settings
        Me.InitializeComponent()
    End Sub
#Region "IHasNavigateControls"

    ''' <summary>
    ''' Back is offered only when the navigator names a previous view, so on the first page of the
    ''' wizard the button is not offered.
    ''' </summary>
    Public ReadOnly Property SupportsBack() As Boolean Implements Wizard.NavigationInformation.SupportsBack
        Get
            Return Not Navigator.PreviousViewName = String.Empty
        End Get
    End Property

    Public ReadOnly Property SupportsCancel() As Boolean Implements Wizard.NavigationInformation.SupportsCancel
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Finish and Next are complementary. Finish is offered exactly when the navigator names no
    ''' next view, and Next is offered whenever it does, so exactly one of the two is offered.
    ''' </summary>
    Public ReadOnly Property SupportsFinish() As Boolean Implements Wizard.NavigationInformation.SupportsFinish
        Get
            Return Navigator.NextViewName = String.Empty
        End Get
    End Property

    Public ReadOnly Property SupportsNext() As Boolean Implements Wizard.NavigationInformation.SupportsNext
        Get
            Return Not Navigator.NextViewName = String.Empty
        End Get
    End Property

    Public ReadOnly Property ValidateOnBack() As Boolean Implements Wizard.NavigationInformation.ValidateOnBack
        Get
            Return False
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Returns False only when the list has focus, the page is dirty and the user answers Yes to
    ''' the prompt. That answer also clears IsDirty. Every other path returns True, meaning nothing
    ''' is to be applied. This includes an exception such as calling Equals on a null ActiveControl.
    ''' </summary>
    Private Function UnsavedChanges() As Boolean
        ' Starts as True, so pending edits are never applied unless the user explicitly agrees.
        Dim shouldCancel As Boolean = True
        Try
            If Me.ActiveControl.Equals(FieldList) Then
                If IsDirty Then
                    If MessageBox.Show(StringTable.ReadText15656Of88(), GetApplicationTitle(), MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                        IsDirty = False
                        shouldCancel = False
                    End If
                End If
            End If
        Catch ex As Exception
            ' A failure counts as not agreeing, so Panel_Validating writes nothing.
            shouldCancel = True
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText14666Of26(), ex.Message)
        End Try
        Return shouldCancel
    End Function
#Region "Methods"

    ''' <summary>
    ''' Rebuilds the field list from nothing. It creates a folder row and a file row for each of
    ''' seven fields, groups them, and adds them to FieldList in a fixed order. That order gives
    ''' every row the index that GetValue and the Update methods hard-code. Each row's second column
    ''' is filled from the current settings.
    ''' </summary>
    Private Sub PopulateControls()
        Try
            ' Clearing first means a repeated Load does not duplicate rows.
            FieldList.Items.Clear()
            FieldList.SmallImageList = IconList
            ' Each field gets a folder row with image index 0 and a file row with image index 1,
            ' both with the same text. Only the icon and the list position tell them apart.
            Dim FolderCreatedDateItem As New ListViewItem(StringTable.TextAt4684Len24(), 0) : Dim FileCreatedDateItem As New ListViewItem(StringTable.TextAt4684Len24(), 1)
            Dim FolderModifiedDateItem As New ListViewItem(StringTable.TextAt1354Len26(), 0) : Dim FileModifiedDateItem As New ListViewItem(StringTable.TextAt1354Len26(), 1)
            Dim FolderCreatedByItem As New ListViewItem(StringTable.TextAt27874Len20(), 0) : Dim FileCreatedByItem As New ListViewItem(StringTable.TextAt27874Len20(), 1)
            Dim FolderModifiedByItem As New ListViewItem(StringTable.TextAt64574Len22(), 0) : Dim FileModifiedByItem As New ListViewItem(StringTable.TextAt64574Len22(), 1)
            Dim FolderContentTypeItem As New ListViewItem(StringTable.ReadText19214Of24(), 0) : Dim FileContentTypeItem As New ListViewItem(StringTable.ReadText19214Of24(), 1)
            Dim FolderApprovalItem As New ListViewItem(StringTable.ReadText65486Of46(), 0) : Dim FileApprovalItem As New ListViewItem(StringTable.ReadText65486Of46(), 1)
            Dim FolderCommentsItem As New ListViewItem(StringTable.ReadText5736Of34(), 0) : Dim FileCommentsItem As New ListViewItem(StringTable.ReadText5736Of34(), 1)
            ' The two groups only affect how the list is displayed. Row positions come from the
            ' order of FieldList.Items.Add below, not from the group the row belongs to.
            Dim folders As New ListViewGroup(StringTable.ReadText1980Of12())
            Dim files As New ListViewGroup(StringTable.ReadText118Of8())
            FieldList.View = View.Details
            ' Group membership is set before the rows join the list. The indexes used elsewhere
            ' still depend only on the Add order further down.
            folders.Items.Add(FolderCreatedDateItem)
            folders.Items.Add(FolderModifiedDateItem)
            folders.Items.Add(FolderCreatedByItem)
            folders.Items.Add(FolderModifiedByItem)
            folders.Items.Add(FolderContentTypeItem)
            folders.Items.Add(FolderApprovalItem)
            folders.Items.Add(FolderCommentsItem)

            files.Items.Add(FileCreatedDateItem)
            files.Items.Add(FileModifiedDateItem)
            files.Items.Add(FileCreatedByItem)
            files.Items.Add(FileModifiedByItem)
            files.Items.Add(FileContentTypeItem)
            files.Items.Add(FileApprovalItem)
            files.Items.Add(FileCommentsItem)

            FieldList.Groups.Add(folders)
            FieldList.Groups.Add(files)

            FolderCreatedDateItem.Selected = True

            ' The Add order fixes the indexes the rest of the class relies on. Folder rows are 0
            ' created date, 1 modified date, 2 created by, 3 modified by, 4 content type, 5
            ' approval and 6 comments. The same seven file rows follow at 7 to 13. Each Populate
            ' call adds subitem 1, which the Update methods later overwrite in place.
            FieldList.Items.Add(FolderCreatedDateItem)
            PopulateDateColumn(FolderCreatedDateItem, Me.settings.Metadata.FolderCreatedDateOptions)
            FieldList.Items.Add(FolderModifiedDateItem)
            PopulateDateColumn(FolderModifiedDateItem, Me.settings.Metadata.FolderModifiedDateOptions)
            FieldList.Items.Add(FolderCreatedByItem)
            PopulateUserColumn(FolderCreatedByItem, Me.settings.Metadata.FolderCreatedByOptions)

            FieldList.Items.Add(FolderModifiedByItem)
            PopulateUserColumn(FolderModifiedByItem, Me.settings.Metadata.FolderModifiedByOptions)

            FieldList.Items.Add(FolderContentTypeItem)
            PopulateContentColumn(FolderContentTypeItem, Me.settings.Metadata.FolderContentTypeOption)
            FieldList.Items.Add(FolderApprovalItem)
            ' The folder approval row sits at index 5. UpdateApproval reaches the folder comments
            ' row right after it by the fixed index 6.
            PopulateApprovalColumn(FolderApprovalItem, Me.settings.Metadata.FolderContentApprovalStatus)

            FieldList.Items.Add(FolderCommentsItem)
            PopulateApproverCommentsColumn(FolderCommentsItem, Me.settings.Metadata.FolderApproverCommentsOption)

            ' File rows start at index 7. GetValue treats any row whose text matches a field but
            ' whose index is not the folder index as the file row.
            FieldList.Items.Add(FileCreatedDateItem)
            PopulateDateColumn(FileCreatedDateItem, Me.settings.Metadata.FileCreatedDateOptions)

            FieldList.Items.Add(FileModifiedDateItem)
            PopulateDateColumn(FileModifiedDateItem, Me.settings.Metadata.FileModifiedDateOptions)

            FieldList.Items.Add(FileCreatedByItem)
            PopulateUserColumn(FileCreatedByItem, Me.settings.Metadata.FileCreatedByOptions)

            FieldList.Items.Add(FileModifiedByItem)
            PopulateUserColumn(FileModifiedByItem, Me.settings.Metadata.FileModifiedByOptions)

            FieldList.Items.Add(FileContentTypeItem)
            PopulateContentColumn(FileContentTypeItem, Me.settings.Metadata.FileContentTypeOption)

            ' The file approval row lands at index 12 and the file comments row after it at 13,
            ' which is the index UpdateApproval uses when it resets file comments.
            FieldList.Items.Add(FileApprovalItem)
            PopulateApprovalColumn(FileApprovalItem, Me.settings.Metadata.FileContentApprovalStatus)

            FieldList.Items.Add(FileCommentsItem)
            PopulateApproverCommentsColumn(FileCommentsItem, Me.settings.Metadata.FileApproverCommentsOption)
        Catch ex As Exception
            ' Any failure while building the list is logged and the page keeps whatever rows were
            ' added before the error.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText13218Of44(), ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds the second-column label for a date option. The labels for None, UseSpecifiedValue and
    ''' MetadataFileColumn are the same strings the user column uses, and MetadataFileColumn's label
    ''' is shared by every field type. A value outside the four listed cases adds no subitem.
    ''' </summary>
    Private Sub PopulateDateColumn(ByVal item As ListViewItem, ByVal option1 As SystemDateUpdateOptions)
        Try
            Select Case option1
                Case SystemDateUpdateOptions.None
                    item.SubItems.Add(StringTable.ReadText12478Of44())
                Case SystemDateUpdateOptions.UseSpecifiedValue
                    item.SubItems.Add(StringTable.ReadText11808Of38())
                Case SystemDateUpdateOptions.MetadataFileColumn
                    item.SubItems.Add(StringTable.ReadText52274Of56())
                Case SystemDateUpdateOptions.SharePointColumn
                    item.SubItems.Add(StringTable.ReadText46018Of68())
            End Select
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText11016Of46(), ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Works like the date mapping, except that SharePointColumn uses its own user-specific label
    ''' instead of the date one.
    ''' </summary>
    Private Sub PopulateUserColumn(ByVal item As ListViewItem, ByVal option1 As SystemUserUpdateOptions)
        Try
            Select Case option1
                Case SystemUserUpdateOptions.None
                    item.SubItems.Add(StringTable.ReadText12478Of44())
                Case SystemUserUpdateOptions.UseSpecifiedValue
                    item.SubItems.Add(StringTable.ReadText11808Of38())
                Case SystemUserUpdateOptions.MetadataFileColumn
                    item.SubItems.Add(StringTable.ReadText52274Of56())
                Case SystemUserUpdateOptions.SharePointColumn
                    item.SubItems.Add(StringTable.ReadText42954Of78())
            End Select
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText10154Of46(), ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Content type has three options. UseDefault has its own label, while Specified and
    ''' FromMetadata reuse the shared specified-value and metadata-column labels used by the date
    ''' and user rows.
    ''' </summary>
    Private Sub PopulateContentColumn(ByVal item As ListViewItem, ByVal option1 As ContentTypeOptions)
        Try
            Select Case option1
                Case ContentTypeOptions.UseDefault
                    item.SubItems.Add(StringTable.ReadText38100Of48())
                Case ContentTypeOptions.Specified
                    item.SubItems.Add(StringTable.ReadText11808Of38())
                Case ContentTypeOptions.FromMetadata
                    item.SubItems.Add(StringTable.ReadText52274Of56())
            End Select
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText9472Of48(), ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' None gets its own label and MetadataFileColumn gets the shared column label. Every fixed
    ''' status falls to Case Else and shows the specified-value label. The actual status (Approved,
    ''' Rejected, Draft, Pending or Scheduled) is shown only in the status label once the row is
    ''' opened.
    ''' </summary>
    Private Sub PopulateApprovalColumn(ByVal item As ListViewItem, ByVal option1 As ContentApprovalStatusOptions)
        Try
            Select Case option1
                Case ContentApprovalStatusOptions.None
                    item.SubItems.Add(StringTable.ReadText65998Of54())
                Case ContentApprovalStatusOptions.MetadataFileColumn
                    item.SubItems.Add(StringTable.ReadText52274Of56())
                Case Else
                    item.SubItems.Add(StringTable.ReadText11808Of38())
            End Select
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText8586Of54(), ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' None gets its own comments label and MetadataFileColumn the shared column label.
    ''' SetSpecifiedComments is reached through Case Else and shows the specified-value label.
    ''' </summary>
    Private Sub PopulateApproverCommentsColumn(ByVal item As ListViewItem, ByVal option1 As ApproverCommentOptions)
        Try
            Select Case option1
                Case ApproverCommentOptions.None
                    item.SubItems.Add(StringTable.ReadText23416Of58())
                Case ApproverCommentOptions.MetadataFileColumn
                    item.SubItems.Add(StringTable.ReadText52274Of56())
                Case Else
                    item.SubItems.Add(StringTable.ReadText11808Of38())
            End Select
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText6202Of56(), ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the column combo boxes from the lookup table, then rebuilds the list. The inner Try
    ''' means a failure while reading the data source or its columns is logged but does not stop
    ''' PopulateControls, so the list still appears, possibly with empty combos.
    ''' </summary>
    Public Overrides Sub Load()
        Try
            Me.lookup = settings.Lookup
            Me.metadata = settings.Metadata
            Dim contentTable As DataTable
            Try
                ' The lookup's DataSource is expected to be a DataTable whose column names become
                ' the choices for every from-column option.
                contentTable = settings.Lookup.DataSource
                ' The combos are cleared before the check below. When no metadata file is named or
                ' there is no table, all five combos end up empty instead of keeping columns from
                ' an earlier Load.
                ClearComboBoxesItems()
                ' Both a named metadata file and a data table are required. Otherwise no column
                ' choices are offered, and SetComboValue later leaves the combos without a
                ' selection.
                If Not Me.lookup.MetadataFile = String.Empty AndAlso Not contentTable Is Nothing Then
                    Dim col As DataColumn
                    For Each col In contentTable.Columns
                        ' Every column except one name, compared in lower case, is added to all
                        ' five combos in the table's column order. The five combos therefore
                        ' always hold the same list.
                        If col.ColumnName.ToLower <> StringTable.TextAt5164Len16() Then AddTOCombobox(col.ColumnName)
                    Next
                End If
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.TextAt546Len8(), ex.Message)
            End Try
            ' Runs after the combos are filled, even when filling them failed.
            PopulateControls()
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.TextAt546Len8(), ex.Message)
        End Try
    End Sub

    Private Sub FieldList_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles FieldList.ItemSelectionChanged

    End Sub
    ''' <summary>
    ''' Loads the editor for the first selected row. It picks the panel from the row's text and
    ''' picks folder or file from the row's index. It then fills the panel's radios and inputs from
    ''' the settings and sets the header title and icon. When no row is selected it does nothing,
    ''' and selectedItem keeps the previous row.
    ''' </summary>
    Private Sub GetValue()
        Try
            If FieldList.SelectedItems.Count > 0 Then
                ' Saved so that a later UpdateValues targets this row even if the selection has
                ' since moved.
                selectedItem = FieldList.SelectedItems(0)

                ' Created-date and modified-date rows share DatePanel, and each other panel is
                ' hidden so that exactly one panel is visible. UpdateValues depends on that to
                ' decide which Update method runs.
                If selectedItem.Text = StringTable.TextAt4684Len24() Or selectedItem.Text = StringTable.TextAt1354Len26() Then
                    DatePanel.Visible = True
                    UserPanel.Visible = False
                    ContentTypePanel.Visible = False
                    ApprovalPanel.Visible = False
                    CommentPanel.Visible = False
                    ' Created-date rows hide the no-change radio, so SharePointColumn can be
                    ' picked only for modified dates.
                    If selectedItem.Text = StringTable.TextAt4684Len24() Then
                        DateNoChangeRadio.Visible = False
                        ' Index 0 is the folder created-date row. Any other row with this text is
                        ' the file created-date row at index 7.
                        If selectedItem.Index = 0 Then
                            GetDateValue(Me.settings.Metadata.FolderCreatedDateOptions, Me.settings.Metadata.FolderCreatedDate)
                            ' The second argument is the header icon: 0 for folder and 1 for file,
                            ' matching the image indexes of the list rows.
                            UpdateSelectedItem(StringTable.TextAt4684Len24(), 0)
                        Else
                            GetDateValue(Me.settings.Metadata.FileCreatedDateOptions, Me.settings.Metadata.FileCreatedDate)
                            UpdateSelectedItem(StringTable.TextAt4684Len24(), 1)
                        End If
                    Else
                        DateNoChangeRadio.Visible = True
                        ' Index 1 is the folder modified-date row; otherwise this is the file
                        ' modified-date row at index 8.
                        If selectedItem.Index = 1 Then
                            GetDateValue(Me.settings.Metadata.FolderModifiedDateOptions, Me.settings.Metadata.FolderModifiedDate)
                            UpdateSelectedItem(StringTable.TextAt1354Len26(), 0)
                        Else
                            GetDateValue(Me.settings.Metadata.FileModifiedDateOptions, Me.settings.Metadata.FileModifiedDate)
                            UpdateSelectedItem(StringTable.TextAt1354Len26(), 1)
                        End If
                    End If

                ElseIf selectedItem.Text = StringTable.TextAt27874Len20() Or selectedItem.Text = StringTable.TextAt64574Len22() Then
                    UserPanel.Visible = True
                    DatePanel.Visible = False
                    ApprovalPanel.Visible = False
                    ContentTypePanel.Visible = False
                    CommentPanel.Visible = False
                    If selectedItem.Text = StringTable.TextAt27874Len20() Then
                        ' As with dates, created-by rows hide the no-change radio, so
                        ' SharePointColumn is offered only for modified-by rows.
                        UserNoChangeRadio.Visible = False
                        ' Index 2 is the folder created-by row; otherwise this is the file row at
                        ' index 9.
                        If selectedItem.Index = 2 Then
                            GetUser(Me.settings.Metadata.FolderCreatedByOptions, Me.settings.Metadata.FolderCreatedBy)
                            UpdateSelectedItem(StringTable.TextAt27874Len20(), 0)
                        Else
                            GetUser(Me.settings.Metadata.FileCreatedByOptions, Me.settings.Metadata.FileCreatedBy)
                            UpdateSelectedItem(StringTable.TextAt27874Len20(), 1)
                        End If
                    Else
                        UserNoChangeRadio.Visible = True
                        ' Index 3 is the folder modified-by row; otherwise this is the file row at
                        ' index 10.
                        If selectedItem.Index = 3 Then
                            GetUser(Me.settings.Metadata.FolderModifiedByOptions, Me.settings.Metadata.FolderModifiedBy)
                            UpdateSelectedItem(StringTable.TextAt64574Len22(), 0)
                        Else
                            GetUser(Me.settings.Metadata.FileModifiedByOptions, Me.settings.Metadata.FileModifiedBy)
                            UpdateSelectedItem(StringTable.TextAt64574Len22(), 1)
                        End If
                    End If

                ElseIf selectedItem.Text = StringTable.ReadText19214Of24() Then
                    ContentTypePanel.Visible = True
                    DatePanel.Visible = False
                    UserPanel.Visible = False
                    ApprovalPanel.Visible = False
                    CommentPanel.Visible = False
                    ' Index 4 is the folder content-type row; otherwise this is the file row at
                    ' index 11.
                    If selectedItem.Index = 4 Then
                        GetContentType(Me.settings.Metadata.FolderContentTypeOption, Me.settings.Metadata.FolderContentType)
                        UpdateSelectedItem(StringTable.ReadText19214Of24(), 0)
                    Else
                        GetContentType(Me.settings.Metadata.FileContentTypeOption, Me.settings.Metadata.FileContentType)
                        UpdateSelectedItem(StringTable.ReadText19214Of24(), 1)
                    End If
                ElseIf selectedItem.Text = StringTable.ReadText65486Of46() Then
                    ApprovalPanel.Visible = True
                    ContentTypePanel.Visible = False
                    DatePanel.Visible = False
                    UserPanel.Visible = False
                    CommentPanel.Visible = False
                    ' Index 5 is the folder approval row; otherwise this is the file row at index
                    ' 12.
                    If selectedItem.Index = 5 Then
                        GetApprovalVal(Me.settings.Metadata.FolderContentApprovalStatus, Me.settings.Metadata.FolderContentApprovalStatusColumnName)
                        UpdateSelectedItem(StringTable.ReadText65486Of46(), 0)
                    Else
                        GetApprovalVal(Me.settings.Metadata.FileContentApprovalStatus, Me.settings.Metadata.FileContentApprovalStatusColumnName)
                        UpdateSelectedItem(StringTable.ReadText65486Of46(), 1)
                    End If

                Else
                    ' Any row text not matched above is treated as approver comments.
                    CommentPanel.Visible = True
                    ContentTypePanel.Visible = False
                    DatePanel.Visible = False
                    UserPanel.Visible = False
                    ApprovalPanel.Visible = False
                    ' Index 6 is the folder comments row; otherwise this is the file row at index
                    ' 13.
                    If selectedItem.Index = 6 Then
                        GetApprovalCommentsVal(Me.settings.Metadata.FolderApproverCommentsOption, Me.settings.Metadata.FolderContentApprovalStatusComment)
                        UpdateSelectedItem(StringTable.ReadText5736Of34(), 0)
                        ' Comments can be applied only while the matching approval setting is not
                        ' None. GetApprovalCommentsVal leaves ApplyButton untouched, so this
                        ' assignment alone decides it. The other panels' Get methods always enable
                        ' the button.
                        ApplyButton.Enabled = Not (Me.settings.Metadata.FolderContentApprovalStatus = ContentApprovalStatusOptions.None)
                        If ApplyButton.Enabled = False Then
                            ' Shows the hint at the Apply button's lower-right corner (Location
                            ' plus Size) for 3000 ms, telling the user why the button is disabled.
                            HintToolTip.Show(StringTable.ReadText4764Of148(), Me, ApplyButton.Location + ApplyButton.Size, 3000)
                            HintToolTip.Show(StringTable.ReadText4764Of148(), Me, ApplyButton.Location + ApplyButton.Size, 3000)
                        End If
                    Else
                        GetApprovalCommentsVal(Me.settings.Metadata.FileApproverCommentsOption, Me.settings.Metadata.FileContentApprovalStatusComment)
                        UpdateSelectedItem(StringTable.ReadText5736Of34(), 1)
                        ' Applies the same rule to file comments and file approval, but shows no
                        ' hint.
                        ApplyButton.Enabled = Not (Me.settings.Metadata.FileContentApprovalStatus = ContentApprovalStatusOptions.None)
                    End If
                End If
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText2028Of94(), ex.Message)
        End Try
    End Sub

    Private Sub FieldList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FieldList.SelectedIndexChanged
        ' Every selection change reloads the panel from the settings. Edits that were not applied
        ' are dropped from the panel.
        GetValue()
    End Sub
    ''' <summary>
    ''' Puts a date option and its value into DatePanel and the status label. For example,
    ''' MetadataFileColumn with value "Col" checks DateFixedRadio and selects "Col" in
    ''' DateListCombo, or the first entry if "Col" is absent. The status label then shows the column
    ''' label joined to "Col".
    ''' </summary>
    Private Sub GetDateValue(ByVal option1 As SystemDateUpdateOptions, ByVal dateVal As String)
        Try
            ' Resets the combo first, so a selection left over from another row does not stay when
            ' this row's value is not a column.
            If DateListCombo.Items.Count > 0 Then DateListCombo.SelectedIndex = 0
            Select Case option1
                Case SystemDateUpdateOptions.None
                    DateDefaultRadio.Checked = True
                    FillRightPanel(StringTable.ReadText12478Of44(), "")
                Case SystemDateUpdateOptions.UseSpecifiedValue
                    DateCustomRadio.Checked = True
                    ' The stored string is given to the picker's Text as is and is also echoed in
                    ' the status label.
                    DatePicker.Text = dateVal
                    FillRightPanel(StringTable.ReadText11808Of38(), dateVal)
                Case SystemDateUpdateOptions.MetadataFileColumn
                    DateFixedRadio.Checked = True
                    SetComboValue(DateListCombo, dateVal)
                    FillRightPanel(StringTable.ReadText52274Of56(), dateVal)
                Case SystemDateUpdateOptions.SharePointColumn
                    ' DateNoChangeRadio is hidden for created dates, but it is still checked here
                    ' if the settings hold SharePointColumn for such a row.
                    DateNoChangeRadio.Checked = True
                    FillRightPanel(StringTable.ReadText46018Of68(), "")
            End Select
            ' Loading any date option enables Apply, which undoes a disable left behind by the
            ' comments panel.
            ApplyButton.Enabled = True
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText546Of40(), ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as GetDateValue for UserPanel. A specified value goes into UserTextBox, and a
    ''' column name is selected in UserCombo.
    ''' </summary>
    Private Sub GetUser(ByVal option1 As SystemUserUpdateOptions, ByVal uservalue1 As String)
        Try
            ' Resets the combo first, so a selection left from the previous row does not remain.
            If UserCombo.Items.Count > 0 Then UserCombo.SelectedIndex = 0
            Select Case option1
                Case SystemUserUpdateOptions.None
                    UserDefaultRadio.Checked = True
                    FillRightPanel(StringTable.ReadText12478Of44(), "")
                Case SystemUserUpdateOptions.UseSpecifiedValue
                    UserTextRadio.Checked = True
                    UserTextBox.Text = uservalue1
                    FillRightPanel(StringTable.ReadText11808Of38(), uservalue1)
                Case SystemUserUpdateOptions.MetadataFileColumn
                    UserListRadio.Checked = True
                    SetComboValue(UserCombo, uservalue1)
                    FillRightPanel(StringTable.ReadText52274Of56(), uservalue1)
                Case SystemUserUpdateOptions.SharePointColumn
                    ' UserNoChangeRadio is hidden for created-by rows, but it is still checked
                    ' when the settings hold SharePointColumn.
                    UserNoChangeRadio.Checked = True
                    FillRightPanel(StringTable.ReadText42954Of78(), "")
            End Select
            ' Re-enables Apply in case the comments panel had disabled it.
            ApplyButton.Enabled = True
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText75040Of40(), ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern for ContentTypePanel, with three options. A specified value fills
    ''' ContentTypeTextBox, and FromMetadata selects the column in ContentTypeCombo.
    ''' </summary>
    Private Sub GetContentType(ByVal option1 As ContentTypeOptions, ByVal contentval As String)
        Try
            If ContentTypeCombo.Items.Count > 0 Then ContentTypeCombo.SelectedIndex = 0
            Select Case option1
                Case ContentTypeOptions.UseDefault
                    ContentTypeDefaultRadio.Checked = True
                    FillRightPanel(StringTable.ReadText38100Of48(), "")
                Case ContentTypeOptions.Specified
                    ContentTypeTextRadio.Checked = True
                    ContentTypeTextBox.Text = contentval
                    FillRightPanel(StringTable.ReadText11808Of38(), contentval)
                Case ContentTypeOptions.FromMetadata
                    ContentTypeListRadio.Checked = True
                    SetComboValue(ContentTypeCombo, contentval)
                    FillRightPanel(StringTable.ReadText52274Of56(), contentval)
            End Select
            ' Re-enables Apply in case the comments panel had disabled it.
            ApplyButton.Enabled = True
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText74468Of40(), ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the approval panel. None checks ApprovalPendingRadio, MetadataFileColumn selects the
    ''' column in ApprovalCombo, and each fixed status checks ApprovalChoiceRadio and selects its
    ''' status string in ApprovalStatusCombo. The approvalVal argument is used only for the column
    ''' case.
    ''' </summary>
    Private Sub GetApprovalVal(ByVal option1 As ContentApprovalStatusOptions, ByVal approvalVal As String)
        Try
            ' Setting index 0 on a combo with no entries throws, and this line is not guarded like
            ' the others. Any such error ends in the logging Catch.
            ApprovalStatusCombo.SelectedIndex = 0
            If ApprovalCombo.Items.Count > 0 Then ApprovalCombo.SelectedIndex = 0
            Select Case option1
                Case ContentApprovalStatusOptions.None
                    ' ApprovalPendingRadio is the radio that stands for the None option.
                    ApprovalPendingRadio.Checked = True
                    FillRightPanel(StringTable.ReadText65998Of54(), "")
                Case ContentApprovalStatusOptions.MetadataFileColumn
                    ApprovalListRadio.Checked = True
                    SetComboValue(ApprovalCombo, approvalVal)
                    FillRightPanel(StringTable.ReadText52274Of56(), approvalVal)
                Case ContentApprovalStatusOptions.Approved
                    ApprovalChoiceRadio.Checked = True
                    ' SelectedItem is set by value, so the status strings must match the combo's
                    ' entries exactly. UpdateApproval compares against the same strings when
                    ' reading the choice back.
                    ApprovalStatusCombo.SelectedItem = StringTable.ReadText40606Of16()
                    FillRightPanel(StringTable.ReadText11808Of38(), StringTable.ReadText40606Of16())
                Case ContentApprovalStatusOptions.Rejected
                    ApprovalChoiceRadio.Checked = True
                    ApprovalStatusCombo.SelectedItem = StringTable.ReadText40330Of16()
                    FillRightPanel(StringTable.ReadText11808Of38(), StringTable.ReadText40330Of16())
                Case ContentApprovalStatusOptions.Draft
                    ApprovalChoiceRadio.Checked = True
                    ApprovalStatusCombo.SelectedItem = StringTable.ReadText40100Of10()
                    FillRightPanel(StringTable.ReadText11808Of38(), StringTable.ReadText40100Of10())
                Case ContentApprovalStatusOptions.Pending
                    ApprovalChoiceRadio.Checked = True
                    ApprovalStatusCombo.SelectedItem = StringTable.ReadText40460Of14()
                    FillRightPanel(StringTable.ReadText11808Of38(), StringTable.ReadText40460Of14())
                Case ContentApprovalStatusOptions.Scheduled
                    ApprovalChoiceRadio.Checked = True
                    ApprovalStatusCombo.SelectedItem = StringTable.ReadText3298Of18()
                    FillRightPanel(StringTable.ReadText11808Of38(), StringTable.ReadText3298Of18())
            End Select
            ' Re-enables Apply, which the comments panel may have disabled.
            ApplyButton.Enabled = True
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText15210Of60(), ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Loads CommentPanel. A specified comment fills CommentTextBox and a column name is selected
    ''' in CommentCombo. Unlike the other Get methods, it does not touch ApplyButton; GetValue sets
    ''' it afterwards from the approval setting.
    ''' </summary>
    Private Sub GetApprovalCommentsVal(ByVal option1 As ApproverCommentOptions, ByVal commentVal As String)
        Try
            If CommentCombo.Items.Count > 0 Then CommentCombo.SelectedIndex = 0
            Select Case option1
                Case ApproverCommentOptions.None
                    CommentNoneRadio.Checked = True
                    FillRightPanel(StringTable.ReadText23416Of58(), "")
                Case ApproverCommentOptions.SetSpecifiedComments
                    'textbox input value
                    CommentTextRadio.Checked = True
                    CommentTextBox.Text = commentVal
                    FillRightPanel(StringTable.ReadText11808Of38(), commentVal)
                Case ApproverCommentOptions.MetadataFileColumn
                    'combo value
                    CommentListRadio.Checked = True
                    SetComboValue(CommentCombo, commentVal)
                    FillRightPanel(StringTable.ReadText52274Of56(), commentVal)
            End Select
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText72868Of50(), ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the status text. For example, status "X" with an empty or Nothing value shows "X"
    ''' alone, while value "Col" shows "X", the separator string and then "Col".
    ''' </summary>
    Private Sub FillRightPanel(ByVal status As String, ByVal value As String)
        If String.IsNullOrEmpty(value) Then
            StatusLabel.Text = status
        Else
            StatusLabel.Text = status & StringTable.ReadText2328Of4() & value
        End If
    End Sub
    ''' <summary>
    ''' Sets the header to the field name and to the folder icon (0) or the file icon (1).
    ''' </summary>
    Private Sub UpdateSelectedItem(ByVal text1 As String, ByVal imageIndex As Int32)
        IconLabel.ImageIndex = imageIndex
        TitleLabel.Text = text1
    End Sub
    ''' <summary>
    ''' Selects the entry whose text exactly matches val. For example, with items "A" and "B", "B"
    ''' selects index 1, "C" falls back to index 0, and an empty combo is left unchanged.
    ''' </summary>
    Private Sub SetComboValue(ByVal combo As ComboBox, ByVal val As String)
        Try
            ' FindStringExact ignores case and returns -1 when there is no match.
            Dim ind As Int32 = combo.FindStringExact(val)
            If ind < 0 Then ind = 0
            ' The count check keeps an empty combo from throwing when its index is set.
            If combo.Items.Count > 0 Then combo.SelectedIndex = ind
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.TextAt22594Len52(), ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the visible panel back into the settings for the row GetValue last loaded. If no row
    ''' was ever loaded, it falls back to the current selection, and it exits when there is none.
    ''' </summary>
    Private Sub UpdateValues()
        Try
            Dim selTem As ListViewItem = selectedItem
            If selTem Is Nothing AndAlso FieldList.SelectedItems.Count <= 0 Then Exit Sub
            If selTem Is Nothing Then selTem = FieldList.SelectedItems(0)
            ' GetValue leaves exactly one panel visible, so the first visible panel in this chain
            ' decides which Update method runs. If no panel is visible, nothing is written.
            If DatePanel.Visible Then
                UpdateItem(selTem)
            ElseIf UserPanel.Visible Then
                UpdateUsers(selTem)
            ElseIf ContentTypePanel.Visible Then
                UpdateContent(selTem)
            ElseIf ApprovalPanel.Visible Then
                UpdateApproval(selTem)
            ElseIf CommentPanel.Visible Then
                UpdateApprovalComments(selTem)
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText72160Of22(), ex.Message)
        End Try
    End Sub
    Private Sub ApplyButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        ' Apply is the only direct way, besides the focus prompt, that panel edits reach the
        ' settings.
        UpdateValues()
    End Sub
    ''' <summary>
    ''' Writes DatePanel into the date settings of the given row. The row's text chooses created or
    ''' modified, and its index chooses folder or file. Each branch sets an Import flag, the option
    ''' and its value, then the status label and the row's second column.
    ''' </summary>
    Private Sub UpdateItem(ByVal item As ListViewItem)
        Try
            Dim SelectedSubItem As String = Nothing
            If item.Text = StringTable.TextAt4684Len24() Then
                If (item.Index = 0) Then
                    ' Update date for folder
                    settings.Metadata.ImportFolderCreatedDate = Not DateDefaultRadio.Checked

                    ' Radios are tested in the order Default, Custom, Fixed. Anything else,
                    ' meaning the no-change radio, is stored as SharePointColumn. Options that
                    ' carry no value clear the stored value, so the status label below shows the
                    ' label alone.
                    If DateDefaultRadio.Checked Then
                        SelectedSubItem = StringTable.ReadText12478Of44()
                        settings.Metadata.FolderCreatedDateOptions = SystemDateUpdateOptions.None
                        settings.Metadata.FolderCreatedDate = String.Empty
                    ElseIf DateCustomRadio.Checked Then
                        SelectedSubItem = StringTable.ReadText11808Of38()
                        settings.Metadata.FolderCreatedDateOptions = SystemDateUpdateOptions.UseSpecifiedValue
                        settings.Metadata.FolderCreatedDate = DatePicker.Text
                    ElseIf DateFixedRadio.Checked Then
                        SelectedSubItem = StringTable.ReadText52274Of56()
                        settings.Metadata.FolderCreatedDateOptions = SystemDateUpdateOptions.MetadataFileColumn
                        ' SelectedItem is an Object converted to String here. With no column
                        ' selected, the stored value is Nothing and the status label shows the
                        ' label alone.
                        settings.Metadata.FolderCreatedDate = DateListCombo.SelectedItem
                    Else
                        SelectedSubItem = StringTable.ReadText46018Of68()
                        settings.Metadata.FolderCreatedDateOptions = SystemDateUpdateOptions.SharePointColumn
                        settings.Metadata.FolderCreatedDate = String.Empty
                    End If
                    ' Status label follows the FillRightPanel rule: the label alone when the
                    ' stored value is empty, otherwise the label, the separator and the value.
                    If String.IsNullOrEmpty(settings.Metadata.FolderCreatedDate) Then
                        StatusLabel.Text = SelectedSubItem
                    Else
                        StatusLabel.Text = SelectedSubItem & StringTable.ReadText2328Of4() & settings.Metadata.FolderCreatedDate
                    End If
                Else

                    ' Update date for file

                    settings.Metadata.ImportFileCreatedDate = Not DateDefaultRadio.Checked

                    If DateDefaultRadio.Checked Then
                        SelectedSubItem = StringTable.ReadText12478Of44()
                        settings.Metadata.FileCreatedDateOptions = SystemDateUpdateOptions.None
                        settings.Metadata.FileCreatedDate = String.Empty

                    ElseIf DateCustomRadio.Checked Then
                        SelectedSubItem = StringTable.ReadText11808Of38()
                        settings.Metadata.FileCreatedDateOptions = SystemDateUpdateOptions.UseSpecifiedValue

                        ' The picker's Text is stored as the date string, in whatever format the
                        ' picker displays.
                        settings.Metadata.FileCreatedDate = DatePicker.Text
                    ElseIf DateFixedRadio.Checked Then
                        SelectedSubItem = StringTable.ReadText52274Of56()
                        settings.Metadata.FileCreatedDateOptions = SystemDateUpdateOptions.MetadataFileColumn
                        settings.Metadata.FileCreatedDate = DateListCombo.SelectedItem

                    Else
                        SelectedSubItem = StringTable.ReadText46018Of68()
                        settings.Metadata.FileCreatedDateOptions = SystemDateUpdateOptions.SharePointColumn
                        settings.Metadata.FileCreatedDate = String.Empty

                    End If
                    If String.IsNullOrEmpty(settings.Metadata.FileCreatedDate) Then
                        StatusLabel.Text = SelectedSubItem
                    Else
                        StatusLabel.Text = SelectedSubItem & StringTable.ReadText2328Of4() & settings.Metadata.FileCreatedDate
                    End If
                End If
            Else
                ' Index 1 is the folder modified-date row; any other row here is the file
                ' modified-date row.
                If item.Index = 1 Then
                    ' Update date for folder

                    settings.Metadata.ImportFolderModifiedDate = Not DateDefaultRadio.Checked
                    If DateDefaultRadio.Checked Then

                        SelectedSubItem = StringTable.ReadText12478Of44()
                        settings.Metadata.FolderModifiedDateOptions = SystemDateUpdateOptions.None

                        settings.Metadata.FolderModifiedDate = String.Empty
                    ElseIf DateCustomRadio.Checked Then

                        SelectedSubItem = StringTable.ReadText11808Of38()
                        settings.Metadata.FolderModifiedDateOptions = SystemDateUpdateOptions.UseSpecifiedValue

                        settings.Metadata.FolderModifiedDate = DatePicker.Text
                    ElseIf DateFixedRadio.Checked Then
                        SelectedSubItem = StringTable.ReadText52274Of56()
                        settings.Metadata.FolderModifiedDateOptions = SystemDateUpdateOptions.MetadataFileColumn
                        settings.Metadata.FolderModifiedDate = DateListCombo.SelectedItem

                    Else
                        SelectedSubItem = StringTable.ReadText46018Of68()

                        settings.Metadata.FolderModifiedDateOptions = SystemDateUpdateOptions.SharePointColumn

                        settings.Metadata.FolderModifiedDate = String.Empty
                    End If
                    If String.IsNullOrEmpty(settings.Metadata.FolderModifiedDate) Then
                        StatusLabel.Text = SelectedSubItem
                    Else
                        StatusLabel.Text = SelectedSubItem & StringTable.ReadText2328Of4() & settings.Metadata.FolderModifiedDate
                    End If
                Else
                    ' Update date for file

                    settings.Metadata.ImportFileModifiedDate = Not DateDefaultRadio.Checked
                    If DateDefaultRadio.Checked Then

                        SelectedSubItem = StringTable.ReadText12478Of44()

                        settings.Metadata.FileModifiedDateOptions = SystemDateUpdateOptions.None
                        settings.Metadata.FileModifiedDate = String.Empty
                    ElseIf DateCustomRadio.Checked Then
                        SelectedSubItem = StringTable.ReadText11808Of38()
                        settings.Metadata.FileModifiedDateOptions = SystemDateUpdateOptions.UseSpecifiedValue

                        settings.Metadata.FileModifiedDate = DatePicker.Text
                    ElseIf DateFixedRadio.Checked Then
                        SelectedSubItem = StringTable.ReadText52274Of56()
                        settings.Metadata.FileModifiedDateOptions = SystemDateUpdateOptions.MetadataFileColumn
                        settings.Metadata.FileModifiedDate = DateListCombo.SelectedItem
                    Else
                        SelectedSubItem = StringTable.ReadText46018Of68()
                        settings.Metadata.FileModifiedDateOptions = SystemDateUpdateOptions.SharePointColumn
                        settings.Metadata.FileModifiedDate = String.Empty
                    End If
                    If String.IsNullOrEmpty(settings.Metadata.FileModifiedDate) Then
                        StatusLabel.Text = SelectedSubItem
                    Else
                        StatusLabel.Text = SelectedSubItem & StringTable.ReadText2328Of4() & settings.Metadata.FileModifiedDate
                    End If
                End If
            End If

            ' Keeps the list row in step with the new option by overwriting subitem 1, which
            ' PopulateControls added.
            item.SubItems(1).Text = SelectedSubItem
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText71946Of32(), ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Writes UserPanel into the created-by or modified-by settings. When UserTextRadio is checked
    ''' and CheckTextBox rejects the text, the method exits before any setting or label changes.
    ''' </summary>
    Private Sub UpdateUsers(ByVal item As ListViewItem)
        Try
            Dim selectedSubItem As String = Nothing
            If UserTextRadio.Checked Then
                Dim flag As Boolean = CheckTextBox(UserTextBox)
                'if false show dialog else proceed

                If flag = False Then Exit Sub
            End If
            ' Created-by rows have only three branches. The no-change radio is hidden for them, so
            ' anything other than default or text is stored as MetadataFileColumn.
            If item.Text = StringTable.TextAt27874Len20() Then
                ' Index 2 is the folder created-by row; any other row here is the file created-by
                ' row.
                If item.Index = 2 Then

                    'update user folder
                    settings.Metadata.ImportFolderCreatedBy = Not UserDefaultRadio.Checked
                    If UserDefaultRadio.Checked Then

                        selectedSubItem = StringTable.ReadText12478Of44()
                        settings.Metadata.FolderCreatedByOptions = SystemUserUpdateOptions.None
                        settings.Metadata.FolderCreatedBy = String.Empty
                    ElseIf UserTextRadio.Checked Then
                        selectedSubItem = StringTable.ReadText11808Of38()
                        settings.Metadata.FolderCreatedByOptions = SystemUserUpdateOptions.UseSpecifiedValue
                        settings.Metadata.FolderCreatedBy = UserTextBox.Text
                    Else
                        selectedSubItem = StringTable.ReadText52274Of56()
                        settings.Metadata.FolderCreatedByOptions = SystemUserUpdateOptions.MetadataFileColumn
                        ' With no column selected, SelectedItem converts to Nothing and the status
                        ' label shows the label alone.
                        settings.Metadata.FolderCreatedBy = UserCombo.SelectedItem
                    End If
                    If String.IsNullOrEmpty(settings.Metadata.FolderCreatedBy) Then
                        StatusLabel.Text = selectedSubItem

                    Else
                        StatusLabel.Text = selectedSubItem & StringTable.ReadText2328Of4() & settings.Metadata.FolderCreatedBy
                    End If
                Else
                    'update user file
                    settings.Metadata.ImportFileCreatedBy = Not UserDefaultRadio.Checked
                    If UserDefaultRadio.Checked Then

                        selectedSubItem = StringTable.ReadText12478Of44()
                        settings.Metadata.FileCreatedByOptions = SystemUserUpdateOptions.None
                        settings.Metadata.FileCreatedBy = String.Empty
                    ElseIf UserTextRadio.Checked Then
                        selectedSubItem = StringTable.ReadText11808Of38()
                        settings.Metadata.FileCreatedByOptions = SystemUserUpdateOptions.UseSpecifiedValue
                        settings.Metadata.FileCreatedBy = UserTextBox.Text
                    Else
                        selectedSubItem = StringTable.ReadText52274Of56()
                        settings.Metadata.FileCreatedByOptions = SystemUserUpdateOptions.MetadataFileColumn
                        settings.Metadata.FileCreatedBy = UserCombo.SelectedItem
                    End If
                    If String.IsNullOrEmpty(settings.Metadata.FileCreatedBy) Then
                        StatusLabel.Text = selectedSubItem
                    Else
                        StatusLabel.Text = selectedSubItem & StringTable.ReadText2328Of4() & settings.Metadata.FileCreatedBy
                    End If
                End If
            Else
                ' Modified-by rows have four branches. Index 3 is the folder row; any other is the
                ' file row.
                If item.Index = 3 Then
                    'update user folder
                    settings.Metadata.ImportFolderModifiedBy = Not UserDefaultRadio.Checked
                    ' The Import flag is True for every choice except default.
                    If UserDefaultRadio.Checked Then
                        selectedSubItem = StringTable.ReadText12478Of44()
                        settings.Metadata.FolderModifiedByOptions = SystemUserUpdateOptions.None
                        settings.Metadata.FolderModifiedBy = String.Empty
                    ElseIf UserTextRadio.Checked Then
                        selectedSubItem = StringTable.ReadText11808Of38()
                        settings.Metadata.FolderModifiedByOptions = SystemUserUpdateOptions.UseSpecifiedValue
                        settings.Metadata.FolderModifiedBy = UserTextBox.Text
                    ElseIf UserListRadio.Checked Then
                        selectedSubItem = StringTable.ReadText52274Of56()
                        settings.Metadata.FolderModifiedByOptions = SystemUserUpdateOptions.MetadataFileColumn
                        settings.Metadata.FolderModifiedBy = UserCombo.SelectedItem
                    Else
                        selectedSubItem = StringTable.ReadText42954Of78()
                        settings.Metadata.FolderModifiedByOptions = SystemUserUpdateOptions.SharePointColumn
                        settings.Metadata.FolderModifiedBy = String.Empty
                    End If
                    If String.IsNullOrEmpty(settings.Metadata.FolderModifiedBy) Then
                        StatusLabel.Text = selectedSubItem
                    Else
                        StatusLabel.Text = selectedSubItem & StringTable.ReadText2328Of4() & settings.Metadata.FolderModifiedBy
                    End If
                Else
                    'update user file
                    settings.Metadata.ImportFileModifiedBy = Not UserDefaultRadio.Checked
                    If UserDefaultRadio.Checked Then
                        selectedSubItem = StringTable.ReadText12478Of44()
                        settings.Metadata.FileModifiedByOptions = SystemUserUpdateOptions.None
                        settings.Metadata.FileModifiedBy = String.Empty
                    ElseIf UserTextRadio.Checked Then
                        selectedSubItem = StringTable.ReadText11808Of38()
                        settings.Metadata.FileModifiedByOptions = SystemUserUpdateOptions.UseSpecifiedValue
                        settings.Metadata.FileModifiedBy = UserTextBox.Text
                    ElseIf UserListRadio.Checked Then
                        selectedSubItem = StringTable.ReadText52274Of56()
                        settings.Metadata.FileModifiedByOptions = SystemUserUpdateOptions.MetadataFileColumn
                        settings.Metadata.FileModifiedBy = UserCombo.SelectedItem
                    Else
                        selectedSubItem = StringTable.ReadText42954Of78()
                        settings.Metadata.FileModifiedByOptions = SystemUserUpdateOptions.SharePointColumn
                        settings.Metadata.FileModifiedBy = String.Empty
                    End If
                    If String.IsNullOrEmpty(settings.Metadata.FileModifiedBy) Then
                        StatusLabel.Text = selectedSubItem
                    Else
                        StatusLabel.Text = selectedSubItem & StringTable.ReadText2328Of4() & settings.Metadata.FileModifiedBy
                    End If
                End If
            End If
            ' Updates the row's second column so the list reflects the saved option.
            item.SubItems(1).Text = selectedSubItem
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText71628Of32(), ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns False only when the box is visible, enabled and empty after trimming, and shows a
    ''' message first. The message depends on whether the box's trimmed name equals a fixed name
    ''' from the string table. Hidden or disabled boxes always pass. An exception is logged and
    ''' counts as a failure.
    ''' </summary>
    Private Function CheckTextBox(ByVal box As TextBox) As Boolean
        Try
            If (box.Visible AndAlso box.Enabled) Then
                If (box.Name.Trim = StringTable.ReadText45454Of36()) Then
                    If (box.Text.Trim = String.Empty) Then
                        MessageBox.Show(StringTable.ReadText70624Of266(), GetApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    Else
                        Return True
                    End If
                Else
                    If box.Text.Trim = String.Empty Then
                        MessageBox.Show(StringTable.ReadText65872Of126(), GetApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    Else
                        Return True
                    End If
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText64596Of30(), ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes ContentTypePanel into the folder or file content-type settings. Unlike dates and
    ''' users, no Import flag is set. A checked text radio with empty text stops the method before
    ''' anything is written.
    ''' </summary>
    Private Sub UpdateContent(ByVal item As ListViewItem)
        Try
            Dim selectedSubItem As String = Nothing
            If ContentTypeTextRadio.Checked Then
                Dim flag As Boolean = CheckTextBox(ContentTypeTextBox)
                'if false show dialog else proceed

                If flag = False Then Exit Sub
            End If
            If item.Text = StringTable.ReadText19214Of24() Then
                ' Index 4 is the folder content-type row; any other matching row is the file row.
                If item.Index = 4 Then

                    ' Default clears the stored type and Text stores the typed name. Anything else
                    ' stores the selected column from ContentTypeCombo.
                    If ContentTypeDefaultRadio.Checked Then
                        selectedSubItem = StringTable.ReadText38100Of48()

                        settings.Metadata.FolderContentTypeOption = ContentTypeOptions.UseDefault

                        settings.Metadata.FolderContentType = String.Empty
                    ElseIf ContentTypeTextRadio.Checked Then
                        selectedSubItem = StringTable.ReadText11808Of38()
                        settings.Metadata.FolderContentTypeOption = ContentTypeOptions.Specified

                        settings.Metadata.FolderContentType = ContentTypeTextBox.Text
                    Else
                        selectedSubItem = StringTable.ReadText52274Of56()
                        settings.Metadata.FolderContentTypeOption = ContentTypeOptions.FromMetadata

                        settings.Metadata.FolderContentType = ContentTypeCombo.SelectedItem
                    End If
                    If String.IsNullOrEmpty(settings.Metadata.FolderContentType) Then
                        StatusLabel.Text = selectedSubItem

                    Else
                        StatusLabel.Text = selectedSubItem & StringTable.ReadText2328Of4() & settings.Metadata.FolderContentType
                    End If
                Else

                    If ContentTypeDefaultRadio.Checked Then
                        selectedSubItem = StringTable.ReadText38100Of48()

                        settings.Metadata.FileContentTypeOption = ContentTypeOptions.UseDefault

                        settings.Metadata.FileContentType = String.Empty
                    ElseIf ContentTypeTextRadio.Checked Then
                        selectedSubItem = StringTable.ReadText11808Of38()
                        settings.Metadata.FileContentTypeOption = ContentTypeOptions.Specified

                        settings.Metadata.FileContentType = ContentTypeTextBox.Text
                    Else
                        selectedSubItem = StringTable.ReadText52274Of56()
                        settings.Metadata.FileContentTypeOption = ContentTypeOptions.FromMetadata

                        settings.Metadata.FileContentType = ContentTypeCombo.SelectedItem
                    End If
                    If String.IsNullOrEmpty(settings.Metadata.FileContentType) Then
                        StatusLabel.Text = selectedSubItem

                    Else
                        StatusLabel.Text = selectedSubItem & StringTable.ReadText2328Of4() & settings.Metadata.FileContentType

                    End If
                End If

            End If
            ' Refreshes the row's second column with the chosen option's label.
            item.SubItems(1).Text = selectedSubItem
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText64256Of46(), ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Writes ApprovalPanel into the folder or file approval settings. Choosing None also resets
    ''' the paired comments row, which matches GetValue's rule that comments can be applied only
    ''' while approval is not None.
    ''' </summary>
    Private Sub UpdateApproval(ByVal item As ListViewItem)
        Dim selectedSubItem As String = Nothing
        Dim lItem As ListViewItem = Nothing
        Try
            If item.Text = StringTable.ReadText65486Of46() Then
                If item.Index = 5 Then
                    'folder approval

                    If ApprovalPendingRadio.Checked Then

                        ' ApprovalPendingRadio stores None and clears the column name.
                        selectedSubItem = StringTable.ReadText65998Of54()

                        settings.Metadata.FolderContentApprovalStatus = ContentApprovalStatusOptions.None

                        settings.Metadata.FolderContentApprovalStatusColumnName = String.Empty
                        StatusLabel.Text = selectedSubItem
                        ' Index 6 is the folder comments row, given the Add order in
                        ' PopulateControls. Its option, comment and label are reset so they stay
                        ' consistent with approval None.
                        lItem = FieldList.Items(6)

                        settings.Metadata.FolderApproverCommentsOption = ApproverCommentOptions.None

                        settings.Metadata.FolderContentApprovalStatusComment = String.Empty
                        lItem.SubItems(1).Text = StringTable.ReadText23416Of58()

                    ElseIf ApprovalChoiceRadio.Checked Then
                        selectedSubItem = StringTable.ReadText11808Of38()
                        ' The combo text is matched against the same status strings that
                        ' GetApprovalVal selects. Anything unmatched, including no selection, is
                        ' stored as Draft.
                        If ApprovalStatusCombo.SelectedItem = StringTable.ReadText40606Of16() Then
                            settings.Metadata.FolderContentApprovalStatus = ContentApprovalStatusOptions.Approved
                        ElseIf ApprovalStatusCombo.SelectedItem = StringTable.ReadText40330Of16() Then
                            settings.Metadata.FolderContentApprovalStatus = ContentApprovalStatusOptions.Rejected
                        ElseIf ApprovalStatusCombo.SelectedItem = StringTable.ReadText40460Of14() Then
                            settings.Metadata.FolderContentApprovalStatus = ContentApprovalStatusOptions.Pending
                        ElseIf ApprovalStatusCombo.SelectedItem = StringTable.ReadText3298Of18() Then
                            settings.Metadata.FolderContentApprovalStatus = ContentApprovalStatusOptions.Scheduled
                        Else
                            settings.Metadata.FolderContentApprovalStatus = ContentApprovalStatusOptions.Draft
                        End If
                        ' Fixed statuses need no column, so the column name is cleared.
                        settings.Metadata.FolderContentApprovalStatusColumnName = String.Empty

                        StatusLabel.Text = selectedSubItem & StringTable.ReadText2328Of4() & ApprovalStatusCombo.SelectedItem

                    Else
                        'Column Check
                        selectedSubItem = StringTable.ReadText52274Of56()
                        ' The column option stores the ApprovalCombo selection as the column name;
                        ' it is Nothing when no entry is selected.
                        settings.Metadata.FolderContentApprovalStatus = ContentApprovalStatusOptions.MetadataFileColumn

                        settings.Metadata.FolderContentApprovalStatusColumnName = ApprovalCombo.SelectedItem
                        StatusLabel.Text = selectedSubItem & StringTable.ReadText2328Of4() & settings.Metadata.FolderContentApprovalStatusColumnName
                    End If
                Else
                    ' file approval

                    If ApprovalPendingRadio.Checked Then

                        selectedSubItem = StringTable.ReadText65998Of54()

                        settings.Metadata.FileContentApprovalStatus = ContentApprovalStatusOptions.None

                        settings.Metadata.FileContentApprovalStatusColumnName = String.Empty
                        StatusLabel.Text = selectedSubItem
                        ' Index 13 is the file comments row, reset here just as index 6 is for
                        ' folders.
                        lItem = FieldList.Items(13)

                        settings.Metadata.FileApproverCommentsOption = ApproverCommentOptions.None

                        settings.Metadata.FileContentApprovalStatusComment = String.Empty
                        lItem.SubItems(1).Text = StringTable.ReadText23416Of58()
                    ElseIf ApprovalChoiceRadio.Checked Then
                        selectedSubItem = StringTable.ReadText11808Of38()
                        If ApprovalStatusCombo.SelectedItem = StringTable.ReadText40606Of16() Then
                            settings.Metadata.FileContentApprovalStatus = ContentApprovalStatusOptions.Approved
                        ElseIf ApprovalStatusCombo.SelectedItem = StringTable.ReadText40330Of16() Then
                            settings.Metadata.FileContentApprovalStatus = ContentApprovalStatusOptions.Rejected
                        ElseIf ApprovalStatusCombo.SelectedItem = StringTable.ReadText40460Of14() Then
                            settings.Metadata.FileContentApprovalStatus = ContentApprovalStatusOptions.Pending
                        ElseIf ApprovalStatusCombo.SelectedItem = StringTable.ReadText3298Of18() Then
                            settings.Metadata.FileContentApprovalStatus = ContentApprovalStatusOptions.Scheduled
                        Else
                            settings.Metadata.FileContentApprovalStatus = ContentApprovalStatusOptions.Draft
                        End If
                        ' Fixed statuses carry no column, so any previously saved column name is
                        ' cleared.
                        settings.Metadata.FileContentApprovalStatusColumnName = String.Empty

                        StatusLabel.Text = selectedSubItem & StringTable.ReadText2328Of4() & ApprovalStatusCombo.SelectedItem
                    Else
                        'Column Check
                        selectedSubItem = StringTable.ReadText52274Of56()
                        settings.Metadata.FileContentApprovalStatus = ContentApprovalStatusOptions.MetadataFileColumn
                        settings.Metadata.FileContentApprovalStatusColumnName = ApprovalCombo.SelectedItem
                        StatusLabel.Text = selectedSubItem & StringTable.ReadText2328Of4() & settings.Metadata.FileContentApprovalStatusColumnName

                    End If
                End If
            End If
            ' Refreshes the approval row's own second column. The comments row, if it was reset
            ' above, has already been updated.
            item.SubItems(1).Text = selectedSubItem
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText63692Of54(), ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Writes CommentPanel into the folder or file comment settings. No CheckTextBox runs here, so
    ''' an empty specified comment is accepted and the status label shows the label alone.
    ''' </summary>
    Private Sub UpdateApprovalComments(ByVal item As ListViewItem)
        Dim selectedSubItem As String = Nothing
        Try
            If item.Text = StringTable.ReadText5736Of34() Then
                ' Index 6 is the folder comments row; any other row here is the file comments row
                ' at index 13.
                If item.Index = 6 Then

                    'folder
                    If CommentNoneRadio.Checked Then

                        selectedSubItem = StringTable.ReadText23416Of58()

                        settings.Metadata.FolderApproverCommentsOption = ApproverCommentOptions.None

                        settings.Metadata.FolderContentApprovalStatusComment = String.Empty

                    ElseIf CommentTextRadio.Checked Then

                        selectedSubItem = StringTable.ReadText11808Of38()
                        settings.Metadata.FolderApproverCommentsOption = ApproverCommentOptions.SetSpecifiedComments

                        settings.Metadata.FolderContentApprovalStatusComment = CommentTextBox.Text
                    Else
                        selectedSubItem = StringTable.ReadText52274Of56()

                        settings.Metadata.FolderApproverCommentsOption = ApproverCommentOptions.MetadataFileColumn

                        ' With no column selected, SelectedItem converts to Nothing and the status
                        ' label shows the label alone.
                        settings.Metadata.FolderContentApprovalStatusComment = CommentCombo.SelectedItem
                    End If
                    If String.IsNullOrEmpty(settings.Metadata.FolderContentApprovalStatusComment) Then
                        StatusLabel.Text = selectedSubItem

                    Else
                        StatusLabel.Text = selectedSubItem & StringTable.ReadText2328Of4() & settings.Metadata.FolderContentApprovalStatusComment

                    End If
                Else

                    If CommentNoneRadio.Checked Then

                        selectedSubItem = StringTable.ReadText23416Of58()

                        settings.Metadata.FileApproverCommentsOption = ApproverCommentOptions.None

                        settings.Metadata.FileContentApprovalStatusComment = String.Empty

                    ElseIf CommentTextRadio.Checked Then

                        selectedSubItem = StringTable.ReadText11808Of38()
                        settings.Metadata.FileApproverCommentsOption = ApproverCommentOptions.SetSpecifiedComments

                        settings.Metadata.FileContentApprovalStatusComment = CommentTextBox.Text
                    Else
                        selectedSubItem = StringTable.ReadText52274Of56()

                        settings.Metadata.FileApproverCommentsOption = ApproverCommentOptions.MetadataFileColumn

                        settings.Metadata.FileContentApprovalStatusComment = CommentCombo.SelectedItem
                    End If
                    If String.IsNullOrEmpty(settings.Metadata.FileContentApprovalStatusComment) Then
                        StatusLabel.Text = selectedSubItem

                    Else
                        StatusLabel.Text = selectedSubItem & StringTable.ReadText2328Of4() & settings.Metadata.FileContentApprovalStatusComment

                    End If
                End If
            End If
            ' Refreshes the comments row's second column with the chosen option's label.
            item.SubItems(1).Text = selectedSubItem
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt2028Len44(), StringTable.ReadText62408Of54(), ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' The five combos are kept with identical entries: they are cleared together here and filled
    ''' together by AddTOCombobox.
    ''' </summary>
    Private Sub ClearComboBoxesItems()
        ApprovalCombo.Items.Clear()
        UserCombo.Items.Clear()
        DateListCombo.Items.Clear()
        ContentTypeCombo.Items.Clear()
        CommentCombo.Items.Clear()
    End Sub
    ''' <summary>
    ''' Adds one column name to all five combos, so each from-column option offers the same choices
    ''' in the same order.
    ''' </summary>
    Private Sub AddTOCombobox(ByVal val As String)
        ApprovalCombo.Items.Add(val)
        UserCombo.Items.Add(val)
        DateListCombo.Items.Add(val)
        ContentTypeCombo.Items.Add(val)
        CommentCombo.Items.Add(val)
    End Sub

    Private Sub ContentTypeListRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContentTypeListRadio.CheckedChanged
        ' Each input is enabled only while its radio is checked. Because the Get methods set
        ' Checked in code, the inputs also follow whatever option a row loads with.
        ContentTypeCombo.Enabled = ContentTypeListRadio.Checked
    End Sub
    Private Sub DateFixedRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateFixedRadio.CheckedChanged
        DateListCombo.Enabled = DateFixedRadio.Checked
    End Sub
    Private Sub UserListRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UserListRadio.CheckedChanged
        UserCombo.Enabled = UserListRadio.Checked
    End Sub
    Private Sub ApprovalChoiceRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApprovalChoiceRadio.CheckedChanged
        ' The fixed-status combo is usable only while ApprovalChoiceRadio is checked.
        ApprovalStatusCombo.Enabled = ApprovalChoiceRadio.Checked
    End Sub
    Private Sub ApprovalListRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApprovalListRadio.CheckedChanged
        ApprovalCombo.Enabled = ApprovalListRadio.Checked
    End Sub
    Private Sub UserTextRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UserTextRadio.CheckedChanged
        UserTextBox.Enabled = UserTextRadio.Checked
    End Sub
    Private Sub DateCustomRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateCustomRadio.CheckedChanged
        ' The date picker is usable only for a specified date.
        DatePicker.Enabled = DateCustomRadio.Checked
    End Sub
    Private Sub ContentTypeTextRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContentTypeTextRadio.CheckedChanged
        ContentTypeTextBox.Enabled = ContentTypeTextRadio.Checked
    End Sub
    Private Sub CommentTextRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommentTextRadio.CheckedChanged
        CommentTextBox.Enabled = CommentTextRadio.Checked
    End Sub
    Private Sub CommentListRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommentListRadio.CheckedChanged
        CommentCombo.Enabled = CommentListRadio.Checked
    End Sub

    ''' <summary>
    ''' Any option change marks the page dirty for UnsavedChanges. Setting Checked in code, as the
    ''' Get methods do, also raises CheckedChanged, so loading a row can itself set IsDirty.
    ''' </summary>
    Private Sub DateOption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateFixedRadio.CheckedChanged, DateCustomRadio.CheckedChanged, DateDefaultRadio.CheckedChanged, DateNoChangeRadio.CheckedChanged
        IsDirty = True
    End Sub
    Private Sub UserOption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UserNoChangeRadio.CheckedChanged, UserListRadio.CheckedChanged, UserTextRadio.CheckedChanged, UserDefaultRadio.CheckedChanged
        IsDirty = True
    End Sub
    Private Sub ContentTypeOption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContentTypeListRadio.CheckedChanged, ContentTypeTextRadio.CheckedChanged, ContentTypeDefaultRadio.CheckedChanged
        IsDirty = True
    End Sub
    Private Sub ApprovalOption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApprovalChoiceRadio.CheckedChanged, ApprovalListRadio.CheckedChanged, ApprovalPendingRadio.CheckedChanged
        IsDirty = True
    End Sub
    Private Sub CommentOption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommentListRadio.CheckedChanged, CommentTextRadio.CheckedChanged, CommentNoneRadio.CheckedChanged
        IsDirty = True
    End Sub
    ''' <summary>
    ''' Runs when focus leaves an editor panel. Only when focus has moved to FieldList does it ask
    ''' UnsavedChanges. On Yes it cancels the focus move, writes the panel to selectedItem through
    ''' UpdateValues, then reloads the panel for the list's current selection through GetValue.
    ''' </summary>
    Private Sub Panel_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles DatePanel.Validating, UserPanel.Validating, ContentTypePanel.Validating, ApprovalPanel.Validating, CommentPanel.Validating
        If FieldList.Focused Then
            Dim res As Boolean = UnsavedChanges()
            If Not res Then
                ' Setting Cancel stops the focus change, so focus stays in the panel while the
                ' edits are applied and reloaded.
                e.Cancel = True
                UpdateValues()
                GetValue()
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Always accepts the page. Per-field input checks happen at Apply time in CheckTextBox
    ''' instead.
    ''' </summary>
    Public Overrides Function Validate() As Boolean
        Return True
    End Function
End Class
End Namespace
