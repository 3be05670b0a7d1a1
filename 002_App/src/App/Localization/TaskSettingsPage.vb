' Edits the lookup and metadata parts of a shared TaskSettings object on a wizard page: date and
' time formats, which data source columns to import or ignore, and an optional attachment column.
' Load copies the settings into the controls, building the column checklist and the attachment
' choices from the lookup data table. Save writes the control state back and marks the navigator
' dirty. Validate stops the user leaving the page when include mode has no checked columns, or
' when exclude mode has every column checked. The IsChanging flag lets SelectItems change many
' checks at once without the ItemCheck handler reacting to each one.
Option Explicit On

Imports Pelvera.SPListM.Updating.Model

Namespace App.Localization
Public Class TaskSettingsPage
    Implements Wizard.NavigationInformation

#Region "Private Variables"

    ''' <summary>
    ''' The settings object passed to the constructor; Load reads from it and Save writes into it,
    ''' so changes go straight to the caller's object.
    ''' </summary>
    Private settingsModel As TaskSettings
    ''' <summary>
    ''' Set by Load from settingsModel; Load uses it for the metadata file check.
    ''' </summary>
    Private _lookupModel As LookupDataFile
    Private _metadataModel As MetadataSettings


    ''' <summary>
    ''' True only while SelectItems loops, so ColumnsCheckedList_ItemCheck exits at once during bulk
    ''' changes.
    ''' </summary>
    Private IsChanging As Boolean = False

#End Region

#Region "Constructor"

    Friend Sub New(ByVal viewName As String, ByVal settingsModel As TaskSettings)

        MyBase.New(viewName)
        Me.settingsModel = settingsModel

        InitializeComponent()
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property SupportsBack() As Boolean Implements Wizard.NavigationInformation.SupportsBack
        Get
            ' Back is offered only when the navigator has a previous view name.
            Return Navigator.PreviousViewName <> String.Empty
        End Get
    End Property

    Public ReadOnly Property SupportsCancel() As Boolean Implements Wizard.NavigationInformation.SupportsCancel
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property SupportsFinish() As Boolean Implements Wizard.NavigationInformation.SupportsFinish
        Get
            ' Finish is offered only when there is no next view, the exact opposite of
            ' SupportsNext, so only one of the two is ever true.
            Return Navigator.NextViewName = String.Empty
        End Get
    End Property

    Public ReadOnly Property SupportsNext() As Boolean Implements Wizard.NavigationInformation.SupportsNext
        Get
            Return Navigator.NextViewName <> String.Empty
        End Get
    End Property

    Public ReadOnly Property ValidateOnBack() As Boolean Implements Wizard.NavigationInformation.ValidateOnBack
        Get
            ' Going back skips Validate, so an invalid column selection does not block leaving the
            ' page backwards.
            Return False
        End Get
    End Property

#End Region

#Region "Overrides"

    Public Overrides Sub Save()
        Try
            '++ Date and Time formats
            If DateFormatComboBox.SelectedIndex = 0 Then
                ' Index 0 of each format combo means an empty format rather than its text; Load
                ' maps an empty format back to index 0, so the value survives a round trip.
                settingsModel.Lookup.DateFormat = ""
            Else
                settingsModel.Lookup.DateFormat = DateFormatComboBox.Text
            End If
            If TimeFormatComboBox.SelectedIndex = 0 Then
                settingsModel.Lookup.TimeFormat = ""
            Else
                settingsModel.Lookup.TimeFormat = TimeFormatComboBox.Text
            End If

            '++ Fields options
            If NoMetadataRadio.Checked = True Then
                settingsModel.Lookup.MetadataOption = MetadataOptions.NoMetadata
                ' NoMetadata and ImportAll store no column names; only the two selective modes
                ' keep a list.
                settingsModel.Lookup.Columns.Clear()
            ElseIf AllColumnsRadio.Checked = True Then
                settingsModel.Lookup.MetadataOption = MetadataOptions.ImportAll
                settingsModel.Lookup.Columns.Clear()
            Else
                ' If neither of the first two radios is checked, include mode gives ImportSelected
                ' and anything else gives IgnoreSelected.
                If IncludeColumnsRadio.Checked = True Then
                    settingsModel.Lookup.MetadataOption = MetadataOptions.ImportSelected
                Else
                    settingsModel.Lookup.MetadataOption = MetadataOptions.IgnoreSelected
                End If
                settingsModel.Lookup.Columns.Clear()

                ' Stores the checked column names in list order, replacing any earlier list.
                For Each value As String In ColumnsCheckedList.CheckedItems
                    settingsModel.Lookup.Columns.Add(value)
                Next
            End If

            '++ Attachments
            If AttachmentComboBox.SelectedIndex = 0 Then
                ' Index 0 is the entry Load adds first and means no attachment column; any other
                ' selection stores its text and turns the option on.
                settingsModel.Metadata.AttachmentOption = False
                settingsModel.Metadata.AttachmentColumn = ""
            Else
                settingsModel.Metadata.AttachmentOption = True
                settingsModel.Metadata.AttachmentColumn = AttachmentComboBox.Text
            End If


        Catch errorException As Exception
            ' Errors are logged and swallowed; fields written before the exception keep their new
            ' values.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText59896Of40(), StringTable.TextAt17476Len8(), errorException.Message)
        Finally

            ' Runs in Finally, so the navigator is marked dirty and the base Save runs even when
            ' nothing changed or an error occurred.
            Navigator.IsDirty = True

            MyBase.Save()
        End Try
    End Sub

    Public Overrides Sub Load()
        Try

            Me._lookupModel = settingsModel.Lookup
            Me._metadataModel = settingsModel.Metadata


            Try
                Dim dsContent As DataTable = settingsModel.Lookup.DataSource
                ClearAttachments()
                ' Added right after the clear so it sits at index 0, which Save and
                ' SetComboBoxValue treat as no attachment.
                AttachmentComboBox.Items.Add(StringTable.ReadText74680Of8())

                ' The column panel is enabled, and attachment choices are added, only when a
                ' metadata file is named and a data table exists; otherwise the combo holds just
                ' the index 0 entry.
                ColumnsPanel.Enabled = Not (_lookupModel.MetadataFile = String.Empty OrElse dsContent Is Nothing)
                If Not ((_lookupModel.MetadataFile = String.Empty) OrElse (dsContent Is Nothing)) Then
                    For Each objColumn As DataColumn In dsContent.Columns
                        ' Columns whose lowercased name equals either of the two table strings are
                        ' left out of the attachment choices.
                        If objColumn.ColumnName.ToLower() <> StringTable.TextAt16320Len32() And objColumn.ColumnName.ToLower() <> StringTable.TextAt5164Len16() Then
                            AddAttachment(objColumn.ColumnName)
                        End If
                    Next
                End If

                If settingsModel.Lookup.DateFormat = "" Then
                    DateFormatComboBox.SelectedIndex = 0
                Else
                    DateFormatComboBox.Text = settingsModel.Lookup.DateFormat
                End If
                If settingsModel.Lookup.TimeFormat = "" Then
                    TimeFormatComboBox.SelectedIndex = 0
                Else
                    TimeFormatComboBox.Text = settingsModel.Lookup.TimeFormat
                End If

                ' The checklist must be filled before the radios and checks are restored, because
                ' IndexOf and SelectItems below work on its items.
                FillData_ContentDataset()

                Dim obj As String

                Select Case settingsModel.Lookup.MetadataOption
                    Case MetadataOptions.NoMetadata
                        NoMetadataRadio.Checked = True
                    Case MetadataOptions.ImportAll
                        AllColumnsRadio.Checked = True
                    Case Else
                        '++ Fields options
                        IncludeColumnsRadio.Checked = settingsModel.Lookup.MetadataOption = MetadataOptions.ImportSelected
                        ExcludeColumnsRadio.Checked = settingsModel.Lookup.MetadataOption = MetadataOptions.IgnoreSelected
                        ' Clears every check under IsChanging, then re-checks only the stored
                        ' names; a stored name no longer in the list gives IndexOf -1 and is
                        ' skipped.
                        SelectItems(False)

                        For Each obj In settingsModel.Lookup.Columns
                            Dim i As Integer = ColumnsCheckedList.Items.IndexOf(obj)
                            If i <> -1 Then
                                ' This runs outside IsChanging, so ItemCheck fires and sets
                                ' IsDirty; because the new value is Checked, it does not switch
                                ' the radios.
                                ColumnsCheckedList.SetItemChecked(i, True)
                            End If

                        Next

                End Select

                '++ Attachments
                AttachmentComboBox.SelectedIndex = 0 'default

                ' With the option on, the stored column is selected, or index 0 if that column is
                ' no longer listed.
                If settingsModel.Metadata.AttachmentOption Then
                    SetComboBoxValue(AttachmentComboBox, settingsModel.Metadata.AttachmentColumn)
                End If


            Catch errorException As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText59896Of40(), StringTable.TextAt546Len8(), errorException.Message)
            End Try
        Catch errorException As Exception
            ' Inner and outer handlers log the same way; Finally still calls the base Load after
            ' any error.
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText59896Of40(), StringTable.TextAt546Len8(), errorException.Message)
        Finally
            MyBase.Load()
        End Try
    End Sub

#End Region

#Region "Methods"

    Private Sub SetComboBoxValue(ByVal targetComboBox As ComboBox, ByVal textValue As String)
        Try
            Dim index As Integer = targetComboBox.FindStringExact(textValue)
            ' An unmatched name gives -1 and falls back to the first item; the count check avoids
            ' setting an index on an empty combo.
            If index < 0 Then index = 0
            If targetComboBox.Items.Count > 0 Then
                targetComboBox.SelectedIndex = index
            End If
        Catch errorException As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText59896Of40(), StringTable.TextAt22594Len52(), errorException.Message)
        End Try
    End Sub


    Public Overrides Function Validate() As Boolean

        ' Include mode needs at least one checked column; for example, 0 of 5 checked fails.
        If IncludeColumnsRadio.Checked And ColumnsCheckedList.CheckedItems.Count = 0 Then
            ShowMessageBox(ColumnsCheckedList, StringTable.ReadText70508Of72(), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If


        ' Exclude mode must leave at least one column unchecked: 5 of 5 checked fails and 4 of 5
        ' passes; with an empty list, 0 equals 0, so this fails as well.
        If ExcludeColumnsRadio.Checked And ColumnsCheckedList.CheckedItems.Count = ColumnsCheckedList.Items.Count Then
            ShowMessageBox(ColumnsCheckedList, StringTable.ReadText70508Of72(), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        Return True
    End Function

    Private Sub ClearAttachments()
        AttachmentComboBox.Items.Clear()
    End Sub

    Private Sub AddAttachment(ByVal textValue As String)
        AttachmentComboBox.Items.Add(textValue)
    End Sub

    ''' <summary>
    ''' Unchecking select-all clears every item and, unless exclude mode is on, switches to include
    ''' mode.
    ''' </summary>
    Private Sub SelectAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllCheckBox.CheckedChanged
        Me.IsDirty = True
        SelectItems(SelectAllCheckBox.Checked)
        If SelectAllCheckBox.Checked = False AndAlso ExcludeColumnsRadio.Checked = False Then
            IncludeColumnsRadio.Checked = True
        End If
        SetControlStatus()
    End Sub

    Private Sub SelectItems(ByVal value As Boolean)
        Try
            ' Suppresses the ItemCheck handler for each SetItemChecked call below; the flag is
            ' reset after the loop.
            Me.IsChanging = True

            For i As Integer = 0 To ColumnsCheckedList.Items.Count - 1
                ColumnsCheckedList.SetItemChecked(i, value)

            Next

            Me.IsChanging = False
        Catch errorException As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText59896Of40(), StringTable.ReadText69582Of28(), errorException.Message)

        End Try
    End Sub

    Private Sub FillData_ContentDataset()
        Try
            ColumnsCheckedList.Items.Clear()
            ' Every column is added already checked; when columns exist and NoMetadata is checked,
            ' the page switches to AllColumns to match.
            If settingsModel.Lookup.DataSource.Columns.Count > 0 Then
                Dim dc As DataColumn
                For Each dc In settingsModel.Lookup.DataSource.Columns
                    ColumnsCheckedList.Items.Add(dc.ColumnName, True)
                Next
                If NoMetadataRadio.Checked Then
                    AllColumnsRadio.Checked = True
                End If
            End If
            Refresh()
        Catch errorException As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText59896Of40(), StringTable.ReadText46294Of46(), errorException.Message)
        End Try
    End Sub

    Private Sub ColumnsCheckedList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ColumnsCheckedList.ItemCheck
        ' ItemCheck fires before the state changes, so the new state is read from e.NewValue.
        ' Unchecking any item outside exclude mode forces include mode, because the all-columns
        ' mode no longer describes the selection.
        If (IsChanging = True) Then Exit Sub
        Me.IsDirty = True
        SetControlStatus()
        If Not e.NewValue = CheckState.Checked Then
            If ExcludeColumnsRadio.Checked = False Then
                IncludeColumnsRadio.Checked = True
            End If
        End If
    End Sub

    Private Sub ColumnsCheckedList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColumnsCheckedList.SelectedIndexChanged
        Me.IsDirty = True
        SetControlStatus()
    End Sub

    Private Sub cboMetadata_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.IsDirty = True
    End Sub

    ''' <summary>
    ''' Choosing all columns checks every item through SelectItems, so no per-item handler runs.
    ''' </summary>
    Private Sub AllColumnsRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllColumnsRadio.CheckedChanged
        Me.IsDirty = True
        If AllColumnsRadio.Checked Then
            SelectItems(True)
        End If
        SetControlStatus()

    End Sub

    Private Sub IncludeColumnsRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeColumnsRadio.CheckedChanged
        Me.IsDirty = True
        SetControlStatus()
    End Sub

    Private Sub NoMetadataRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoMetadataRadio.CheckedChanged
        ' Unlike the other radio handlers, this one only enables or disables the list and
        ' select-all box and does not set IsDirty.
        If NoMetadataRadio.Checked Then
            ColumnsCheckedList.Enabled = False
            SelectAllCheckBox.Enabled = False
        Else
            ColumnsCheckedList.Enabled = True
            SelectAllCheckBox.Enabled = True
        End If
    End Sub

#End Region

End Class
End Namespace
