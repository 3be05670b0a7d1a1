' Lets the user pick one or several values for a SharePointField, in either a single-select list
' or a checked list depending on MultiSelect. When the form is shown it sets its title, picks the
' visible list and starts a BusyIndicator. The indicator's DoWork handler fills that list from one
' of three sources, chosen by the form name it receives: values fetched by a FieldValuesRequest,
' the field's Choices, or the second column of a user group table. The preset names passed to the
' constructor are then matched and pre-selected, and OK turns the selection into SelectedValues.
#Region " Imports statements "

Imports Pelvera.Office.Application
Imports Pelvera.Office.Application.UI
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.SPListM
Imports Logging
Imports Wizard
Imports App.VersionHistory
Imports App.Localization

#End Region

Namespace BdcSearch
Partial Friend Class FieldValuePickerForm

#Region " Class level variables "

    Private _metadataItem As App.VersionHistory.SharePointField = Nothing
    ''' <summary>
    ''' Preset value or values to pre-select. A semicolon marks a multi-value list, e.g. "A;B".
    ''' </summary>
    Private _selectedFieldNames As String = String.Empty
    ''' <summary>
    ''' Replaced by the request result in RequestFieldValues. It stays the empty dictionary from the
    ''' constructor if the request fails or is never made.
    ''' </summary>
    Private _fieldValueMap As Dictionary(Of String, String) = Nothing
    ''' <summary>
    ''' Stays Nothing until OK is clicked, so Cancel or closing the window leaves SelectedValues as
    ''' Nothing.
    ''' </summary>
    Private _selectedValues As String
    ''' <summary>
    ''' Decides which of the two list boxes every load, select and OK step uses.
    ''' </summary>
    Private _allowMultiple As Boolean = False
    Private _useAlternateTitle As Boolean = False

    'Variable used to stop the user interface from flickering
    Private WithEvents ProgressIndicator As BusyIndicator = New BusyIndicator(True, ProcessStartThreadUsage.NewThread)

#End Region

