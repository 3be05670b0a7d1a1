Imports Pelvera.Office.Application.UI
Imports App.Localization

Namespace App.Credentials

Partial Public Class MetadataViewerForm

#Region "Variables & Property Procedures"

    Private WithEvents Manager As Wizard.BusyIndicator = New Wizard.BusyIndicator(True, ProcessStartThreadUsage.NewThread)
    ''' <summary>
    ''' This is the page size in rows, used both as the read window and as the step for
    ''' _CurrentIndex.
    ''' </summary>
    Private Const MaxBuffer As Integer = 10
    Private _DataTable As DataTable

    Private Delegate Sub ApplyLayoutDelegate()

    Private _UsesTotalRowCount As Boolean = False
    Private _IsColumnChooseOption As Boolean = False
    Private _UseAlternateTitle As Boolean = False
    Private _ErrorMsg As String = String.Empty
    Private _CurrentIndex As Integer = 0
    Private _RowCount As Double = 0
    Private _ColumnCount As Integer = 0
    Private _IsDownloadCancelled As Boolean = False
    Private _Browser As Pelvera.SPListM.Updating.Model.LookupDataFile

    Public Property DataSource As Pelvera.SPListM.Updating.Model.LookupDataFile
        Get
            Return _Browser
        End Get
        Set(ByVal value As Pelvera.SPListM.Updating.Model.LookupDataFile)
            _Browser = value
        End Set
    End Property

    Public Property UsesTotalRowCount As Boolean
        Get
            Return _UsesTotalRowCount
        End Get

        Set(ByVal value As Boolean)
            _UsesTotalRowCount = value
        End Set
    End Property


    Public Property TotalRowCount() As Double
        Get
            Return _RowCount
        End Get

        Set(ByVal value As Double)
            ' Assigning a count stops the next load from querying the list total.
            UsesTotalRowCount = False
            _RowCount = value
        End Set
    End Property


    Public Property ContentTable() As DataTable
        Get
            Return _DataTable
        End Get

        Set(ByVal value As DataTable)
            _DataTable = value
            _CurrentIndex = 0
            ' The value must not be Nothing, because its column count is read at once. A new table
            ' restarts paging at the first page.
            _ColumnCount = _DataTable.Columns.Count
        End Set
    End Property

    Public Property SkipSystemColumns() As Boolean
        Get
            Return _IsColumnChooseOption
        End Get

        Set(ByVal value As Boolean)
            _IsColumnChooseOption = value
        End Set
    End Property

    Public Property UseAlternateTitle() As Boolean
        Get
            Return _UseAlternateTitle
        End Get

        Set(ByVal value As Boolean)
            _UseAlternateTitle = value
            If value Then
                Me.Text = StringTable.ReadText6258Of30()
            Else
                Me.Text = StringTable.ReadText24032Of30()
            End If
        End Set
    End Property

#End Region 'END Region Variables and Property Procedures


