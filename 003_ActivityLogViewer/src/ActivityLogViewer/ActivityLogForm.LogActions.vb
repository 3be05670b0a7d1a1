Imports App.Modes
Imports App.Core

Namespace ActivityLogViewer
Partial Public Class ActivityLogForm

    'Shows the selected activity log in the history viewer.
    Private Sub ShowActivityLogDetails()
        GetSelectedRowDetails()
        GetData()
        LoadActivityLogViewerDialog(Me, MailViewer.MailLogViewerDialog.CreateViewer(Me))
    End Sub

    'Writes the activity logs of the grid to a spreadsheet file through the spreadsheet component.
    Private Sub ExportActivityLog()
        Dim exportDialog As New SaveFileDialog()
        exportDialog.Filter = TextResources.ExportFileFilter()
        exportDialog.Title = TextResources.ActivityLogTitle()
        If exportDialog.ShowDialog(Me) <> DialogResult.OK Then
            Return
        End If
        Try
            Dim spreadsheet As Object = CreateObject(TextResources.SpreadsheetProgId())
            Dim sheet As Object = spreadsheet.ActiveSheet
            Dim iColumn As Integer = 0
            For Each column As DataGridViewColumn In Me.ActivityGrid.Columns
                If column.Visible Then
                    iColumn = iColumn + 1
                    sheet.Cells(1, iColumn).Value = column.HeaderText
                    For Each row As DataGridViewRow In Me.ActivityGrid.Rows
                        sheet.Cells(row.Index + 2, iColumn).Value = row.Cells(column.Index).FormattedValue
                    Next
                End If
            Next
            spreadsheet.Export(exportDialog.FileName)
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(TextResources.ActivityLogFormName(), TextResources.ExportAction(), ex.Message)
        End Try
    End Sub

    'Removes the activity log of the one selected row.
    Private Sub DeleteActivityLog()
        Dim curdr As DataGridViewRow = Me.ActivityGrid.SelectedRows(0)
        If RemoveActivityLog(curdr) Then
            Me.ActivityGrid.Rows.Remove(curdr)
            m_iMailCount = m_iMailCount - 1
        End If
    End Sub

    'Removes the activity logs of the selected rows (a worker task), then reloads the grid.
    Private Sub DeleteSelectedActivityLogs()
        Dim selectedRows As New ArrayList(Me.ActivityGrid.SelectedRows)
        Dim iCount As Integer = 0
        Worker.SetCancelEnabled(True)
        For Each curdr As DataGridViewRow In selectedRows
            If m_CancelBackgroundThread Then
                Exit For
            End If
            RemoveActivityLog(curdr)
            iCount = iCount + 1
            Worker.UpdateStatus(TextResources.ClearAllRowProgressText(), CInt(iCount / selectedRows.Count * 100))
        Next
        FillActivityLogGrid()
    End Sub

    'Deletes a row's activity folder and, when it is gone, its entry in the store.
    Private Function RemoveActivityLog(ByVal curdr As DataGridViewRow) As Boolean
        If curdr.Tag Is Nothing OrElse Not ActivityLogStore.DeleteActivityLogFolder(curdr.Tag.ToString(), False) Then
            Return False
        End If
        ActivityLogStore.RemoveActivityLogEntry(CStr(curdr.Cells(TextResources.TaskNameColumnName()).Value), CDate(curdr.Cells(TextResources.StartTimeColumnName()).Value), New ActivityLogStore().GetActivityLogTable())
        Return True
    End Function

    'Enables the tool buttons by the logs in the grid (the no-items row has no Tag) and the days box.
    Private Sub UpdateOnUIThreadOnSameThread()
        Dim bHasLogs As Boolean = Me.ActivityGrid.Rows.Count > 0 AndAlso Me.ActivityGrid.Rows(0).Tag IsNot Nothing
        Me.GoButton.Enabled = Me.DaysTextBox.Text.Trim().Length > 0
        Me.ViewDetailsButton.Enabled = bHasLogs AndAlso Me.ActivityGrid.SelectedRows.Count = 1
        Me.DeleteButton.Enabled = bHasLogs AndAlso Me.ActivityGrid.SelectedRows.Count > 0
        Me.ExportButton.Enabled = bHasLogs
        Me.ClearAllButton.Enabled = bHasLogs
    End Sub

End Class
End Namespace