#Region " Constructor. "

    ''' <summary>
    ''' Only stores the inputs. No list is filled until the form is shown and the busy indicator
    ''' runs.
    ''' </summary>
    Public Sub New(ByVal item As App.VersionHistory.SharePointField, _
                   ByVal selectedFieldNames As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _metadataItem = item
        _selectedFieldNames = selectedFieldNames
        _fieldValueMap = New Dictionary(Of String, String)

    End Sub

#End Region

#Region " Control Events "

    Private Sub OnCancelClicked(ByVal p_sender As System.Object, ByVal p_e As System.EventArgs) _
    Handles CancelButton.Click

        Me.Close()

    End Sub

    Private Sub OnOkClicked(ByVal p_sender As System.Object, ByVal p_e As System.EventArgs) _
    Handles OkButton.Click

        If _allowMultiple Then

            Dim selectedItem As String
            For Each selectedItem In FieldValuesCheckedListBox.CheckedItems
                ' Builds a semicolon-terminated list: checking "A" and "B" gives "A;B;".
                ' Concatenating onto Nothing starts from an empty string in VB.
                _selectedValues = _selectedValues & selectedItem & ";"
            Next

        Else
            ' Nothing when no row is selected.
            _selectedValues = FieldValuesListBox.SelectedItem
        End If

        Me.Close()

    End Sub

    Private Sub OnFormShown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' Both possible titles are resource strings that OnActionRequested compares with the form
        ' name it receives.
        If _useAlternateTitle Then
            Me.Text = My.Resources.APPINFO_PRODUCT_TEXT
        Else
            Me.Text = My.Resources.APPINFO_PRODUCT_NAME
        End If
        'To show the values of multi-metadata column
        If _allowMultiple Then
            FieldValuesCheckedListBox.Visible = True
            FieldValuesListBox.Visible = False
            ' The indicator gets this form and the field's display name. The actual loading
            ' happens in the DoWork handler.
            ProgressIndicator.Start(Me, _metadataItem.DisplayName, Nothing)
            SelectInitialItems()
        Else

            'To show the values of metadata column
            FieldValuesListBox.Visible = True
            FieldValuesCheckedListBox.Visible = False
            ProgressIndicator.Start(Me, _metadataItem.DisplayName, Nothing)
            SelectInitialItems()

        End If

    End Sub

#End Region

#Region " Utility methods. "

    ''' <summary>
    ''' Pre-selects entries that match _selectedFieldNames using FindStringExact, which compares
    ''' whole strings without regard to case. Names with no match are skipped without notice.
    ''' </summary>
    Private Sub SelectInitialItems()

        Dim selectedItemIndex As Integer = -1

        Try

            ' Any semicolon routes the matching to the checked list box, even in single-select
            ' mode. For example, "A;B" checks A and B if both are listed.
            If _selectedFieldNames.Contains(";") Then
                For Each value As String In _selectedFieldNames.Split(";"c)

                    If Not String.IsNullOrEmpty(_selectedFieldNames) Then

                        selectedItemIndex = FieldValuesCheckedListBox.FindStringExact(value)

                        If selectedItemIndex >= 0 Then
                            FieldValuesCheckedListBox.SetItemChecked(selectedItemIndex, True)
                        End If

                    End If

                Next
            Else

                If Not _allowMultiple Then
                    ' FindStringExact returns -1 when nothing matches, which leaves no row
                    ' selected.
                    FieldValuesListBox.SelectedIndex = FieldValuesListBox.FindStringExact(_selectedFieldNames)
                    Return
                End If

                selectedItemIndex = FieldValuesCheckedListBox.FindStringExact(_selectedFieldNames)

                If selectedItemIndex >= 0 Then
                    FieldValuesCheckedListBox.SetItemChecked(selectedItemIndex, True)
                End If
            End If

        Catch ex As Exception
            ' Failures are logged, not raised, so the form stays open with nothing pre-selected.
            LogManager.GetInstance().WriteToLog(Global.My.Resources.MetadataFieldValuesChoiceFormControlTexts.Form_ControlName, My.Resources.ERRORINFO_FAILURE_POPULATE_MULTI_METADATALOOKUPVALUES, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the visible list straight from the field's Choices, keeping their order and any
    ''' duplicates.
    ''' </summary>
    Private Sub LoadFieldNames()
        Try
            If _allowMultiple Then
                For Each componentValue As String In _metadataItem.Choices
                    FieldValuesCheckedListBox.Items.Add(componentValue)
                Next
            Else
                For Each componentValue As String In _metadataItem.Choices
                    FieldValuesListBox.Items.Add(componentValue)
                Next
            End If
        Catch ex As Exception
            LogManager.GetInstance().WriteToLog(Global.My.Resources.MetadataFieldValuesChoiceFormControlTexts.Form_ControlName, My.Resources.ERRORINFO_GET_COLUMNVALUE, ex.Message)
        End Try
    End Sub

    Private Sub LoadFieldValues()

        Try
            If _allowMultiple Then
                ' Only the values are shown; the keys stay in FieldValueMap. A value already in
                ' the list is skipped, so two keys mapping to the same value produce one row.
                For Each componentValue As String In _fieldValueMap.Values
                    If FieldValuesCheckedListBox.FindStringExact(componentValue) < 0 Then
                        FieldValuesCheckedListBox.Items.Add(componentValue, False)
                    End If
                Next
            Else
                For Each componentValue As String In _fieldValueMap.Values
                    If FieldValuesListBox.FindStringExact(componentValue) < 0 Then
                        FieldValuesListBox.Items.Add(componentValue)
                    End If
                Next
            End If

        Catch ex As Exception
            LogManager.GetInstance().WriteToLog(Global.My.Resources.MetadataFieldValuesChoiceFormControlTexts.Form_ControlName, My.Resources.ERRORINFO_GET_COMPONENTCOLUMNVALUE, ex.Message)
        End Try

    End Sub

    Private Sub LoadListColumns()

        Try
            If _allowMultiple Then

                ' Takes column index 1 of each row of the context's user group table. Rows are
                ' added in table order and unchecked.
                For Each dr As DataRow In CType(_metadataItem.ParentContext.Context.UserGroupTable, DataTable).Rows
                    FieldValuesCheckedListBox.Items.Add(dr(1).ToString, False)
                Next
            Else

                For Each dr As DataRow In CType(_metadataItem.ParentContext.Context.UserGroupTable, DataTable).Rows
                    FieldValuesListBox.Items.Add(dr(1).ToString)
                Next

            End If

        Catch ex As Exception
            LogManager.GetInstance().WriteToLog(Global.My.Resources.MetadataFieldValuesChoiceFormControlTexts.Form_ControlName, My.Resources.ERRORINFO_FAILED_GET_METADATAALLVALUES, ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs a FieldValuesRequest through the context's request manager and keeps its CollectedItems
    ''' as the new value map.
    ''' </summary>
    Private Sub RequestFieldValues()
        Dim ThreadFunction As FieldValuesRequest = Nothing
        ' Passed to FieldValuesRequest as its timeout.
        Dim requestTimeout As Double = 1
        Try
            Try
                ThreadFunction = New FieldValuesRequest(_metadataItem, requestTimeout)
                _metadataItem.ParentContext.Context.RequestManager.ExecuteRequest(RequestManagement.RequestType.CollectListItemWithXmlResult, ThreadFunction, False)
                _fieldValueMap = ThreadFunction.CollectedItems
            Catch ex As System.Web.Services.Protocols.SoapException
                ' SOAP faults log their detail text, and other errors log the message. Both return
                ' with _fieldValueMap unchanged.
                LogManager.GetInstance().WriteToLog(Global.My.Resources.MetadataFieldValuesChoiceFormControlTexts.Form_ControlName, My.Resources.ERRORINFO_FAILURE_GETMETADATANAME_METADATAVALUE, ex.Detail.Value, _metadataItem.ParentContext.Title)
                Return
            Catch ex As Exception
                LogManager.GetInstance().WriteToLog(Global.My.Resources.MetadataFieldValuesChoiceFormControlTexts.Form_ControlName, My.Resources.ERRORINFO_FAILURE_GETMETADATANAME_METADATAVALUE, ex.Message, _metadataItem.ParentContext.Title)
                Return
            End Try
        Finally
            ' Cleared in Finally so the reference is dropped on success and failure alike.
            ThreadFunction = Nothing
        End Try
    End Sub

#End Region

#Region " Public properties "

    ''' <summary>
    ''' Property to get the metadata name and value
    ''' </summary>
    Public ReadOnly Property FieldValueMap() As Dictionary(Of String, String)
        Get
            Return _fieldValueMap
        End Get
    End Property

    ''' <summary>
    ''' Property to get the selected metadata value(s) from the choice form.
    ''' </summary>
    Public ReadOnly Property SelectedValues() As String
        Get
            Return _selectedValues
        End Get
    End Property

    ''' <summary>
    ''' Set this before the form is shown, because OnFormShown uses it to choose the visible list.
    ''' </summary>
    Public Property MultiSelect() As Boolean
        Get
            Return _allowMultiple
        End Get
        Set(ByVal value As Boolean)
            _allowMultiple = value
        End Set
    End Property

    ''' <summary>
    ''' Chooses between the two product resource strings for the window title.
    ''' </summary>
    Public Property AlternateTitle() As Boolean
        Get
            Return _useAlternateTitle
        End Get
        Set(ByVal value As Boolean)
            _useAlternateTitle = value
        End Set
    End Property

#End Region

#Region "Suppression of BDC."
    ''' <summary>
    ''' Answers every CancelRequested event with SetCancel(False).
    ''' </summary>
    Private Sub OnProcessStarted(ByVal sender As Object, ByVal e As Wizard.ActionEventArgs) Handles ProgressIndicator.CancelRequested
        e.SetCancel(False)
    End Sub

    ''' <summary>
    ''' DoWork handler. The branch is picked by e.FormName, and a name that matches none of the
    ''' three branches loads nothing.
    ''' </summary>
    Private Sub OnActionRequested(ByVal sender As Object, ByVal e As ActionEventArgs) Handles ProgressIndicator.DoWork
        Try
            Try
                ' Clears any cancel state left from an earlier run before loading.
                ProgressIndicator.IsCancelled = False
                Dim formName As String = e.FormName
                If formName = My.Resources.APPINFO_PRODUCT_NAME OrElse formName = My.Resources.APPINFO_MET_LANG_TEXT Then
                    ProgressIndicator.UpdateStatus(My.Resources.WAITFORM_POPULATE_METADATA)
                    ProgressIndicator.SetCancelEnabled(True)
                    ' The request must complete before LoadFieldValues, which reads the map it
                    ' fills.
                    RequestFieldValues()
                    LoadFieldValues()
                ElseIf formName = My.Resources.APPINFO_PRODUCT_TEXT OrElse formName = My.Resources.APPINFO_MET_LANG_NAME Then
                    ProgressIndicator.UpdateStatus(My.Resources.WAITFORM_PREPARE_MULTICOLUMNS)
                    ProgressIndicator.SetCancelEnabled(True)
                    LoadFieldNames()
                ElseIf formName = StringTable.EncodedText222() Then
                    ProgressIndicator.UpdateStatus(StringTable.EncodedText320())
                    ProgressIndicator.SetCancelEnabled(True)
                    LoadListColumns()
                End If
            Catch ex As Exception
                LogManager.GetInstance().WriteToLog(Global.My.Resources.MetadataFieldValuesChoiceFormControlTexts.Form_ControlName, StringTable.EncodedText041(), ex.Message)
            End Try
        Finally
            ' Cancel is turned off again whichever branch ran, and even when loading threw.
            ProgressIndicator.SetCancelEnabled(False)
        End Try
    End Sub

#End Region


End Class
End Namespace
