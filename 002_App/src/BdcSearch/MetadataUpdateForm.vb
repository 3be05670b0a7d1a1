' Lets the user choose columns of a SharePoint list and assign values to them for files and for
' folders, keeps those choices in two grids, and copies them into the task settings when the user
' confirms. When the form is shown, RefreshState fills the field chooser from the list's fields
' and refills the grids and radio buttons from the settings. Picking a field shows one matching
' value editor. The assign buttons then add a grid row or update an existing one, and
' SaveMetadataSettings rebuilds both settings lists from the grids and turns system-column rows
' into Metadata options through the Set helpers. Every grid row holds display name, display value,
' internal name and process value in cells 0 to 3. The refresh work replaces the Shared context
' and the list that the field chooser reads.
Imports System.Globalization
Imports System.Net
Imports App.Localization
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement
Imports Pelvera.SPListM.Updating.Model

Namespace BdcSearch
Partial Public Class MetadataUpdateForm
    Inherits System.Windows.Forms.Form

#Region "Member Variables"
    Private Const SetThisDateText As String = "Set this date"
    Private Const SetCurrentDateText As String = "Set to current date at the time of update"
    Private Const UseLastVersionDateText As String = "Use date in last available version"
    Private Const SetThisUserText As String = "Set this user name"
    Private Const SetCurrentUserText As String = "Set to current user performing the update"
    Private Const UseLastVersionUserText As String = "Use user name in last available version"
    Private Const UseDefaultText As String = "Use default"
    Private Const UseSpecifiedText As String = "Use specified"

    Private initialText As String = String.Empty
    Private traceWriter As Global.Logging.Logger
    Private settings As TaskSettings
    ''' <summary>
    ''' Assigned from settings.FileMetadataColumns in SaveMetadataSettings and cleared there before
    ''' the file grid rows are appended.
    ''' </summary>
    Private fileMetadataList As List(Of FileMetadata)
    Private folderMetadataList As List(Of FolderMetadata)
    ''' <summary>
    ''' The field last matched by SelectField or ShowFieldValueEditor. SelectValuesButton_Click
    ''' reads it to decide which picker to open, and it keeps its old value when a later lookup
    ''' finds no match.
    ''' </summary>
    Private currentField As App.VersionHistory.SharePointField = Nothing
    Private valueList As List(Of String) = Nothing
    ''' <summary>
    ''' Cast to ITaskSettingsProvider in LoadFieldChoices, to read the web service flag, and in
    ''' ProgressIndicator_Initialize, to write it.
    ''' </summary>
    Private connection As Wizard.ConnectionInfo = Nothing
    ''' <summary>
    ''' Declared WithEvents so that ProgressIndicator_Initialize handles its DoWork event.
    ''' RefreshButton_Click starts it.
    ''' </summary>
    Private WithEvents progressIndicator As Wizard.BusyIndicator = New Wizard.BusyIndicator(False)
    Private networkCredentials As ICredentials = Nothing
    ''' <summary>
    ''' Filled in the background handler from the old list's context URL before that list is
    ''' disposed, then used to open the new session. It stays Nothing if no list was loaded when the
    ''' handler ran.
    ''' </summary>
    Private siteUrl As String = Nothing
    Private clientFactory As App.SharePoint.Sync.SharePointRequestClient = Nothing
    ''' <summary>
    ''' Passed to FindObject. Only when it equals RemoteObjectType.List afterwards is the found
    ''' object taken as the new journal.
    ''' </summary>
    Private browseObjectType As RemoteObjectType = Nothing
    Private remoteObject As Object = Nothing
    Private isWebServiceEnabled As Boolean = False
    ''' <summary>
    ''' Shared, so every instance of this form uses one context. The constructor of a new instance
    ''' and the refresh handler both replace it.
    ''' </summary>
    Private Shared remoteContext As App.VersionHistory.SharePointWeb = Nothing
    ''' <summary>
    ''' The list whose Fields fill the field chooser and supply the value editors. It is replaced or
    ''' set to Nothing by the refresh handler.
    ''' </summary>
    Private journal As App.VersionHistory.SharePointList

    ''' <summary>
    ''' Item type of FieldNameComboBox. The combo box shows items through ToString, so it shows
    ''' DisplayName, while the handlers read InternalName, FieldType and IsRequired back from
    ''' SelectedItem.
    ''' </summary>
    Private Class MetadataChoice
        Public DisplayName As String
        Public InternalName As String
        Public FieldType As String
        Public IsRequired As Boolean = False

        Public Sub New(ByVal text As String, ByVal name As String, ByVal typeName As String, ByVal required As Boolean)
            DisplayName = text
            InternalName = name
            FieldType = typeName
            IsRequired = required
        End Sub

        Public Overrides Function ToString() As String
            Return DisplayName
        End Function

        Public Function GetInternalName() As String
            Return InternalName
        End Function
    End Class
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Stores the references it is given and loads nothing. Fields and grids are filled only when
    ''' the Shown event calls RefreshState. Because remoteContext is Shared, building a second form
    ''' replaces the context of any form that is already open.
    ''' </summary>
    Public Sub New(ByVal context As App.VersionHistory.SharePointWeb, ByVal listJournal As App.VersionHistory.SharePointList, ByVal taskOptions As TaskSettings, ByVal connectionDetails As Wizard.ConnectionInfo, ByVal userCredentials As ICredentials)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        remoteContext = context
        journal = listJournal
        settings = taskOptions
        connection = connectionDetails
        networkCredentials = userCredentials
    End Sub
#End Region

#Region "Support Procedures"

