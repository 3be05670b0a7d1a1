' A dialog for editing field name and type pairs held by the TaskSettings object passed to the
' constructor. When shown, it fills a two-column grid from the settings' FieldNameCollection and
' skips entries with an empty display name. Add appends a row, or changes the type of a row whose
' name already exists regardless of case, and Remove deletes the current row. Only the OK handler
' writes back: it clears the settings' list and refills it from the grid rows. Cancel just closes.
Imports Pelvera.SPListM.Updating.Model
Imports App.Localization

Namespace BdcSearch
Public Class FieldNameMappingDialog
    Public Sub New(ByVal pFieldCollection As TaskSettings)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mytaskSettings = pFieldCollection
    End Sub

    ''' <summary>
    ''' Held by reference from the constructor, so what the OK handler writes lands on the caller's
    ''' settings object.
    ''' </summary>
    Private mytaskSettings As TaskSettings
    Private ListFieldsCollection As List(Of FieldNameCollection)
    Private Sub AddButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddButton.Click
        Dim lblMatchedFieldFound As Boolean = False
        If Not String.IsNullOrEmpty(FieldNameBox.Text) Then
            ' The match ignores case, so typing "title" when "Title" exists changes that row's
            ' type instead of adding a second row.
            lblMatchedFieldFound = ContainsFieldName(FieldNameBox.Text.Trim(), MappingGrid)
            If Not lblMatchedFieldFound Then
                MappingGrid.Rows.Add(FieldNameBox.Text, FieldTypeComboBox.Text)
                FieldNameBox.Text = ""
                FieldTypeComboBox.Text = StringTable.TextAt2634Len8()
                If MappingGrid.Rows.Count > 0 Then
                    ' Keeps new rows at the same 18-pixel height that the Load handler gives
                    ' existing rows.
                    MappingGrid.Rows(MappingGrid.Rows.Count - 1).Height = 18
                End If
            Else
                UpdateMappedType(MappingGrid)
            End If
            ' Remove stays usable only while the grid has at least one row.
            Me.RemoveButton.Enabled = MappingGrid.Rows.Count > 0
            Me.FieldNameBox.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Compares the lowercased first-column text of each row with the lowercased input. Any
    ''' exception during the scan is logged and reported as no match.
    ''' </summary>
    Public Function ContainsFieldName(ByVal pStrField As String, ByVal pDataGridView As DataGridView) As Boolean
        Try
            Dim lblMatchedFieldFound As Boolean = False
            For i As Integer = 0 To pDataGridView.Rows.Count - 1
                If pDataGridView(0, i).Value.ToString.ToLower() = pStrField.ToLower() Then
                    lblMatchedFieldFound = True
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText403(), StringTable.EncodedText247(), ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds the first row whose name equals the text box text, ignoring case, and sets its type to
    ''' the trimmed combo text.
    ''' </summary>
    Public Function UpdateMappedType(ByVal pDataGridView As DataGridView) As Object

        For i As Integer = 0 To pDataGridView.Rows.Count - 1
            If pDataGridView(0, i).Value.ToString.ToLower() = FieldNameBox.Text.ToLower Then
                pDataGridView(1, i).Value = FieldTypeComboBox.Text.Trim
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Does nothing when the grid has no current row.
    ''' </summary>
    Private Sub RemoveSelectedRow(ByVal pDataGridView As DataGridView)
        Dim currentRow As DataGridViewRow = pDataGridView.CurrentRow
        If Not currentRow Is Nothing Then
            Dim idx As Integer = currentRow.Index

            ' Remove
            pDataGridView.Rows.RemoveAt(idx)

            ' Select lastrow
            Dim lastrow As Integer = pDataGridView.Rows.GetLastRow(DataGridViewElementStates.None)
            ' Example: with three rows, removing index 2 leaves the last row at index 1. Because 2
            ' > 1, row 1 gets selected so the selection moves to the new end.
            If lastrow <> -1 AndAlso idx > lastrow And lastrow < pDataGridView.Rows.Count Then
                pDataGridView.Rows(lastrow).Selected = True
            End If
        End If
    End Sub
    Private Sub RemoveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveButton.Click
        RemoveSelectedRow(MappingGrid)

        Me.RemoveButton.Enabled = MappingGrid.Rows.Count > 0
    End Sub


    Private Sub CancelClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only affects rows that already exist when the form loads.
    ''' </summary>
    Private Sub SetViewSettings(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If MappingGrid.Rows.Count > 0 Then
            For i As Integer = 0 To MappingGrid.Rows.Count - 1
                MappingGrid.Rows(i).Height = 18
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs when the form is first shown, so the grid reflects the settings as they are at that
    ''' moment.
    ''' </summary>
    Private Sub SetViewDefaults(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim lblFieldsCollection As FieldNameCollection
        FieldTypeComboBox.Text = StringTable.TextAt2634Len8()
        Try
            For Each lblFieldsCollection In mytaskSettings.FieldNameCollection
                If Not String.IsNullOrEmpty(lblFieldsCollection.DisplayName) Then
                    MappingGrid.Rows.Add(lblFieldsCollection.DisplayName, lblFieldsCollection.FieldType)
                End If
            Next
            MappingGrid.Refresh()
            Me.RemoveButton.Enabled = MappingGrid.Rows.Count > 0

        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText404(), StringTable.EncodedText405(), ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' A failure partway through is logged. The list then holds only the rows added before the
    ''' failure.
    ''' </summary>
    Private Sub ValidateButton(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Try
            Dim lblIterator As Integer = 0
            ListFieldsCollection = mytaskSettings.FieldNameCollection
            ' The list returned by FieldNameCollection is cleared and rebuilt from the grid rows
            ' in grid order, so rows the user removed are dropped.
            ListFieldsCollection.Clear()
            For lblIterator = 0 To MappingGrid.Rows.Count - 1
                ListFieldsCollection.Add(New FieldNameCollection(CType(MappingGrid.Rows(lblIterator).Cells(0).Value, String), CType(MappingGrid.Rows(lblIterator).Cells(1).Value, String)))
            Next
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText403(), StringTable.TextAt17476Len8(), ex.Message)
        End Try
    End Sub

    Private Sub OtherFunctionButtonEnable(ByVal sender As Object, ByVal e As System.EventArgs) Handles FieldNameBox.TextChanged
        ' Any non-empty text enables Add, including text that is only spaces.
        AddButton.Enabled = Not ("" = FieldNameBox.Text)
    End Sub

End Class
End Namespace
