Imports System.Web
Imports App.Localization

Namespace BdcSearch
''' <summary>
''' Form that is used to search records from the BDC/LOB System when Static value mapping type is BDC
''' </summary>
''' <remarks></remarks>
Public Class BdcSearchForm

    Private WithEvents ProgressIndicator As Wizard.BusyIndicator = Nothing

    Dim bdcSource As RecordSource = Nothing
    Dim lobSystemField As App.VersionHistory.SharePointField = Nothing
    Dim currentValueKey As String = String.Empty
    Dim recordCount As Integer = 0
    Dim searchFieldName As String = String.Empty
    Dim searchValue As String = String.Empty
    Dim primaryValue As String = String.Empty
    Dim rowTag As String = String.Empty

    ''' <summary>
    ''' Initializes a new instance of the <see cref="BdcSearchForm"/> class.
    ''' </summary>
    ''' <param name="siteUrl">The site URL.</param>
    ''' <param name="credentials">The credentials.</param>
    ''' <param name="objLobSystemFieldValue">The obj lob system field value.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal siteUrl As String, ByVal credentials As System.Net.ICredentials, ByVal objLobSystemFieldValue As App.VersionHistory.SharePointField)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MatchCountLabel.Visible = False

        lobSystemField = objLobSystemFieldValue
        bdcSource = New RecordSource(siteUrl, credentials)

    End Sub

#Region "Form Load"

    ''' <summary>
    ''' Handles the Shown event of the form.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    ''' <remarks></remarks>
    Private Sub BdcSearchForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Loading runs from Shown rather than Load, so the dialog is already visible while the
        ' field list is fetched behind the busy indicator.
        StartProcess(StringTable.EncodedText381())

    End Sub

#Region "Loading Process"

    ''' <summary>
    ''' Starts the loading process.
    ''' </summary>
    ''' <param name="FuncKey">The func key.</param>
    ''' <remarks></remarks>
    Private Sub StartProcess(ByVal FuncKey As String)

        ' A new indicator is made for each run; assigning the WithEvents field is what wires
        ' ProgressIndicator_Completed to it.
        ProgressIndicator = New Wizard.BusyIndicator(False)

        ' Repaints the form first, so it is not left half-drawn while the indicator works.
        Me.Refresh()

        ProgressIndicator.Start(Me, FuncKey, Nothing)

        ' Clearing the WithEvents field detaches the completion handler, which itself uses
        ' ProgressIndicator, so the work must have completed before this line runs.
        ProgressIndicator = Nothing

    End Sub

#End Region

#End Region

    Private Sub LoadFilterFields()

        Dim SearchDropDowns() As String = Nothing

        Dim lobSystemName As String = Nothing

        Try
            'Retrieving the Strings(Field Names) to be filled in the Filter dropdown

            'Field names are retrieved from Lob system and filled in to the dropdown(For Registering)
            SearchDropDowns = bdcSource.GetFilters(lobSystemField, lobSystemName)

            ' If no field names come back, For Each on Nothing throws; the exception is logged and
            ' the dropdown stays empty.
            For Each strSearch As String In SearchDropDowns ' Binding all the Field names to the Filter Dropdown.

                FilterComboBox.Items.Add(strSearch)

            Next 'End of Bind Filter Dropdown


        Catch ex As Exception

            'Logging the exception 
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText376(), StringTable.EncodedText381(), ex.Message)

        End Try

    End Sub

#Region "Button Click"