#Region "Form Events"

    ''' <summary>
    ''' Closes the connection of the data source and logs any error.
    ''' </summary>
    Private Sub DisplayFiles_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Close errors are only logged, and this includes a DataSource that was never set.
        Try
            '' Ensure the FileBrowser Connection is closed

            DataSource.CloseConnection()
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText300(), StringTable.EncodedText307(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    '''   Starts loading the first page when the form is shown.
    ''' </summary>
    Private Sub FileBrowserInteract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' The form is painted before the load starts, so it is visible while the work runs.
        Me.Refresh()

        _ErrorMsg = String.Empty
        'Displaying the documents and getting the total count
        Manager.Start(Me, StringTable.EncodedText306(), Nothing)

        If Not String.IsNullOrEmpty(_ErrorMsg) Then
            MessageBox.Show(_ErrorMsg, StringTable.ReadText1286Of14(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

#End Region 'END Region Form Events

#Region "Background worker thread section"

    Private Sub Manager_ProcessStarted(ByVal sender As Object, ByVal e As Wizard.ActionEventArgs) _
     Handles Manager.CancelRequested
        ' bool for finding cancel request
        _IsDownloadCancelled = True

    End Sub
    ''' <summary>
    ''' reads the documents and checks the state of the form for calling appropriate method
    ''' </summary>
    Private Sub ws_DoWork(ByVal sender As Object, ByVal e As Wizard.ActionEventArgs) Handles Manager.DoWork
        ' this code executies in backgroup thread
        '' Converging the required rows..
        Dim RowNumber As Integer = 0
        ' This value is replaced by the rows actually read for the page, so the last page can hold
        ' fewer than MaxBuffer.
        Dim TotalRow As Double = 10
        Try
            ' shows the marque for indicating the progress of the thread
            Manager.ShowMarqueeProgress(True)
            App.Core.GridViewHelper.SizeColumnsToFill(MetadataDataGridView)
            ' Setting TotalRowCount also turns UsesTotalRowCount off, so the list total is fetched
            ' only on the first load that has it on; later page moves reuse _RowCount.
            If UsesTotalRowCount Then
                'Get the count of rows present in the list.
                Manager.UpdateStatus(StringTable.EncodedText303(), 0)
                Dim DocumentError As String = String.Empty

                'Calculating the total Rows by consider filtered data
                TotalRowCount = DataSource.GetTotalRowCount(DocumentError)

                ' A count of -1 together with an error text means the count failed. Exit Sub still
                ' runs Finally, so the buttons and status label are refreshed with a total of 0.
                If TotalRowCount = -1 And Not String.IsNullOrEmpty(DocumentError) Then
                    TotalRowCount = 0
                    _ErrorMsg = DocumentError
                    Exit Sub
                End If
            End If

            Manager.SetCancelEnabled(True)
            ' ProcessStarted sets this flag to True, and it is cleared only here. The row loop
            ' below returns as soon as it reads True again.
            _IsDownloadCancelled = False
            ' Clears the rows avaiable in the datagridview
            ClearRows(MetadataDataGridView)
            ' this identifies user has clicked next button or back button
            If e.ActionName = StringTable.EncodedText298() Then
                _CurrentIndex = _CurrentIndex + MaxBuffer
                ' Stepping past the end pulls the page back. For example, with _RowCount 25 and
                ' index 20, the index becomes 30, which is clamped to 15.
                If _CurrentIndex > _RowCount Then _CurrentIndex = CInt(_RowCount - 10)
                ' With fewer than 10 rows in total, the step above goes negative, so the index
                ' falls back to the first page.
                If _CurrentIndex < 0 Then _CurrentIndex = 0

            ElseIf e.ActionName = StringTable.EncodedText299() Then
                _CurrentIndex = _CurrentIndex - MaxBuffer
                If _CurrentIndex < 0 Then _CurrentIndex = 0
            Else
                ' Any action other than next or back, including the initial load from Shown,
                ' restarts at the first page.
                _CurrentIndex = 0 ' while clicking choose column options its neeed to reset 
            End If

            DataSource.ReadPage(_CurrentIndex, MaxBuffer, False)

            'Get the Table which contains the rows of the current page.
            _DataTable = CType(DataSource, Pelvera.SPListM.Updating.Model.LookupDataFile).DataSource
            ' The column count comes from the page just read and sizes each row's value array.
            _ColumnCount = _DataTable.Columns.Count


            ' obtains the count of rows obtained through query
            TotalRow = _DataTable.Rows.Count
            ' Columns are added only once, so that paging does not add them again.
            If MetadataDataGridView.ColumnCount = 0 Then
                ' Columns are matched by name, and two system columns are left out when
                ' SkipSystemColumns is set.
                For Each column As DataColumn In _DataTable.Columns
                    If Not SkipSystemColumns OrElse (Not column.ColumnName = StringTable.EncodedText012() And Not column.ColumnName = StringTable.EncodedText118()) Then
                        AddColumn(MetadataDataGridView, column.ColumnName, column.Caption)
                    End If
                Next
            End If

            'Call the autosize datagridview
            Me.MetadataDataGridView.Invoke(New ApplyLayoutDelegate(AddressOf AutoWidthDataGridViewHeadder))

            App.Core.GridViewHelper.LockWindowUpdate(IntPtr.Zero)
            MetadataDataGridView.Refresh()

            ' adds the requested rows in the SharPoint Browser.Rows to the datagridview
            App.Core.GridViewHelper.LockWindowUpdate(MetadataDataGridView.Handle)
            Manager.ShowMarqueeProgress(False)
            Manager.GetStatusControl().Refresh()

            ' writes the rows in to the datagridview. row is added to datagrid for each column
            For RowNumber = 1 To CInt(TotalRow)

                ' Return runs Finally, so a stopped load still sets progress to 100 and re-enables
                ' the buttons.
                If _IsDownloadCancelled Then
                    Return

                End If


                ' RowNumber counts from 1, while DataTable rows are indexed from 0.
                Dim docRow As DataRow = _DataTable.Rows(RowNumber - 1)
                Dim rowData(_ColumnCount - 1) As Object


                ' This shifts values left by one and drops column 0. With 5 columns, rowData(0..3)
                ' gets docRow(1..4) and rowData(4) stays Nothing.
                If SkipSystemColumns Then
                    For Index As Integer = 1 To _ColumnCount - 1
                        rowData(Index - 1) = docRow(Index)
                    Next
                Else

                    For Index As Integer = 0 To _ColumnCount - 1
                        rowData(Index) = docRow(Index)
                    Next
                End If

                ' adds the data to the WinForms DataGrivView
                AddRow(MetadataDataGridView, rowData)
                Erase rowData
                rowData = Nothing
                ' Show the downloading progress
                Manager.UpdateStatus(StringTable.EncodedText304(), CInt(RowNumber / TotalRow * 100))
            Next


        Catch ex As Exception
            ' reports errors if any
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText305(), StringTable.TextAt19138Len66(), ex.Message)
        Finally
            ' sets the state to donw
            Manager.UpdateStatus(StringTable.EncodedText304(), 100)
            ' DoWork runs on a background thread, so button and label changes are marshalled to
            ' the UI thread.
            Me.Invoke(New ApplyLayoutDelegate(AddressOf EnableButtons))
            ' releases the control with the main thread
            App.Core.GridViewHelper.LockWindowUpdate(IntPtr.Zero)

        End Try
    End Sub

    ''' <summary>
    '''   This delegate is used to add a row to the grid.
    ''' </summary>
    Private Delegate Function AddRowDelegate(ByVal row As DataGridViewRow) As Integer

    ''' <summary>
    ''' It will wait for the rows to be added and after adding the row value it will be collected as single row and then added to datagridview 
    ''' </summary>
    Private Sub AddRow(ByVal grid As DataGridView, ByVal row() As Object)
        Try

            Dim dataGridViewRow As DataGridViewRow = New DataGridViewRow()

            dataGridViewRow.CreateCells(grid, row)

            ' The row's cells are built on the calling thread, and only the Add call is sent to
            ' the grid's thread.
            If grid.InvokeRequired Then
                grid.Invoke(New AddRowDelegate(AddressOf grid.Rows.Add), dataGridViewRow)

            Else
                grid.Rows.Add(dataGridViewRow)
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText300(), StringTable.EncodedText302(), ex.Message)
        End Try

    End Sub

    ''' <summary>
    '''   This delegate is used to add a column to the grid.
    ''' </summary>
    Private Delegate Function AddColumnDelegate(ByVal columnName As String, ByVal caption As String) As Integer

    ''' <summary>
    '''   Adds a column that cannot be sorted to the grid.
    ''' </summary>
    Private Sub AddColumn(ByVal grid As DataGridView, ByVal columnName As String, ByVal caption As String)
        Dim columnIndex As Integer
        Dim column As DataGridViewColumn
        Try
            If grid.InvokeRequired Then
                ' Invoke returns Object, and Columns.Add returns the new column's index, so the
                ' result is cast back to Integer.
                columnIndex = CInt(grid.Invoke(New AddColumnDelegate(AddressOf grid.Columns.Add), columnName, caption))
            Else
                columnIndex = grid.Columns.Add(columnName, caption)
            End If
            column = grid.Columns(columnIndex)
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText300(), StringTable.EncodedText301(), ex.Message, columnName, caption)
        End Try
    End Sub

    ''' <summary>
    '''   This delegate is used to clear the rows in the DataBrief..
    ''' </summary>
    Private Delegate Sub ClearRowsDelegate()

    ''' <summary>
    '''   It clear rows of the WinForms DataBrief.
    ''' </summary>
    Private Sub ClearRows(ByVal grid As DataGridView)
        ' Invoke is used without checking InvokeRequired, so the grid's handle must exist when
        ' this is called.
        grid.Invoke(New ClearRowsDelegate(AddressOf grid.Rows.Clear))

    End Sub

    ''' <summary>
    '''   Handles reading the previous set of documents in reverse page scrool.
    ''' </summary>
    Private Sub Previous_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackButton.Click
        _ErrorMsg = String.Empty
        Manager.Start(Me, StringTable.EncodedText299(), Nothing)

        If Not String.IsNullOrEmpty(_ErrorMsg) Then
            MessageBox.Show(_ErrorMsg, StringTable.ReadText1286Of14(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    '''   Handles reading next set of field.
    ''' </summary>
    Private Sub Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        _ErrorMsg = String.Empty
        Manager.Start(Me, StringTable.EncodedText298(), Nothing)

        If Not String.IsNullOrEmpty(_ErrorMsg) Then
            MessageBox.Show(_ErrorMsg, StringTable.ReadText1286Of14(), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Enables or diables previuos and next buttons based on the number of pages.
    ''' </summary>
    Private Sub EnableButtons()

        '' Enable or disable next and previous buttons depending .
        BackButton.Enabled = If(_CurrentIndex = 0 AndAlso _RowCount <> 0, False, True)

        '' if current page is last then disable the NextButton.
        NextButton.Enabled = (_CurrentIndex + MaxBuffer) < _RowCount

        '' Set a label to show menagement information.
        If _RowCount <> 0 Then
            ' For example, with index 20 and 25 rows, Next is off and the label reads 21, 25, 25.
            ' With index 0 it reads 1, 10, 25.
            StatusLabel.Text = (_CurrentIndex + 1) & StringTable.EncodedText297() & IIf(NextButton.Enabled, _CurrentIndex + MaxBuffer, _RowCount) & StringTable.TextAt5530Len8() & _RowCount
        Else
            ' With no rows there is nothing to page back to, and the label starts from the raw
            ' index instead of index + 1.
            BackButton.Enabled = False
            StatusLabel.Text = _CurrentIndex & StringTable.EncodedText297() & IIf(NextButton.Enabled, _CurrentIndex + MaxBuffer, _RowCount) & StringTable.TextAt5530Len8() & _RowCount
        End If


    End Sub

    ''' <summary>
    ''' Expand all the header of the datagridview according to the data in that column.
    ''' </summary>
    Private Sub AutoWidthDataGridViewHeadder()

        '' Expand all column. so we call this method.
        MetadataDataGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        '' AutoSize the width of the headers upto contents. 
        App.Core.GridViewHelper.ResetColumnSizing(MetadataDataGridView)
    End Sub


#End Region 'End Region Background worker thread section


End Class

End Namespace
