Imports Pelvera.Office.SharePoint.Remoting.RequestManagement
Imports LoginText = App.Login.Strings

Namespace Menus
Partial Public Class PickerForm
    Implements IFieldCollector

#Region "Cconstructor"
    ''' <summary>
    ''' The second argument is stored as the list URL that Url returns.
    ''' </summary>
    Public Sub New(ByVal settings As SharePointRequestClient, ByVal _strTitle As String, ByVal listGuid As Guid)
        Me.InitializeComponent()
        Me.ResultsGrid.Rows.Clear()
        'copy the settings object
        Me.pickerService = settings
        listUrl = _strTitle
        _listGuid = listGuid
    End Sub
    Private Sub OkButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "Member Properties"

    ''' <summary>
    ''' Indicates the list guid.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ListGuid() As Guid Implements IFieldCollector.ListGuid
        Get
            ListGuid = _listGuid
        End Get
    End Property
    ''' <summary>
    ''' Indicates the Url of the list rendered with this particular instance
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Url() As String Implements IFieldCollector.Url
        Get
            Url = listUrl
        End Get
    End Property
    ''' <summary>
    ''' Gets the selected values from the grid
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property SelectedPrincipals() As String
        Get
            SelectedPrincipals = ""
            '.. capture the selected values from grid, alone sort in the order, as selected by the user
            Dim sortedText As New SortedDictionary(Of Integer, String)
            For Each gridRow As DataGridViewRow In Me.ResultsGrid.Rows
                If gridRow.Cells(LoginText.SelectColumnName()).Value = True Then
                    ' Rows are keyed by order number. Two ticked rows with the same number make
                    ' Add throw; Cell_ValueChanged keeps the numbers distinct.
                    sortedText.Add(gridRow.Cells(LoginText.OrderColumnName()).Value, LoginText.SelectionPrefix() & App.Text.TextEncoder.GetHash(CallByName(gridRow.Tag, LoginText.TagMemberName(), CallType.Get, LoginText.TagArgument(), "")) & LoginText.SelectionSuffix())
                End If
            Next
            ' Only order numbers 1 to the row count are emitted, each followed by a separator.
            ' With rows ticked at orders 3 and 1, the result is item1, separator, item3,
            ' separator. If nothing is ticked, the result is "".
            For order As Integer = 1 To Me.ResultsGrid.Rows.Count
                If sortedText.ContainsKey(order) Then
                    SelectedPrincipals += sortedText.Item(order) & LoginText.Separator()
                End If
            Next
        End Get
    End Property
    ''' <summary>
    ''' Adds a collected item of the list to the grid
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OnCollect(ByVal result As CollectResult) Implements IFieldCollector.OnCollect
        ' The combo choices are filled once, from the first callback's Count. For example, 4 gives
        ' "1" to "4".
        If nextRowNumber = 1 Then
            Dim orderValues(result.ResultKind - 1) As String
            For index As Integer = 0 To result.ResultKind - 1
                orderValues(index) = index + 1
            Next
            Me.OrderColumn.Items.AddRange(orderValues)
            Array.Clear(orderValues, 0, CInt(result.ResultKind))
        End If
        Dim item As ListItemInfo = CType(result, ListItemInfo)
        ' Each row starts unticked, with its arrival position as its order.
        Dim newRow As DataGridViewRow = Me.ResultsGrid.Rows(Me.ResultsGrid.Rows.Add(New Object() {False, item.Name, nextRowNumber.ToString()}))
        newRow.Tag = item.GetItem()
        ' rowOrder(i) mirrors the order number shown in grid row i.
        rowOrder.Add(nextRowNumber)
        nextRowNumber += 1
    End Sub
    ' Declare index variable
    Dim nextRowNumber As Integer = 1
    Private Sub PickerForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Static keeps the flag across activations, so the request is submitted only on the first
        ' activation.
        Static isLoaded As Boolean = False
        Me.Refresh()
        Me.Select()
        If Not isLoaded Then
            isLoaded = True
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            Me.pickerService.ExecuteRequest(RequestType.CollectListItems, Me, False)
            ' Set only after the request returns, so grid changes made while loading do not
            ' trigger reordering.
            isReady = True
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End If
    End Sub
    Dim isReady As Boolean = False
    ''' <summary>
    ''' Event fires when the order value of a row is changed, to reorder the rows
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Cell_ValueChanged(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ResultsGrid.CellValueChanged
        ' Column 2 is the order column. The flag is cleared below because writing the cells raises
        ' this event again.
        If isReady And e.ColumnIndex = 2 Then
            Dim rowIndexNew As Integer = e.RowIndex
            Dim sortOrder As Integer = CInt(Me.ResultsGrid.Item(2, e.RowIndex).Value)
            ' Example: rowOrder [1,2,3,4], and row 0 picks 3. The 3 is removed, leaving [1,2,4],
            ' then inserted at 0, giving [3,1,2,4]. The grid is then rewritten from this list.
            MoveOrder(rowIndexNew, sortOrder)
            isReady = False
            Dim position As Integer = 0
            For Each orderValue As Integer In rowOrder
                Me.ResultsGrid.Item(2, position).Value = orderValue.ToString
                position += 1
            Next
            isReady = True
        End If
    End Sub
    Dim rowOrder As New List(Of Integer)
    ''' <summary>
    ''' Reorder the elements added in the List
    ''' </summary>
    ''' <param name="toIndex"></param>
    ''' <param name="fromIndex"></param>
    ''' <remarks></remarks>
    Private Sub MoveOrder(ByVal toIndex As Integer, ByVal fromIndex As Integer)
        ' fromIndex is an order number and toIndex is a row position. The number must be in
        ' rowOrder, because IndexOf returns -1 otherwise and RemoveAt would throw.
        Dim indexOf As Integer = rowOrder.IndexOf(fromIndex)
        rowOrder.RemoveAt(indexOf)
        Dim listNew As Integer() = {0}
        listNew(0) = fromIndex
        rowOrder.InsertRange(toIndex, listNew)
    End Sub
#End Region

#Region "Member Variables"

    Private listUrl As String = ""
    Private _listGuid As Guid = Nothing
    ''' <summary>
    ''' Default Processer settings required to perform server object operations
    ''' </summary>
    Private pickerService As SharePointRequestClient = Nothing

#End Region

End Class
End Namespace