#Region "Search Button Click Event"

    ''' <summary>
    ''' Event raised when the search button in the form is being clicked.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    ''' <remarks></remarks>
    Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchButton.Click

        Try

            StartProcess(StringTable.EncodedText379())
            ' recordCount is read straight after StartProcess, so the search must have finished by
            ' the time that call returns, or the previous search's count would be shown.
            OkButton.Enabled = RecordsGrid.SelectedRows.Count > 0
            If recordCount = 0 Then

                MatchCountLabel.Visible = True
                MatchCountLabel.Text = StringTable.EncodedText383()
                Exit Sub

            ElseIf recordCount > 0 Then

                MatchCountLabel.Visible = True
                MatchCountLabel.Text = StringTable.EncodedText384() & CStr(recordCount) & StringTable.EncodedText385()

            End If

        Catch ex As Exception

            'Logging exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText376(), StringTable.EncodedText386(), ex.Message)

        End Try


    End Sub

#End Region

#Region "cancel Button Click"

    ''' <summary>
    ''' Gets the actual field key for the given user field name
    ''' </summary>
    ''' <param name="UserField"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFieldKey(ByVal UserField As String) As String

        Dim FieldKey As String = String.Empty
        FieldKey = UserField
        ' The first display name that matches wins; the comparison is ordinal and case-sensitive.
        For Each objUserField As App.VersionHistory.SharePointField In lobSystemField.ParentContext.Fields
            If UserField.Equals(objUserField.InternalName) Then
                FieldKey = objUserField.DisplayName
                Exit For
            End If
        Next

        ' With no match, the name passed in is returned unchanged and is used as the column name.
        Return FieldKey

    End Function

    ''' <summary>
    ''' Event raised when the Cancel Button of the form is being clicked.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    ''' <remarks></remarks>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click

        Me.Close()

    End Sub

#End Region

#End Region

#Region "Private Sub AddControl(ByVal DGrid As DataGridView,ByVal ColumnName As String,ByVal Caption As String)"

    Private Delegate Function AddColumnDelegate(ByVal columnName As String, ByVal caption As String) As Integer

    ''' <summary>
    ''' Adds a non sortable column to the given grid
    ''' </summary>
    ''' <param name="DGrid">Datagrid on which non sortable columns are to be added</param>
    ''' <param name="ColumnName">Generate a column with that name</param>
    ''' <param name="Caption">Use caption as display caption</param>
    ''' <remarks></remarks>
    Private Sub AddControl(ByVal DGrid As DataGridView, ByVal ColumnName As String, ByVal Caption As String)
        Try
            Dim index As Integer
            ' Columns.Add returns the new index, which comes back boxed through Invoke and needs
            ' CInt.
            If DGrid.InvokeRequired Then
                index = CInt(DGrid.Invoke(New AddColumnDelegate(AddressOf DGrid.Columns.Add), New Object() {ColumnName, Caption}))
            Else
                index = DGrid.Columns.Add(ColumnName, Caption)
            End If
            Dim objCol As DataGridViewColumn = DGrid.Columns(index)
            ' Sorting is turned off for every column this method adds.
            objCol.SortMode = DataGridViewColumnSortMode.NotSortable

        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText376(), StringTable.EncodedText301(), ex.Message, ColumnName, Caption)
        End Try

    End Sub
#End Region

#Region "Private Sub ClearGrid(ByVal DGrid As DataGridView)"

    Private Delegate Sub ClearGridDelegate()

    ''' <summary>
    ''' Empties the given Grid
    ''' </summary>
    ''' <param name="DGrid"></param>
    ''' <remarks></remarks>
    Private Sub ClearGrid(ByVal DGrid As DataGridView)
        ' Rows are cleared before columns; both calls go through Invoke, whichever thread calls
        ' ClearGrid.
        DGrid.Invoke(New ClearGridDelegate(AddressOf DGrid.Rows.Clear))
        DGrid.Invoke(New ClearGridDelegate(AddressOf DGrid.Columns.Clear))
    End Sub
#End Region