#Region "Common Procedures"
    ''' <summary>
    ''' Only copies the grids and options into settings; nothing in this handler closes the form.
    ''' </summary>
    Private Sub OkButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click
        SaveMetadataSettings()
    End Sub

    ''' <summary>
    ''' Scans cell 2, the internal name, of each row and returns True at the first match. A row
    ''' whose internal-name cell is empty makes Equals throw; the Catch logs it and the method
    ''' reports False.
    ''' </summary>
    Public Function HasRowWithInternalName(ByVal internalName As String, ByVal grid As DataGridView) As Boolean
        Try
            For rowIndex As Integer = 0 To grid.Rows.Count - 1
                If grid.Item(2, rowIndex).Value.Equals(internalName) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText246(), StringTable.EncodedText247(), ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds the row whose cell 0, the display name, equals columnName, and writes a new value into
    ''' it through SetRowValue. The value comes from the specify panel or the option combo when
    ''' MetadataOptionsComboBox is visible. Otherwise the field type decides which editor the value
    ''' is read from. The callers pass the chosen field's display name, while duplicates are
    ''' detected by internal name. The result is never assigned, so the caller receives Nothing.
    ''' </summary>
    Public Function UpdateRowValue(ByVal grid As DataGridView, ByVal columnName As String, ByVal fieldType As String) As Object
        Try
            For rowIndex As Integer = 0 To grid.Rows.Count - 1
                If grid(0, rowIndex).Value.Equals(columnName) Then
                    ' For system columns the specify panel wins when it is enabled: its date
                    ' picker if that is visible, otherwise its text box. With the panel disabled,
                    ' the option text itself is stored.
                    If MetadataOptionsComboBox.Visible = True Then
                        If SpecifyPanel.Enabled = True Then
                            If SpecifyDatePicker.Visible = True Then
                                SetRowValue(grid, rowIndex, SpecifyDatePicker.Text, fieldType)
                            Else
                                SetRowValue(grid, rowIndex, SpecifyValueTextBox.Text, fieldType)
                            End If
                        Else
                            SetRowValue(grid, rowIndex, MetadataOptionsComboBox.Text, fieldType)
                        End If
                    Else
                        ' Date fields read the date picker, the two-item type reads the value
                        ' combo, and every other type reads ValueTextBox. Only this branch leaves
                        ' the loop at the first matching row.
                        Select Case fieldType
                            Case StringTable.TextAt600Len16()
                                SetRowValue(grid, rowIndex, FieldValueDatePicker.Text, fieldType)
                            Case StringTable.EncodedText221(), StringTable.EncodedText220()
                                SetRowValue(grid, rowIndex, ValueTextBox.Text, fieldType)
                            Case StringTable.TextAt38232Len22(), StringTable.TextAt38620Len22()
                                SetRowValue(grid, rowIndex, ValueTextBox.Text, fieldType)
                            Case StringTable.EncodedText214()
                                SetRowValue(grid, rowIndex, ValueTextBox.Text, fieldType)
                            Case StringTable.EncodedText237()
                                SetRowValue(grid, rowIndex, FieldValueComboBox.Text, fieldType)
                            Case StringTable.TextAt38030Len12(), StringTable.TextAt39364Len16()
                                ' The two numeric types are checked here before SetRowValue checks
                                ' them again, so a non-numeric entry shows the message and leaves
                                ' the row unchanged.
                                If IsNumeric(ValueTextBox.Text) Then
                                    SetRowValue(grid, rowIndex, ValueTextBox.Text, fieldType)
                                Else
                                    System.Windows.Forms.MessageBox.Show(StringTable.EncodedText209(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            Case Else
                                SetRowValue(grid, rowIndex, ValueTextBox.Text, fieldType)
                        End Select
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText245(), ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Writes the display value into cell 1 and the process value into cell 3 of the given row.
    ''' Each rule that fails shows a message and leaves the row unchanged. Nothing is thrown to the
    ''' caller, because the Catch logs any error.
    ''' </summary>
    Private Function SetRowValue(ByVal grid As DataGridView, ByVal rowIndex As Integer, ByVal value As String, ByVal fieldType As String) As Object
        Try
            ' These two types are written as given, even when the value is empty.
            If fieldType = StringTable.TextAt2634Len8() Or fieldType = StringTable.EncodedText242() Then
                grid.Item(1, rowIndex).Value = value
                grid.Item(3, rowIndex).Value = value
            ElseIf fieldType = StringTable.EncodedText214() Then
                If String.IsNullOrEmpty(CStr(ValueTextBox.Tag)) Then
                    If ValueTextBox.Text.IndexOf(StringTable.EncodedText215()) >= 0 Then
                        grid.Item(1, rowIndex).Value = value
                        grid.Item(3, rowIndex).Value = value
                    Else
                        System.Windows.Forms.MessageBox.Show(StringTable.EncodedText216(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    ' A Tag set by the search form becomes the process value, while the visible
                    ' text is shown as the display value.
                    grid.Item(1, rowIndex).Value = value
                    grid.Item(3, rowIndex).Value = ValueTextBox.Tag
                End If
            Else
                ' Empty values of all remaining types are refused. Numeric types must also pass
                ' IsNumeric, and date and other types are written as given.
                If String.IsNullOrEmpty(value) = False Then
                    If fieldType = StringTable.TextAt38030Len12() Or fieldType = StringTable.TextAt39364Len16() Then
                        If IsNumeric(value) Then
                            grid.Item(1, rowIndex).Value = value
                            grid.Item(3, rowIndex).Value = value
                        Else
                            System.Windows.Forms.MessageBox.Show(StringTable.EncodedText209(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    ElseIf fieldType = StringTable.TextAt600Len16() Then
                        grid.Item(1, rowIndex).Value = value
                        grid.Item(3, rowIndex).Value = value
                    Else
                        grid.Item(1, rowIndex).Value = value
                        grid.Item(3, rowIndex).Value = value
                    End If
                Else
                    System.Windows.Forms.MessageBox.Show(StringTable.EncodedText243(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText244(), ex.Message)
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Rebuilds the field chooser and sets the web service icon from the provider flag. Editable
    ''' fields go straight in. A fixed set of system column names is added only while the web
    ''' service is enabled, except two of those names, which are also added when it is disabled. The
    ''' result is True after the loop. If an exception occurs, the Catch logs it and the function
    ''' ends without a Return, so it yields False.
    ''' </summary>
    Private Function LoadFieldChoices() As Boolean
        FieldNameComboBox.Items.Clear()
        SelectValuesButton.Enabled = False
        Dim settingsProvider As ITaskSettingsProvider = Nothing
        Try
            ' Throws InvalidCastException if the connection object does not implement
            ' ITaskSettingsProvider. The Catch below handles it, and the chooser stays empty.
            settingsProvider = CType(CObj(connection), ITaskSettingsProvider)
            If settingsProvider.IsEnabled Then
                WebServiceStatusBox.Image = My.Resources.WS_Green
                StatusToolTip.SetToolTip(WebServiceStatusBox, StringTable.EncodedText240())
            Else
                WebServiceStatusBox.Image = My.Resources.WS_Grey
                StatusToolTip.SetToolTip(WebServiceStatusBox, StringTable.EncodedText241())
            End If
            If journal IsNot Nothing Then
                For Each field As App.VersionHistory.SharePointField In journal.Fields
                    ' An editable field with the excluded internal name falls to the ElseIf. That
                    ' name is in both lists below, so it is still added whether or not the service
                    ' is enabled. Non-editable fields are added only if their internal name is in
                    ' this set.
                    If field.IsEditable And Not field.InternalName = StringTable.TextAt9480Len22() Then
                        FieldNameComboBox.Items.Add(New MetadataChoice(field.DisplayName, field.InternalName, field.Type, field.Required))
                    ElseIf field.InternalName = StringTable.EncodedText229() Or field.InternalName = StringTable.EncodedText230() Or _
                    field.InternalName = StringTable.EncodedText212() Or field.InternalName = StringTable.EncodedText231() Or field.InternalName = StringTable.TextAt9480Len22() Or _
                    field.InternalName = StringTable.EncodedText232() Or field.InternalName = StringTable.EncodedText233() Or field.InternalName = StringTable.EncodedText226() Or _
                    field.InternalName = StringTable.ReadText4994Of10() Then
                        If settingsProvider.IsEnabled Then
                            FieldNameComboBox.Items.Add(New MetadataChoice(field.DisplayName, field.InternalName, field.Type, field.Required))
                        Else
                            ' With the service disabled, only these two system names are offered.
                            If field.InternalName = StringTable.TextAt9480Len22() Or field.InternalName = StringTable.ReadText4994Of10() Then
                                FieldNameComboBox.Items.Add(New MetadataChoice(field.DisplayName, field.InternalName, field.Type, field.Required))
                            End If
                        End If
                    End If
                Next
            End If
            Return True
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.TextAt16024Len20(), ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds both grids from settings in the cell order name, display, internal, process. When
    ''' DisplayValue is empty, Value is shown in cell 1 as well. This mirrors SaveMetadataSettings,
    ''' which stores cell 3 as Value and cell 1 as DisplayValue.
    ''' </summary>
    Private Sub LoadMetadataRows()
        FileMetadataView.Rows.Clear()
        For Each fileItem As FileMetadata In settings.FileMetadataColumns
            If String.IsNullOrEmpty(fileItem.DisplayValue) Then
                FileMetadataView.Rows.Add(fileItem.ColumnName, fileItem.Value, fileItem.InternalName, fileItem.Value)
            Else
                FileMetadataView.Rows.Add(fileItem.ColumnName, fileItem.DisplayValue, fileItem.InternalName, fileItem.Value)
            End If
        Next

        FolderMetadataView.Rows.Clear()
        For Each folderItem As FolderMetadata In settings.FolderMetadataColumns
            If String.IsNullOrEmpty(folderItem.DisplayValue) Then
                FolderMetadataView.Rows.Add(folderItem.ColumnName, folderItem.Value, folderItem.InternalName, folderItem.Value)
            Else
                FolderMetadataView.Rows.Add(folderItem.ColumnName, folderItem.DisplayValue, folderItem.InternalName, folderItem.Value)
            End If
        Next
        ' VersionSuppressRequired True selects the No option. SaveMetadataSettings applies the
        ' inverse mapping.
        If settings.FileOptions.VersionSuppressRequired = True Then
            VersionNoOption.Checked = True
        Else
            VersionYesOption.Checked = True
        End If
        FileMetadataView.Refresh()
    End Sub

    ''' <summary>
    ''' Only updates currentField so that SelectValuesButton_Click opens the right picker. It does
    ''' not change which editors are visible.
    ''' </summary>
    Private Sub SelectField(ByVal internalName As String)
        Try
            Dim unusedText As String = String.Empty
            For Each field As App.VersionHistory.SharePointField In journal.Fields
                If internalName = field.InternalName Then
                    currentField = field
                    Exit For
                End If
            Next
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText239(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets currentField to the field with this internal name and makes exactly one value editor
    ''' visible for its type: the date picker, the text box, or the two-item value combo. It also
    ''' loads the field's default value into that editor and enables the value picker button only
    ''' for types that have one. If no field matches, the editors are left as they were.
    ''' </summary>
    Private Sub ShowFieldValueEditor(ByVal internalName As String)
        Dim choices As New System.Collections.Specialized.StringCollection
        Dim lookupName As String = String.Empty
        Dim defaultText As String = String.Empty

        Try
            For Each field As App.VersionHistory.SharePointField In journal.Fields
                If internalName = field.InternalName Then
                    currentField = field

                    Select Case field.Type
                        Case StringTable.TextAt600Len16()
                            FieldValueDatePicker.Visible = True
                            ValueTextBox.Visible = False
                            FieldValueComboBox.Visible = False
                            MetadataOptionsComboBox.Visible = False
                            SelectValuesButton.Enabled = False
                            ' An empty default, or a default equal to the special token, becomes
                            ' today's date formatted as current-culture text. Any other default is
                            ' given to the picker as it stands.
                            If String.IsNullOrEmpty(field.DefaultValue) = False Then
                                If field.DefaultValue = StringTable.EncodedText236() Then
                                    FieldValueDatePicker.Text = CStr(DateTime.Today)
                                Else
                                    FieldValueDatePicker.Text = field.DefaultValue
                                End If
                            Else
                                FieldValueDatePicker.Text = CStr(DateTime.Today)
                            End If
                        ' The two choice types use the text box and enable the picker button,
                        ' which opens FieldValuePickerForm with AlternateTitle set.
                        Case StringTable.EncodedText221(), StringTable.TextAt38232Len22()
                            ValueTextBox.Visible = True
                            FieldValueComboBox.Visible = False
                            MetadataOptionsComboBox.Visible = False
                            FieldValueDatePicker.Visible = False
                            ValueTextBox.Text = field.DefaultValue
                            SelectValuesButton.Enabled = True
                            choices = field.Choices
                        ' The two lookup types use the same editor layout. They differ from the
                        ' choice types only in the picker settings applied in
                        ' SelectValuesButton_Click.
                        Case StringTable.EncodedText220(), StringTable.TextAt38620Len22()
                            ValueTextBox.Visible = True
                            FieldValueComboBox.Visible = False
                            MetadataOptionsComboBox.Visible = False
                            FieldValueDatePicker.Visible = False
                            ValueTextBox.Text = field.DefaultValue
                            SelectValuesButton.Enabled = True
                            lookupName = field.ListGuid
                        ' The two user types enable the picker button, which opens
                        ' PeoplePickerForm instead of the value picker.
                        Case StringTable.EncodedText222(), StringTable.EncodedText223()
                            ValueTextBox.Visible = True
                            FieldValueComboBox.Visible = False
                            MetadataOptionsComboBox.Visible = False
                            FieldValueDatePicker.Visible = False
                            ValueTextBox.Text = field.DefaultValue
                            SelectValuesButton.Enabled = True
                            defaultText = field.DefaultValue
                        ' This type offers a combo box with exactly two fixed entries. The field's
                        ' default value is put into its text.
                        Case StringTable.EncodedText237()
                            FieldValueComboBox.Visible = True
                            MetadataOptionsComboBox.Visible = False
                            ValueTextBox.Visible = False
                            FieldValueDatePicker.Visible = False
                            SelectValuesButton.Enabled = False
                            FieldValueComboBox.Items.Clear()
                            FieldValueComboBox.Items.Add(StringTable.TextAt7268Len6())
                            FieldValueComboBox.Items.Add(StringTable.ReadText406Of4())
                            FieldValueComboBox.Text = field.DefaultValue
                        ' This type enables the picker button, which opens BdcSearchForm. Its
                        ' result sets both the text and the Tag of ValueTextBox.
                        Case StringTable.EncodedText214()
                            ValueTextBox.Visible = True
                            FieldValueComboBox.Visible = False
                            MetadataOptionsComboBox.Visible = False
                            FieldValueDatePicker.Visible = False
                            ValueTextBox.Text = field.DefaultValue
                            SelectValuesButton.Enabled = True
                            defaultText = field.DefaultValue
                        ' Any other type gets a plain text box holding its default value, with no
                        ' picker.
                        Case Else
                            ValueTextBox.Visible = True
                            ValueTextBox.Text = ""
                            FieldValueComboBox.Visible = False
                            MetadataOptionsComboBox.Visible = False
                            FieldValueDatePicker.Visible = False
                            SelectValuesButton.Enabled = False
                            ValueTextBox.Text = field.DefaultValue
                    End Select
                    Exit For
                End If
            Next

        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText238(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the grid's current row, if there is one. GetLastRow returns -1 for an empty grid.
    ''' The new last row is selected only when the removed index was past it, that is, when the
    ''' removed row was the last one. For example, removing index 2 of three rows gives a last row
    ''' of 1, and 2 &gt; 1, so row 1 is selected. Removing index 0 gives 0 &lt;= 1, so no row is
    ''' selected explicitly.
    ''' </summary>
    Private Sub RemoveCurrentRow(ByVal grid As DataGridView)
        Try
            Dim currentRow As DataGridViewRow = grid.CurrentRow
            If Not currentRow Is Nothing Then
                Dim removedIndex As Integer = currentRow.Index
                grid.Rows.RemoveAt(removedIndex)
                Dim lastRow As Integer = grid.Rows.GetLastRow(DataGridViewElementStates.None)
                Dim selectLast As Integer = If(lastRow = -1 OrElse removedIndex <= lastRow, 0, 1)
                If selectLast <> 0 And lastRow < grid.Rows.Count Then
                    grid.Rows(lastRow).Selected = True
                End If
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText235(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both settings lists from the grids, so a row removed from a grid disappears from
    ''' settings. ResetSystemValueOptions runs first, so any system column without a row returns to
    ''' its none or default state. The Set helpers then apply the rows that exist. The folder, item
    ''' and version options are taken from the radio buttons. Any exception stops the save part way
    ''' and is only logged.
    ''' </summary>
    Public Sub SaveMetadataSettings()
        Dim fileRow As Integer
        Dim folderRow As Integer
        Dim columnName As String
        Dim displayValue As String
        Dim internalName As String
        Dim processValue As String
        Try
            fileRow = 0
            folderRow = 0
            columnName = String.Empty
            displayValue = String.Empty
            internalName = String.Empty
            processValue = String.Empty
            ' The settings lists are cleared before refilling. An exception in a later row
            ' therefore leaves them holding only the rows already added.
            fileMetadataList = settings.FileMetadataColumns
            folderMetadataList = settings.FolderMetadataColumns
            fileMetadataList.Clear()
            folderMetadataList.Clear()

            'Initialize the SystemValueOptions to default value
            ResetSystemValueOptions()

            For fileRow = 0 To FileMetadataView.Rows.Count - 1
                columnName = CStr(FileMetadataView.Rows(fileRow).Cells(0).Value)
                displayValue = CStr(FileMetadataView.Rows(fileRow).Cells(1).Value)
                internalName = CStr(FileMetadataView.Rows(fileRow).Cells(2).Value)
                processValue = CStr(FileMetadataView.Rows(fileRow).Cells(3).Value)
                ' Both branches add the same FileMetadata. The test only decides whether a system
                ' setter runs first. The constructor takes the process value second and the
                ' display value last, which is the reverse of the grid's cell order.
                If internalName = StringTable.EncodedText229() Or _
                internalName = StringTable.EncodedText230() Or _
                internalName = StringTable.EncodedText212() Or _
                internalName = StringTable.EncodedText231() Or _
                internalName = StringTable.TextAt9480Len22() Or _
                internalName = StringTable.EncodedText232() Or _
                internalName = StringTable.EncodedText233() Or _
                internalName = StringTable.EncodedText226() _
                Then
                    ' Rows are processed in grid order, so setters that share a field depend on
                    ' that order. For example, an approval-status row set to its first option
                    ' clears the approver comment stored by an earlier approver-comment row.
                    Select Case internalName
                        Case StringTable.EncodedText229()
                            SetCreatedDate(processValue, True)
                        Case StringTable.EncodedText230()
                            SetModifiedDate(processValue, True)
                        Case StringTable.EncodedText212()
                            SetCreatedBy(processValue, True)
                        Case StringTable.EncodedText231()
                            SetModifiedBy(processValue, True)
                        Case StringTable.TextAt9480Len22()
                            SetContentType(processValue, True)
                        Case StringTable.EncodedText232()
                            SetApprovalStatus(processValue, True)
                        Case StringTable.EncodedText233()
                            SetApproverComment(processValue, True)
                        Case StringTable.EncodedText226()
                            SetCheckInComment(processValue, True)
                    End Select

                    fileMetadataList.Add(New FileMetadata(columnName, processValue, internalName, displayValue))
                Else
                    fileMetadataList.Add(New FileMetadata(columnName, processValue, internalName, displayValue))
                End If
            Next

            columnName = ""
            displayValue = ""
            internalName = ""
            processValue = ""

            For folderRow = 0 To FolderMetadataView.Rows.Count - 1
                columnName = CStr(FolderMetadataView.Rows(folderRow).Cells(0).Value)
                displayValue = CStr(FolderMetadataView.Rows(folderRow).Cells(1).Value)
                internalName = CStr(FolderMetadataView.Rows(folderRow).Cells(2).Value)
                processValue = CStr(FolderMetadataView.Rows(folderRow).Cells(3).Value)
                ' The folder set omits the check-in comment name, so such a row is stored in the
                ' folder list but no setter runs for it.
                If internalName = StringTable.EncodedText229() Or _
                internalName = StringTable.EncodedText230() Or _
                internalName = StringTable.EncodedText212() Or _
                internalName = StringTable.EncodedText231() Or _
                internalName = StringTable.TextAt9480Len22() Or _
                internalName = StringTable.EncodedText232() Or _
                internalName = StringTable.EncodedText233() _
                Then
                    Select Case internalName
                        Case StringTable.EncodedText229()
                            SetCreatedDate(processValue, False)
                        Case StringTable.EncodedText230()
                            SetModifiedDate(processValue, False)
                        Case StringTable.EncodedText212()
                            SetCreatedBy(processValue, False)
                        Case StringTable.EncodedText231()
                            SetModifiedBy(processValue, False)
                        Case StringTable.TextAt9480Len22()
                            SetContentType(processValue, False)
                        Case StringTable.EncodedText232()
                            SetApprovalStatus(processValue, False)
                        Case StringTable.EncodedText233()
                            SetApproverComment(processValue, False)
                    End Select

                    folderMetadataList.Add(New FolderMetadata(columnName, processValue, internalName, displayValue))
                Else
                    folderMetadataList.Add(New FolderMetadata(columnName, processValue, internalName, displayValue))
                End If
            Next

            ' Both choices keep UpdateFolderItems True; only UpdateTopLevelOnly follows the radio.
            ' RefreshState reads that flag back to restore the choice.
            If UpdateAllItemsOption.Checked = True Then
                settings.FolderOptions.UpdateTopLevelOnly = False
                settings.FolderOptions.UpdateFolderItems = True
            Else
                settings.FolderOptions.UpdateTopLevelOnly = True
                settings.FolderOptions.UpdateFolderItems = True
            End If

            ' The all-folders choice sets both structure flags True, and the top-folder choice
            ' sets both False. RefreshState restores the radio from UpdateRootFolderOnly.
            If UpdateAllFoldersOption.Checked Then
                settings.FolderOptions.UpdateRootFolderOnly = False
                settings.FolderOptions.UpdateFolderStructureOnly = True
                settings.FolderOptions.UpdateWithFolderStructure = True
            Else
                settings.FolderOptions.UpdateRootFolderOnly = True
                settings.FolderOptions.UpdateWithFolderStructure = False
                settings.FolderOptions.UpdateFolderStructureOnly = False
            End If

            ' Yes clears VersionSuppressRequired, which is the inverse of the mapping in
            ' LoadMetadataRows.
            If VersionYesOption.Checked = True Then
                settings.FileOptions.VersionSuppressRequired = False
            Else
                settings.FileOptions.VersionSuppressRequired = True
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.TextAt17476Len8(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Puts every system-column setting into its empty state for files and folders. Import flags
    ''' become False, date and user options None, content type UseDefault, approval status None, and
    ''' all the strings empty. The approver-comment option fields and the check-in settings are not
    ''' touched here. SetApproverComment and SetCheckInComment set them only when a matching row
    ''' exists.
    ''' </summary>
    Private Sub ResetSystemValueOptions()
        settings.Metadata.ImportFileCreatedDate = False
        settings.Metadata.FileCreatedDateOptions = SystemDateUpdateOptions.None
        settings.Metadata.FileCreatedDate = ""

        settings.Metadata.ImportFolderCreatedDate = False
        settings.Metadata.FolderCreatedDateOptions = SystemDateUpdateOptions.None
        settings.Metadata.FolderCreatedDate = ""

        settings.Metadata.ImportFileModifiedDate = False
        settings.Metadata.FileModifiedDateOptions = SystemDateUpdateOptions.None
        settings.Metadata.FileModifiedDate = ""

        settings.Metadata.ImportFolderModifiedDate = False
        settings.Metadata.FolderModifiedDateOptions = SystemDateUpdateOptions.None
        settings.Metadata.FolderModifiedDate = ""

        settings.Metadata.ImportFileCreatedBy = False
        settings.Metadata.FileCreatedByOptions = SystemUserUpdateOptions.None
        settings.Metadata.FileCreatedBy = ""

        settings.Metadata.ImportFolderCreatedBy = False
        settings.Metadata.FolderCreatedByOptions = SystemUserUpdateOptions.None
        settings.Metadata.FolderCreatedBy = ""

        settings.Metadata.ImportFileModifiedBy = False
        settings.Metadata.FileModifiedByOptions = SystemUserUpdateOptions.None
        settings.Metadata.FileModifiedBy = ""

        settings.Metadata.ImportFolderModifiedBy = False
        settings.Metadata.FolderModifiedByOptions = SystemUserUpdateOptions.None
        settings.Metadata.FolderModifiedBy = ""

        settings.Metadata.FileContentTypeOption = ContentTypeOptions.UseDefault
        settings.Metadata.FileContentType = ""

        settings.Metadata.FolderContentTypeOption = ContentTypeOptions.UseDefault
        settings.Metadata.FolderContentType = ""

        settings.Metadata.FileContentApprovalStatus = ContentApprovalStatusOptions.None
        settings.Metadata.FileContentApprovalStatusComment = ""

        settings.Metadata.FolderContentApprovalStatus = ContentApprovalStatusOptions.None
        settings.Metadata.FolderContentApprovalStatusComment = ""

        settings.Metadata.FileContentApprovalStatusComment = ""
    End Sub

#End Region

#Region "Set UI"
    ''' <summary>
    ''' Runs on Shown to fill the chooser and grids. It enables the remove buttons only for
    ''' non-empty grids, restores the radio buttons from the folder options, and labels the tabs
    ''' with row counts. The label counts come from the settings lists, which match the grids just
    ''' after LoadMetadataRows. For a count n above zero the label is a prefix, then n, then a
    ''' suffix, and both count branches build the same text. A count of zero uses a separate string.
    ''' </summary>
    Public Sub RefreshState()
        Try
            Dim folderCount As Integer
            Dim fileCount As Integer = 0
            folderCount = 0
            LoadFieldChoices()
            LoadMetadataRows()
            RemoveFileMetadataButton.Enabled = FileMetadataView.Rows.Count > 0
            RemoveFolderMetadataButton.Enabled = FolderMetadataView.Rows.Count > 0

            If settings.FolderOptions.UpdateTopLevelOnly = True Then
                UpdateTopItemsOption.Checked = True
            Else
                UpdateAllItemsOption.Checked = True
            End If

            If settings.FolderOptions.UpdateRootFolderOnly = True Then
                UpdateTopFolderOption.Checked = True
            Else
                UpdateAllFoldersOption.Checked = True
            End If

            fileCount = settings.FileMetadataColumns.Count
            folderCount = settings.FolderMetadataColumns.Count

            If fileCount > 0 Then
                If fileCount > 1 Then
                    ItemMetadataTab.Text = StringTable.EncodedText196() _
                    & fileCount & StringTable.TextAt2512Len2()
                Else
                    ItemMetadataTab.Text = StringTable.EncodedText196() _
                    & fileCount & StringTable.TextAt2512Len2()
                End If
            Else
                ItemMetadataTab.Text = StringTable.EncodedText197()
            End If

            If folderCount > 0 Then
                If folderCount > 1 Then
                    FolderMetadataTab.Text = StringTable.EncodedText194() _
                    & folderCount & StringTable.TextAt2512Len2()
                Else
                    FolderMetadataTab.Text = StringTable.EncodedText194() _
                    & folderCount & StringTable.TextAt2512Len2()
                End If
            Else
                FolderMetadataTab.Text = StringTable.EncodedText195()
            End If

        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.TextAt546Len8(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loading waits for Shown, so the constructor can finish before settings are read.
    ''' </summary>
    Private Sub MetadataUpdateForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        RefreshState()
    End Sub
#End Region

#Region "Controls Event"
    ''' <summary>
    ''' Closes without calling SaveMetadataSettings, so grid edits never reach the settings lists.
    ''' </summary>
    Private Sub CancelMetadataButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelMetadataButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switches the value editors for the newly chosen field. Seven system column names get a
    ''' custom layout with the option combo or the date picker, and every other name goes to
    ''' ShowFieldValueEditor. The specify controls are disabled first and are enabled again only by
    ''' MetadataOptionsComboBox_SelectedIndexChanged.
    ''' </summary>
    Private Sub FieldNameComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FieldNameComboBox.SelectedIndexChanged
        Try
            ' With no item selected, for example after the chooser is cleared, reading
            ' choice.InternalName throws and the Catch only logs it.
            Dim choice As MetadataChoice = CType(FieldNameComboBox.SelectedItem, MetadataChoice)
            Dim internalName As String = choice.InternalName
            SpecifyDatePicker.Enabled = False
            SpecifyValueTextBox.Enabled = False

            If internalName = StringTable.EncodedText229() Or _
            internalName = StringTable.EncodedText230() Or _
            internalName = StringTable.EncodedText212() Or _
            internalName = StringTable.EncodedText231() Or _
            internalName = StringTable.TextAt9480Len22() Or _
            internalName = StringTable.EncodedText232() Or _
            internalName = StringTable.EncodedText233() Then

                ' The default layout for system columns: the option combo is shown and cleared,
                ' and the picker button is off. Each case below then adjusts it.
                MetadataOptionsComboBox.Visible = True
                ValueTextBox.Visible = False
                FieldValueComboBox.Visible = False
                FieldValueDatePicker.Visible = False
                SelectValuesButton.Enabled = False
                MetadataOptionsComboBox.Text = ""
                ValueTextBox.Text = ""

                Select Case internalName
                    ' The created date uses the plain date picker, and SetCreatedDate later parses
                    ' the stored text.
                    Case StringTable.EncodedText229()
                        MetadataOptionsComboBox.Visible = False
                        FieldValueDatePicker.Visible = True
                    Case StringTable.EncodedText230()
                        ' Setting SelectedIndex to 0 after refilling raises
                        ' MetadataOptionsComboBox_SelectedIndexChanged. SetModifiedDate maps the
                        ' first option to None, the third to the SharePoint column, and any other
                        ' value, such as a date picked through the second option, to a specified
                        ' value.
                        MetadataOptionsComboBox.Items.Clear()
                        MetadataOptionsComboBox.Items.Add(StringTable.EncodedText205())
                        MetadataOptionsComboBox.Items.Add(StringTable.ReadText46540Of26())
                        MetadataOptionsComboBox.Items.Add(StringTable.ReadText46018Of68())
                        MetadataOptionsComboBox.SelectedIndex = 0
                    ' The created-by field uses the text box, and SelectField makes currentField
                    ' this field so that the picker button opens the people picker.
                    Case StringTable.EncodedText212()
                        MetadataOptionsComboBox.Visible = False
                        ValueTextBox.Visible = True
                        SelectValuesButton.Enabled = True
                        SelectField(StringTable.EncodedText212())
                    ' SetModifiedBy maps these three options. Choosing the second one opens the
                    ' specify text box with the picker button enabled.
                    Case StringTable.EncodedText231()
                        MetadataOptionsComboBox.Items.Clear()
                        MetadataOptionsComboBox.Items.Add(StringTable.EncodedText202())
                        MetadataOptionsComboBox.Items.Add(StringTable.ReadText43408Of36())
                        MetadataOptionsComboBox.Items.Add(StringTable.ReadText42954Of78())
                        MetadataOptionsComboBox.SelectedIndex = 0
                        SelectField(StringTable.EncodedText231())
                    ' The first option means the default content type in SetContentType. The
                    ' second opens a free-text specify box with no picker.
                    Case StringTable.TextAt9480Len22()
                        MetadataOptionsComboBox.Items.Clear()
                        MetadataOptionsComboBox.Items.Add(StringTable.TextAt23416Len22())
                        MetadataOptionsComboBox.Items.Add(StringTable.EncodedText208())
                        MetadataOptionsComboBox.SelectedIndex = 0
                    ' These six options correspond one to one to the cases in SetApprovalStatus.
                    Case StringTable.EncodedText232()
                        MetadataOptionsComboBox.Items.Clear()
                        MetadataOptionsComboBox.Items.Add(StringTable.EncodedText082())
                        MetadataOptionsComboBox.Items.Add(StringTable.ReadText40606Of16())
                        MetadataOptionsComboBox.Items.Add(StringTable.ReadText40460Of14())
                        MetadataOptionsComboBox.Items.Add(StringTable.ReadText40330Of16())
                        MetadataOptionsComboBox.Items.Add(StringTable.ReadText40100Of10())
                        MetadataOptionsComboBox.Items.Add(StringTable.ReadText3298Of18())

                        MetadataOptionsComboBox.SelectedIndex = 0
                    Case StringTable.EncodedText233()
                        MetadataOptionsComboBox.Visible = False
                        ValueTextBox.Visible = True
                    Case StringTable.EncodedText226()
                        MetadataOptionsComboBox.Visible = False
                        ValueTextBox.Visible = True
                End Select
            Else
                ShowFieldValueEditor(internalName)
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText234(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the picker that fits currentField. The value picker handles choice, lookup and other
    ''' types, the people picker handles user types, BdcSearchForm handles the search type, and the
    ''' comment editor opens when the field is the check-in comment. The chosen text goes to
    ''' ValueTextBox, or to the specify box while that box is enabled. The value picker and the
    ''' people picker are disposed in Finally.
    ''' </summary>
    Private Sub SelectValuesButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectValuesButton.Click
        Dim searchForm As BdcSearchForm
        Dim pickerForm As FieldValuePickerForm = Nothing
        Dim selectedField As App.VersionHistory.SharePointField = Nothing
        Dim valueNames As New List(Of String)
        Dim appendValues As Boolean
        Dim multiPicker As App.Menus.PeoplePickerForm = Nothing
        Dim selectedText As String
        Dim entries As List(Of App.Menus.NamePair) = Nothing
        selectedText = Nothing
        appendValues = False
        searchForm = Nothing

        Try
            selectedField = currentField
            pickerForm = New FieldValuePickerForm(selectedField, ValueTextBox.Text)
            Try
                ' Lookup types leave AlternateTitle off and choice types turn it on. The
                ' multi-value variants of each set MultiSelect.
                Select Case selectedField.Type
                    Case StringTable.EncodedText220()
                        pickerForm.MultiSelect = False
                        pickerForm.AlternateTitle = False
                    Case StringTable.TextAt38620Len22()
                        pickerForm.MultiSelect = True
                        pickerForm.AlternateTitle = False
                    Case StringTable.EncodedText221()
                        pickerForm.MultiSelect = False
                        pickerForm.AlternateTitle = True
                    Case StringTable.TextAt38232Len22()
                        pickerForm.MultiSelect = True
                        pickerForm.AlternateTitle = True
                    Case StringTable.EncodedText222()
                        pickerForm.MultiSelect = False
                        ' The single-user type passes True to the people picker and keeps only one
                        ' name. The multi-user type passes False and appends every name.
                        multiPicker = New App.Menus.PeoplePickerForm(remoteContext, True)
                        appendValues = False
                    Case StringTable.EncodedText223()
                        pickerForm.MultiSelect = True
                        multiPicker = New App.Menus.PeoplePickerForm(remoteContext, False)
                        appendValues = True
                    Case StringTable.EncodedText214()
                        searchForm = New BdcSearchForm(remoteContext.Url, networkCredentials, selectedField)
                End Select
            Catch selectEx As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText224(), selectEx.Message)
                System.Windows.Forms.MessageBox.Show(StringTable.EncodedText225() & selectEx.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

            If selectedField.InternalName <> StringTable.EncodedText226() Then
                ' Every type other than the two user types and the search type uses
                ' FieldValuePickerForm.
                If Not (selectedField.Type = StringTable.EncodedText222()) And Not (selectedField.Type = StringTable.EncodedText223()) And Not (selectedField.Type = StringTable.EncodedText214()) Then
                    If pickerForm.ShowDialog() = DialogResult.OK Then
                        ValueTextBox.Text = pickerForm.SelectedValues
                    End If
                ElseIf selectedField.Type = StringTable.EncodedText214() Then
                    If searchForm.ShowDialog() = DialogResult.OK Then
                        ValueTextBox.Text = searchForm.SelectedValue
                        ' Tag must be set after Text. Assigning Text raises TextChanged, which
                        ' clears the Tag, so the reverse order would lose the search result's key.
                        ValueTextBox.Tag = searchForm.SelectedTag
                    End If
                ElseIf multiPicker IsNot Nothing Then
                    If multiPicker.ShowDialog() = DialogResult.OK Then
                        entries = multiPicker.CachedItems
                        ' In append mode each key is followed by the separator, so two keys give
                        ' key, separator, key, separator. In single mode only the last key is
                        ' kept. selectedText starts as Nothing, which VB treats as empty when
                        ' concatenating.
                        For Each entry As App.Menus.NamePair In entries
                            If appendValues Then
                                selectedText = selectedText & entry.Key & StringTable.EncodedText227()
                            Else
                                selectedText = entry.Key
                            End If
                        Next
                        ' The specify text box is enabled only after an option in the option combo
                        ' opened the specify panel, so in that case the people picker's result
                        ' goes there.
                        If SpecifyValueTextBox.Enabled = True Then
                            SpecifyValueTextBox.Text = selectedText
                        Else
                            ValueTextBox.Text = selectedText
                        End If
                    End If
                End If
            Else
                EditCheckInComment()
            End If

        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText228(), ex.Message)
        Finally
            If multiPicker IsNot Nothing Then
                multiPicker.Dispose()
                multiPicker = Nothing
            End If
            If pickerForm IsNot Nothing Then
                pickerForm.Dispose()
                pickerForm = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Opens the comment editor on the current ValueTextBox text, with two macro values. One is the
    ''' destination site's user context name, or the Windows user name when that is empty. The other
    ''' is the task name, or a fixed fallback. OK writes the editor's expression back into
    ''' ValueTextBox.
    ''' </summary>
    Private Sub EditCheckInComment()
        Dim commentEditor As Wizard.CommentEditorDialog = Nothing
        Dim macroValues As Dictionary(Of String, String)
        Try
            macroValues = New Dictionary(Of String, String)

            If String.IsNullOrEmpty(settings.DestinationSite.UserContextName) = False Then
                macroValues.Add(StringTable.ReadText5490Of18(), settings.DestinationSite.UserContextName)
            Else
                macroValues.Add(StringTable.ReadText5490Of18(), Global.My.User.Name)
            End If

            ' The cast to TaskBase throws if settings is not one. The Catch logs it and no editor
            ' is shown.
            If String.IsNullOrEmpty(CType(settings, Pelvera.SPListM.TaskBase).TaskName) = False Then
                macroValues.Add(StringTable.TextAt4196Len18(), CType(settings, Pelvera.SPListM.TaskBase).TaskName)
            Else
                macroValues.Add(StringTable.TextAt4196Len18(), StringTable.ReadText33074Of16())
            End If

            commentEditor = New Wizard.CommentEditorDialog(StringTable.ReadText32916Of124(), ValueTextBox.Text, macroValues)
            commentEditor.SetValidation(True)

            commentEditor.Text = StringTable.ReadText30778Of34()
            commentEditor.CreateParameters(StringTable.ReadText20462Of10(), StringTable.ReadText30186Of24())
            commentEditor.SetMacroFieldParenthesis(Pelvera.Office.Application.UI.MacroFieldParenthesis.Locale)

            If commentEditor.ShowDialog() = DialogResult.OK Then
                ValueTextBox.Text = commentEditor.UpdatedExpression()
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText219(), ex.Message)
        Finally
            macroValues = Nothing
            If commentEditor IsNot Nothing Then
                commentEditor.Dispose()
                commentEditor = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' After a removal, the button state and the tab count are recomputed from the grid's own row
    ''' count.
    ''' </summary>
    Private Sub RemoveFileMetadataButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveFileMetadataButton.Click
        RemoveCurrentRow(FileMetadataView)
        RemoveFileMetadataButton.Enabled = FileMetadataView.Rows.Count > 0
        UpdateFileTabLabel()
    End Sub

    Private Sub RemoveFolderMetadataButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveFolderMetadataButton.Click
        RemoveCurrentRow(FolderMetadataView)
        RemoveFolderMetadataButton.Enabled = FolderMetadataView.Rows.Count > 0
        UpdateFolderTabLabel()
    End Sub

    ''' <summary>
    ''' Adds a folder row from whichever editor is visible, checked in this order: value combo, date
    ''' picker, text box, option combo. If a row with the same internal name already exists,
    ''' UpdateRowValue rewrites it instead, finding it by display name. A required or numeric field
    ''' that fails validation in AddMetadataRow shows a message and adds nothing.
    ''' </summary>
    Private Sub AssignValueToFolderButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AssignValueToFolderButton.Click
        Dim alreadyAdded As Boolean = False
        Try
            Dim choice As MetadataChoice = CType(FieldNameComboBox.SelectedItem, MetadataChoice)
            If choice IsNot Nothing Then
                Dim columnName As String = choice.DisplayName
                Dim internalName As String = choice.InternalName

                If Not String.IsNullOrEmpty(columnName) Then
                    alreadyAdded = HasRowWithInternalName(internalName, FolderMetadataView)
                    If alreadyAdded = False Then
                        If FieldValueComboBox.Visible = True Then
                            AddMetadataRow(choice, FolderMetadataView, columnName, FieldValueComboBox.Text, internalName, FieldValueComboBox.Text)
                        ElseIf FieldValueDatePicker.Visible = True Then
                            AddMetadataRow(choice, FolderMetadataView, columnName, FieldValueDatePicker.Text, internalName, FieldValueDatePicker.Text)
                        ElseIf ValueTextBox.Visible = True Then
                            If choice.FieldType = StringTable.EncodedText214() Then
                                ' For the search type, typed text needs the marker string. A value
                                ' chosen in the search form stores its Tag as the process value
                                ' and the text as the display value.
                                If String.IsNullOrEmpty(CStr(ValueTextBox.Tag)) Then
                                    If ValueTextBox.Text.IndexOf(StringTable.EncodedText215()) >= 0 Then
                                        AddMetadataRow(choice, FolderMetadataView, columnName, ValueTextBox.Text, internalName, ValueTextBox.Text)
                                    Else
                                        System.Windows.Forms.MessageBox.Show(StringTable.EncodedText216(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                Else
                                    AddMetadataRow(choice, FolderMetadataView, columnName, ValueTextBox.Text, internalName, CStr(ValueTextBox.Tag))
                                End If
                            Else
                                AddMetadataRow(choice, FolderMetadataView, columnName, ValueTextBox.Text, internalName, ValueTextBox.Text)
                            End If
                        ElseIf MetadataOptionsComboBox.Visible = True Then
                            ' With the specify panel enabled, the specified date or text is
                            ' stored. Otherwise the chosen option's text is stored, and the Set
                            ' helpers interpret it on save.
                            If SpecifyPanel.Enabled = True Then
                                If SpecifyDatePicker.Visible = True Then
                                    AddMetadataRow(choice, FolderMetadataView, columnName, SpecifyDatePicker.Text, internalName, SpecifyDatePicker.Text)
                                Else
                                    AddMetadataRow(choice, FolderMetadataView, columnName, SpecifyValueTextBox.Text, internalName, SpecifyValueTextBox.Text)
                                End If
                            Else
                                AddMetadataRow(choice, FolderMetadataView, columnName, MetadataOptionsComboBox.Text, internalName, MetadataOptionsComboBox.Text)
                            End If
                        End If
                    Else
                        UpdateRowValue(FolderMetadataView, choice.DisplayName, choice.FieldType)
                    End If
                    RemoveFolderMetadataButton.Enabled = FolderMetadataView.Rows.Count > 0
                    UpdateFolderTabLabel()
                End If
            End If

        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText218(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as the folder handler for the file grid. It also checks the list's base type
    ''' for one column, and it refreshes the file grid afterwards.
    ''' </summary>
    Private Sub AssignValueToFileButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AssignValueToFileButton.Click
        Dim alreadyAdded As Boolean = False
        Try
            Dim choice As MetadataChoice = CType(FieldNameComboBox.SelectedItem, MetadataChoice)
            If choice IsNot Nothing Then
                Dim columnName As String = choice.DisplayName
                Dim internalName As String = choice.InternalName

                If Not String.IsNullOrEmpty(columnName) Then
                    ' EncodedText212 cannot be assigned to files when
                    ' journal.BaseType returns 1. The folder handler has no
                    ' such check.
                    If journal IsNot Nothing AndAlso internalName = StringTable.EncodedText212() AndAlso journal.BaseType = 1 Then
                        System.Windows.Forms.MessageBox.Show(StringTable.EncodedText213(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ' Duplicates are detected by internal name, but an existing row is updated
                        ' by matching its display name.
                        alreadyAdded = HasRowWithInternalName(internalName, FileMetadataView)
                        If alreadyAdded = False Then
                            If FieldValueComboBox.Visible = True Then
                                AddMetadataRow(choice, FileMetadataView, columnName, FieldValueComboBox.Text, internalName, FieldValueComboBox.Text)
                            ElseIf FieldValueDatePicker.Visible = True Then
                                AddMetadataRow(choice, FileMetadataView, columnName, FieldValueDatePicker.Text, internalName, FieldValueDatePicker.Text)
                            ElseIf ValueTextBox.Visible = True Then
                                If choice.FieldType = StringTable.EncodedText214() Then
                                    If String.IsNullOrEmpty(CStr(ValueTextBox.Tag)) Then
                                        If ValueTextBox.Text.IndexOf(StringTable.EncodedText215()) >= 0 Then
                                            AddMetadataRow(choice, FileMetadataView, columnName, ValueTextBox.Text, internalName, ValueTextBox.Text)
                                        Else
                                            System.Windows.Forms.MessageBox.Show(StringTable.EncodedText216(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        End If
                                    Else
                                        AddMetadataRow(choice, FileMetadataView, columnName, ValueTextBox.Text, internalName, CStr(ValueTextBox.Tag))
                                    End If
                                Else
                                    AddMetadataRow(choice, FileMetadataView, columnName, ValueTextBox.Text, internalName, ValueTextBox.Text)
                                End If
                            ElseIf MetadataOptionsComboBox.Visible = True Then
                                If SpecifyPanel.Enabled = True Then
                                    If SpecifyDatePicker.Visible = True Then
                                        AddMetadataRow(choice, FileMetadataView, columnName, SpecifyDatePicker.Text, internalName, SpecifyDatePicker.Text)
                                    Else
                                        AddMetadataRow(choice, FileMetadataView, columnName, SpecifyValueTextBox.Text, internalName, SpecifyValueTextBox.Text)
                                    End If
                                Else
                                    AddMetadataRow(choice, FileMetadataView, columnName, MetadataOptionsComboBox.Text, internalName, MetadataOptionsComboBox.Text)
                                End If
                            End If
                        Else
                            UpdateRowValue(FileMetadataView, choice.DisplayName, choice.FieldType)
                        End If
                    End If

                    RemoveFileMetadataButton.Enabled = FileMetadataView.Rows.Count > 0
                    UpdateFileTabLabel()
                End If
            End If
            FileMetadataView.Refresh()
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText217(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Validates displayValue and then adds the four cells. Required fields refuse an empty value,
    ''' and required numeric fields must also pass IsNumeric. Optional numeric fields accept an
    ''' empty or numeric value, and all other fields are added as given. For example, an optional
    ''' numeric field with "abc" shows a message, while an empty one is added. processValue is
    ''' stored without checks.
    ''' </summary>
    Private Sub AddMetadataRow(ByVal choice As MetadataChoice, ByVal grid As DataGridView, ByVal columnName As String, ByVal displayValue As String, ByVal internalName As String, ByVal processValue As String)
        Try
            If choice.IsRequired Then
                If Not String.IsNullOrEmpty(displayValue) Then
                    If choice.FieldType = StringTable.TextAt38030Len12() Or choice.FieldType = StringTable.TextAt39364Len16() Then
                        If IsNumeric(displayValue) Then
                            grid.Rows.Add(columnName, displayValue, internalName, processValue)
                        Else
                            System.Windows.Forms.MessageBox.Show(StringTable.EncodedText209(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        grid.Rows.Add(columnName, displayValue, internalName, processValue)
                    End If
                Else
                    System.Windows.Forms.MessageBox.Show(StringTable.EncodedText210(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                If choice.FieldType = StringTable.TextAt38030Len12() Or choice.FieldType = StringTable.TextAt39364Len16() Then
                    ' IsNumeric returns False for an empty string, so the empty case needs its own
                    ' branch below.
                    If (IsNumeric(displayValue) = True And String.IsNullOrEmpty(displayValue) = False) Then
                        grid.Rows.Add(columnName, displayValue, internalName, processValue)
                    ElseIf String.IsNullOrEmpty(displayValue) Then
                        grid.Rows.Add(columnName, displayValue, internalName, processValue)
                    Else
                        System.Windows.Forms.MessageBox.Show(StringTable.EncodedText209(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    grid.Rows.Add(columnName, displayValue, internalName, processValue)
                End If
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText211(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Three options open the specify panel. The date option shows the date picker, the custom
    ''' content type option shows the text box with no picker, and the modified-by specify option
    ''' shows the text box with the picker button enabled. Any other option disables the panel, so
    ''' the option text itself is stored. The specify text is cleared on every change.
    ''' </summary>
    Private Sub MetadataOptionsComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MetadataOptionsComboBox.SelectedIndexChanged
        Dim selectedOption As String = MetadataOptionsComboBox.Text
        SelectValuesButton.Enabled = False
        SpecifyValueTextBox.Text = ""
        If selectedOption = StringTable.EncodedText208() Or _
            selectedOption = StringTable.ReadText43408Of36() Or _
            selectedOption = StringTable.ReadText46540Of26() Then
            SpecifyPanel.Enabled = True

            If selectedOption = StringTable.ReadText46540Of26() Then
                SpecifyValueTextBox.Visible = False
                SpecifyDatePicker.Visible = True
                SpecifyDatePicker.Enabled = True
            ElseIf selectedOption = StringTable.EncodedText208() Then
                SpecifyValueTextBox.Visible = True
                SpecifyDatePicker.Visible = False
                SpecifyValueTextBox.Enabled = True
                SelectValuesButton.Enabled = False
            Else
                SpecifyValueTextBox.Visible = True
                SpecifyDatePicker.Visible = False
                SpecifyValueTextBox.Enabled = True
                SelectValuesButton.Enabled = True
            End If
        Else
            SpecifyPanel.Enabled = False
        End If
    End Sub
#End Region

#Region "Date Columns"
    ''' <summary>
    ''' The import flag follows whether the value is non-empty. The option becomes UseSpecifiedValue
    ''' only when the text parses as an invariant-culture date assumed and adjusted to UTC, and None
    ''' otherwise, while the import flag stays set. The stored string is the parsed date converted
    ''' back to text. When the value is empty or fails to parse, the date keeps its default, and
    ''' that default's text is stored.
    ''' </summary>
    Private Sub SetCreatedDate(ByVal value As String, ByVal isFile As Boolean)
        Dim fileDate As Date
        Dim folderDate As Date

        Try
            If isFile Then
                fileDate = Nothing
                settings.Metadata.ImportFileCreatedDate = Not String.IsNullOrEmpty(value)

                If settings.Metadata.ImportFileCreatedDate Then
                    'Here we set type of DateUpdateValue, not value
                    settings.Metadata.FileCreatedDateOptions = SystemDateUpdateOptions.UseSpecifiedValue
                    If Date.TryParse(value, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal Or DateTimeStyles.AssumeUniversal, fileDate) = False Then
                        settings.Metadata.FileCreatedDateOptions = SystemDateUpdateOptions.None
                    End If
                Else
                    settings.Metadata.FileCreatedDateOptions = SystemDateUpdateOptions.None
                End If
                settings.Metadata.FileCreatedDate = CStr(fileDate)
            Else
                folderDate = Nothing
                settings.Metadata.ImportFolderCreatedDate = Not String.IsNullOrEmpty(value)
                If settings.Metadata.ImportFolderCreatedDate Then
                    'Here we set type of DateUpdateValue, not value
                    settings.Metadata.FolderCreatedDateOptions = SystemDateUpdateOptions.UseSpecifiedValue
                    If Date.TryParse(value, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal Or DateTimeStyles.AssumeUniversal, folderDate) = False Then
                        settings.Metadata.FolderCreatedDateOptions = SystemDateUpdateOptions.None
                    End If
                Else
                    settings.Metadata.FolderCreatedDateOptions = SystemDateUpdateOptions.None
                End If
                settings.Metadata.FolderCreatedDate = CStr(folderDate)
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText207(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The import flag is False only for the first option. The first option maps to None, the third
    ''' to the SharePoint column, and anything else, including an empty value, to UseSpecifiedValue
    ''' with that text stored.
    ''' </summary>
    Private Sub SetModifiedDate(ByVal value As String, ByVal isFile As Boolean)
        Try
            If isFile Then
                settings.Metadata.ImportFileModifiedDate = (value <> StringTable.EncodedText205())
                Select Case value
                    Case StringTable.EncodedText205()
                        settings.Metadata.FileModifiedDateOptions = SystemDateUpdateOptions.None
                        settings.Metadata.FileModifiedDate = ""
                    Case StringTable.ReadText46018Of68()
                        settings.Metadata.FileModifiedDateOptions = SystemDateUpdateOptions.SharePointColumn
                        settings.Metadata.FileModifiedDate = ""
                    Case Else
                        settings.Metadata.FileModifiedDateOptions = SystemDateUpdateOptions.UseSpecifiedValue
                        settings.Metadata.FileModifiedDate = value
                End Select
            Else
                settings.Metadata.ImportFolderModifiedDate = (value <> StringTable.EncodedText205())
                Select Case value
                    Case StringTable.EncodedText205()
                        settings.Metadata.FolderModifiedDateOptions = SystemDateUpdateOptions.None
                        settings.Metadata.FolderModifiedDate = ""
                    Case StringTable.ReadText46018Of68()
                        settings.Metadata.FolderModifiedDateOptions = SystemDateUpdateOptions.SharePointColumn
                        settings.Metadata.FolderModifiedDate = ""
                    Case Else
                        settings.Metadata.FolderModifiedDateOptions = SystemDateUpdateOptions.UseSpecifiedValue
                        settings.Metadata.FolderModifiedDate = value
                End Select
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText206(), ex.Message)
        End Try
    End Sub
#End Region

#Region "User Columns"
    ''' <summary>
    ''' The option is always UseSpecifiedValue. Only the import flag shows whether a user name was
    ''' actually given.
    ''' </summary>
    Private Sub SetCreatedBy(ByVal value As String, ByVal isFile As Boolean)
        Try
            If isFile Then
                settings.Metadata.ImportFileCreatedBy = Not String.IsNullOrEmpty(value)
                settings.Metadata.FileCreatedByOptions = SystemUserUpdateOptions.UseSpecifiedValue
                settings.Metadata.FileCreatedBy = value
            Else
                settings.Metadata.ImportFolderCreatedBy = Not String.IsNullOrEmpty(value)
                settings.Metadata.FolderCreatedByOptions = SystemUserUpdateOptions.UseSpecifiedValue
                settings.Metadata.FolderCreatedBy = value
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText204(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors SetModifiedDate for users. The first option turns import off, the third uses the
    ''' SharePoint column, and any other text is stored as the specified user.
    ''' </summary>
    Private Sub SetModifiedBy(ByVal value As String, ByVal isFile As Boolean)
        Try
            If isFile Then
                settings.Metadata.ImportFileModifiedBy = (value <> StringTable.EncodedText202())
                Select Case value
                    Case StringTable.EncodedText202()
                        settings.Metadata.FileModifiedByOptions = SystemUserUpdateOptions.None
                        settings.Metadata.FileModifiedBy = ""
                    Case StringTable.ReadText42954Of78()
                        settings.Metadata.FileModifiedByOptions = SystemUserUpdateOptions.SharePointColumn
                        settings.Metadata.FileModifiedBy = ""
                    Case Else
                        settings.Metadata.FileModifiedByOptions = SystemUserUpdateOptions.UseSpecifiedValue
                        settings.Metadata.FileModifiedBy = value
                End Select
            Else
                settings.Metadata.ImportFolderModifiedBy = (value <> StringTable.EncodedText202())
                Select Case value
                    Case StringTable.EncodedText202()
                        settings.Metadata.FolderModifiedByOptions = SystemUserUpdateOptions.None
                        settings.Metadata.FolderModifiedBy = ""
                    Case StringTable.ReadText42954Of78()
                        settings.Metadata.FolderModifiedByOptions = SystemUserUpdateOptions.SharePointColumn
                        settings.Metadata.FolderModifiedBy = ""
                    Case Else
                        settings.Metadata.FolderModifiedByOptions = SystemUserUpdateOptions.UseSpecifiedValue
                        settings.Metadata.FolderModifiedBy = value
                End Select
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText203(), ex.Message)
        End Try
    End Sub
#End Region

#Region "Content Type and Approval Columns"
    ''' <summary>
    ''' Any value other than the default option, including an empty one, is stored as a specified
    ''' content type.
    ''' </summary>
    Private Sub SetContentType(ByVal value As String, ByVal isFile As Boolean)
        Try
            If isFile Then
                If value = StringTable.TextAt23416Len22() Then
                    settings.Metadata.FileContentTypeOption = ContentTypeOptions.UseDefault
                    settings.Metadata.FileContentType = ""
                Else
                    settings.Metadata.FileContentTypeOption = ContentTypeOptions.Specified
                    settings.Metadata.FileContentType = value
                End If
            Else
                If value = StringTable.TextAt23416Len22() Then
                    settings.Metadata.FolderContentTypeOption = ContentTypeOptions.UseDefault
                    settings.Metadata.FolderContentType = ""
                Else
                    settings.Metadata.FolderContentTypeOption = ContentTypeOptions.Specified
                    settings.Metadata.FolderContentType = value
                End If
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText201(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A value outside the six options changes nothing, so the reset value None remains. Only the
    ''' None option clears the approval comment, which is why the order of grid rows can matter.
    ''' </summary>
    Private Sub SetApprovalStatus(ByVal value As String, ByVal isFile As Boolean)
        Try
            If isFile Then
                Select Case value
                    Case StringTable.EncodedText082()
                        settings.Metadata.FileContentApprovalStatus = ContentApprovalStatusOptions.None
                        settings.Metadata.FileContentApprovalStatusComment = ""
                    Case StringTable.ReadText40606Of16()
                        settings.Metadata.FileContentApprovalStatus = ContentApprovalStatusOptions.Approved
                    Case StringTable.ReadText40100Of10()
                        settings.Metadata.FileContentApprovalStatus = ContentApprovalStatusOptions.Pending
                    Case StringTable.ReadText40460Of14()
                        settings.Metadata.FileContentApprovalStatus = ContentApprovalStatusOptions.Rejected
                    Case StringTable.ReadText40330Of16()
                        settings.Metadata.FileContentApprovalStatus = ContentApprovalStatusOptions.Draft
                    Case StringTable.ReadText3298Of18()
                        settings.Metadata.FileContentApprovalStatus = ContentApprovalStatusOptions.Scheduled
                End Select
            Else
                Select Case value
                    Case StringTable.EncodedText082()
                        settings.Metadata.FolderContentApprovalStatus = ContentApprovalStatusOptions.None
                        settings.Metadata.FolderContentApprovalStatusComment = ""
                    Case StringTable.ReadText40606Of16()
                        settings.Metadata.FolderContentApprovalStatus = ContentApprovalStatusOptions.Approved
                    Case StringTable.ReadText40100Of10()
                        settings.Metadata.FolderContentApprovalStatus = ContentApprovalStatusOptions.Pending
                    Case StringTable.ReadText40460Of14()
                        settings.Metadata.FolderContentApprovalStatus = ContentApprovalStatusOptions.Rejected
                    Case StringTable.ReadText40330Of16()
                        settings.Metadata.FolderContentApprovalStatus = ContentApprovalStatusOptions.Draft
                    Case StringTable.ReadText3298Of18()
                        settings.Metadata.FolderContentApprovalStatus = ContentApprovalStatusOptions.Scheduled
                End Select
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText200(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the option to specified comments even when the value is empty, so an empty row stores
    ''' an empty comment.
    ''' </summary>
    Private Sub SetApproverComment(ByVal value As String, ByVal isFile As Boolean)
        Try
            If isFile Then
                settings.Metadata.FileApproverCommentsOption = ApproverCommentOptions.SetSpecifiedComments
                settings.Metadata.FileContentApprovalStatusComment = value
            Else
                settings.Metadata.FolderApproverCommentsOption = ApproverCommentOptions.SetSpecifiedComments
                settings.Metadata.FolderContentApprovalStatusComment = value
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText199(), ex.Message)
        End Try
    End Sub
#End Region

#Region "Check-In Comment"
    ''' <summary>
    ''' Folder calls do nothing here. The folder save loop never passes this column anyway.
    ''' </summary>
    Private Sub SetCheckInComment(ByVal value As String, ByVal isFile As Boolean)
        Try
            If isFile Then
                settings.FileOptions.DefaultCheckInCommentOption = CheckInCommentOptions.Default
                settings.FileOptions.CheckInComments = value
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.EncodedText198(), ex.Message)
        End Try
    End Sub
#End Region

#Region "Update label"
    ''' <summary>
    ''' Builds the file tab label from the grid's row count, in the same format RefreshState uses
    ''' with the settings count.
    ''' </summary>
    Private Sub UpdateFileTabLabel()
        Dim fileCount As Integer = 0

        fileCount = FileMetadataView.Rows.Count

        If fileCount > 0 Then
            If fileCount > 1 Then
                ItemMetadataTab.Text = StringTable.EncodedText196() & fileCount & StringTable.TextAt2512Len2()
            Else
                ItemMetadataTab.Text = StringTable.EncodedText196() & fileCount & StringTable.TextAt2512Len2()
            End If
        Else
            ItemMetadataTab.Text = StringTable.EncodedText197()
        End If

    End Sub

    Private Sub UpdateFolderTabLabel()
        Dim folderCount As Integer = 0

        folderCount = FolderMetadataView.Rows.Count

        If folderCount > 0 Then
            If folderCount > 1 Then
                FolderMetadataTab.Text = StringTable.EncodedText194() _
                & folderCount & StringTable.TextAt2512Len2()
            Else
                FolderMetadataTab.Text = StringTable.EncodedText194() _
                & folderCount & StringTable.TextAt2512Len2()
            End If

        Else
            FolderMetadataTab.Text = StringTable.EncodedText195()
        End If
    End Sub

    ''' <summary>
    ''' Starting the indicator raises DoWork, which reopens the session and the list.
    ''' LoadFieldChoices then rebuilds the chooser from the journal and the provider flag that
    ''' handler sets.
    ''' </summary>
    Private Sub RefreshButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshButton.Click
        progressIndicator.Start(Me, "", Nothing)
        LoadFieldChoices()
        ClearValueControls()
    End Sub

    ''' <summary>
    ''' Clearing ValueTextBox also clears its Tag through TextChanged.
    ''' </summary>
    Private Sub ClearValueControls()
        MetadataOptionsComboBox.Text = ""
        FieldValueComboBox.Text = ""
        ValueTextBox.Text = ""
        SpecifyValueTextBox.Text = ""
    End Sub

#End Region

#Region "Remote Document Container and Browsing when page loading"
    ''' <summary>
    ''' Disposes the Shared context and the current list, then opens a new session on the remembered
    ''' site URL with the stored credentials. It looks up the site URL when the task has no name,
    ''' and the destination library URL otherwise. The found object becomes the list only when its
    ''' type is List. Otherwise journal stays Nothing, and the chooser comes out empty. Any error is
    ''' logged, and the marquee is always turned off.
    ''' </summary>
    Private Sub ProgressIndicator_Initialize(ByVal sender As Object, ByVal e As Wizard.ActionEventArgs) Handles progressIndicator.DoWork
        Try
            progressIndicator.ShowMarqueeProgress(True)
            progressIndicator.UpdateStatus(StringTable.ReadText67868Of54())
            If remoteContext IsNot Nothing Then
                remoteContext.Dispose()
                remoteContext = Nothing
            End If
            If journal IsNot Nothing Then
                ' The URL must be read before Dispose, because the list is released right after.
                siteUrl = journal.Context.Url
                journal.Dispose()
                journal = Nothing
            End If
            clientFactory = New App.SharePoint.Sync.SharePointRequestClient(networkCredentials, AppSettings.GetConnectionOptions())
            remoteContext = clientFactory.OpenSession(siteUrl, "")
            If String.IsNullOrEmpty(CType(settings, Pelvera.SPListM.TaskBase).TaskName) Then
                remoteObject = remoteContext.FindObject(siteUrl, browseObjectType)
            Else
                remoteObject = remoteContext.FindObject(settings.DestinationSite.TargetLibraryUrl, browseObjectType)
            End If

            If browseObjectType = RemoteObjectType.List Then
                journal = CType(remoteObject, App.VersionHistory.SharePointList)
            End If

            ' For the 2003 family the provider flag keeps its previous value. For the others it
            ' records whether the web service answers, which drives the status icon and the system
            ' columns offered in LoadFieldChoices.
            If remoteContext.SiteContext.Family <> SPVersionFamily.SharePoint2003 Then
                isWebServiceEnabled = RecordSource.IsServiceAvailable(remoteContext.Url, clientFactory)
                CType(CObj(connection), ITaskSettingsProvider).IsEnabled = isWebServiceEnabled
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.TextAt19138Len66(), ex.Message)
        Finally
            progressIndicator.ShowMarqueeProgress(False)
        End Try
    End Sub

    ''' <summary>
    ''' Any edit, typed or assigned, drops the key set by BdcSearchForm. A Tag therefore pairs only
    ''' with the exact text assigned just before it, and typed search values must carry the marker
    ''' instead.
    ''' </summary>
    Private Sub ValueTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ValueTextBox.TextChanged
        ValueTextBox.Tag = String.Empty
    End Sub

#End Region

End Class
End Namespace