#Region "Process Thread Complete"
    ''' <summary>
    ''' The background process is completed.
    ''' </summary>
    ''' <param name="sender">The Parameter sender refers to the object that 
    ''' raised the Thread Completed event.</param>
    ''' <param name="args">At args we handles the errors and result</param>
    ''' <remarks></remarks>
    Private Sub ProgressIndicator_Completed(ByVal sender As Object, ByVal args As Wizard.ActionEventArgs) Handles ProgressIndicator.DoWork

        Try

            ProgressIndicator.ShowMarqueeProgress(True)

            Dim strThreadArg As String

            'Based on the args value(Search, Populate) Managing the process.

            strThreadArg = args.ActionName

            ' The action key must be one of the two strings passed to StartProcess; any other key
            ' does nothing.
            If strThreadArg = StringTable.EncodedText379() Then

                ProgressIndicator.UpdateStatus(StringTable.EncodedText380())
                LoadRecords()

            ElseIf strThreadArg = StringTable.EncodedText381() Then

                ProgressIndicator.UpdateStatus(StringTable.EncodedText382())
                LoadFilterFields()

            End If

        Catch ex As Exception

            'Logging the exception 
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText376(), StringTable.TextAt19138Len66(), ex.Message)

        Finally

            ' Runs even when loading throws, so the indicator never stays in its busy state.
            ProgressIndicator.ShowMarqueeProgress(False)

        End Try


    End Sub
#End Region

#Region "OK Button Click"

    Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Click

        Dim selectedRow As DataGridViewRow = Nothing
        Try
            selectedRow = RecordsGrid.CurrentRow
            If Not selectedRow Is Nothing Then

                ' Mapping keys are stored URL-encoded, so the key is encoded the same way as in
                ' LoadRecords; "Customer Name" becomes "Customer+Name".
                Dim strActualKeyPF As String = HttpUtility.UrlEncode(lobSystemField.Reference)

                If lobSystemField.Mappings.ContainsKey(strActualKeyPF) Then

                    currentValueKey = lobSystemField.DisplayName

                    Dim strActualKeySPF As String = lobSystemField.Mappings(strActualKeyPF)

                    'This variable hold the actual field key(Source Site Property Field Key) of the secondary field
                    'which we are going to populate based on the fetched primary field key.
                    Dim strPFKeyOfSPF As String = Me.GetFieldKey(strActualKeySPF)

                    ' The cell is found by column name, which must equal the name given to
                    ' AddControl in LoadRecords, since both come from GetFieldKey.
                    primaryValue = CStr(selectedRow.Cells(strPFKeyOfSPF).Value)

                    ' Tag holds the record's EncodedPropertyFieldKey, set when the row was built.
                    rowTag = CStr(selectedRow.Tag)

                Else

                    ' Without a mapping, the first column, the primary field key, is the value
                    ' returned.
                    primaryValue = CStr(selectedRow.Cells(0).Value)

                    rowTag = CStr(selectedRow.Tag)

                End If

            End If

        Catch ex As Exception

            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText376(), StringTable.EncodedText378(), ex.Message)

        End Try

    End Sub

#End Region

    Private Function LoadRecords() As Boolean

        Dim objLOB As Pelvera.SPListM.Updating.SPListMListManagement.LobSystemDetails() = Nothing

        Dim strLastAProp As String = String.Empty

        'Variable to hold the title of the search field.
        Dim varSearchTitle As String = Nothing

        'Variable to hold the value to be searched.
        Dim varSearchValue As String = Nothing
        Dim varSearchKey As String = Nothing
        Dim SecondaryFieldKeyStr As String = String.Empty
        Dim row As DataGridViewRow = Nothing
        Try

            ' Both inputs are trimmed, so a value of only spaces searches for an empty string.
            varSearchTitle = FilterComboBox.Text.Trim

            varSearchValue = SearchTextBox.Text.Trim

            searchValue = varSearchValue

            searchFieldName = varSearchTitle

            objLOB = bdcSource.FindRecords(lobSystemField, varSearchTitle, varSearchValue, varSearchKey)
            If Not objLOB Is Nothing Then

                ' recordCount and the grid are filled here when records come back; when Nothing
                ' is returned, the Else below empties them.
                recordCount = objLOB.Length
                ClearGrid(RecordsGrid)
                ' Columns are built from the first record only: one for the primary field, then
                ' one per mapped secondary field.
                For Each aLobSystem As Pelvera.SPListM.Updating.SPListMListManagement.LobSystemDetails In objLOB

                    SecondaryFieldKeyStr = String.Empty
                    AddControl(RecordsGrid, aLobSystem.PropertyFieldName, aLobSystem.PropertyFieldName)

                    For Each ObjSecBdcDets As Pelvera.SPListM.Updating.SPListMListManagement.SecondaryBdcDetails In aLobSystem.SecondaryBdcValues
                        strLastAProp = HttpUtility.UrlEncode(ObjSecBdcDets.SecondaryBdcFieldName)

                        If lobSystemField.Mappings.ContainsKey(strLastAProp) Then

                            currentValueKey = lobSystemField.DisplayName

                            'This variable will hold the parentPF key (which is actually the look up field)
                            SecondaryFieldKeyStr = lobSystemField.Mappings(strLastAProp)

                            'This variable hold the actual field key(Source Site Property Field Key) of the secondary field
                            'which we are going to populate based on the fetched primary field key.
                            Dim strPFKeyOfSPF As String = Me.GetFieldKey(SecondaryFieldKeyStr)

                            AddControl(RecordsGrid, strPFKeyOfSPF, strPFKeyOfSPF)

                        End If

                    Next

                    ' Stops after the first record, so every record is expected to carry the same
                    ' mapped secondary fields in the same order.
                    Exit For

                Next

                'Inserting the values to the grid

                strLastAProp = String.Empty


                For Each aLobSystem As Pelvera.SPListM.Updating.SPListMListManagement.LobSystemDetails In objLOB
                    'bdc driven field values
                    SecondaryFieldKeyStr = ""

                    row = New DataGridViewRow()

                    Dim cellValues As New List(Of Object)()

                    'setting the primaryfield value, field name appears on all types of search
                    cellValues.Add(aLobSystem.PropertyFieldKey)

                    ' Values are filtered by the same mapping test and in the same order as the
                    ' columns, so each cell lines up with its column.
                    For Each ObjSecBdcDets As Pelvera.SPListM.Updating.SPListMListManagement.SecondaryBdcDetails In aLobSystem.SecondaryBdcValues
                        strLastAProp = HttpUtility.UrlEncode(ObjSecBdcDets.SecondaryBdcFieldName)

                        If lobSystemField.Mappings.ContainsKey(strLastAProp) Then

                            SecondaryFieldKeyStr = lobSystemField.Mappings(strLastAProp)

                            cellValues.Add(ObjSecBdcDets.SecondaryBdcFieldValue)
                        End If

                    Next

                    ' CreateCells makes one cell per grid column and fills them from the array in
                    ' order.
                    row.CreateCells(RecordsGrid, cellValues.ToArray())

                    row.Tag = aLobSystem.EncodedPropertyFieldKey
                    ' Rows are added through RowInvoker when called from a thread other than the
                    ' grid's own.
                    If RecordsGrid.InvokeRequired Then

                        App.Core.GridViewHelper.AddRow(RecordsGrid, row)

                    Else
                        RecordsGrid.Rows.Add(row)
                    End If


                Next

            Else
                recordCount = 0
                ClearGrid(RecordsGrid)
            End If

        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText376(), StringTable.EncodedText377(), ex.Message)
        End Try

        Return False

    End Function


    ''' <summary>
    ''' Stays empty until OK is clicked with a current row.
    ''' </summary>
    Public ReadOnly Property SelectedValue() As String
        Get
            Return primaryValue
        End Get
    End Property

    ''' <summary>
    ''' Returns the encoded key of the row chosen on OK, or empty if none was chosen.
    ''' </summary>
    Public ReadOnly Property SelectedTag() As String
        Get
            Return rowTag
        End Get
    End Property


End Class
End Namespace
