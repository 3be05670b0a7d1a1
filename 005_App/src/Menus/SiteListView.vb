' Lists SiteNode entries, one row per node, filled from other threads: each AddSite overload
' builds a row holding the node plus optional extra text columns and marshals the add through
' Invoke. ReloadView must run first to clear the list and restore the single name column;
' AddColumn then appends further sortable columns. Clicking a header installs a ColumnSorter
' chained to the previous one, double-click or Enter opens the focused node in SourceTree,
' Backspace moves the tree to the parent and F5 reloads it. Errors in these input handlers are
' logged rather than thrown, and the base handler still runs.
Imports System.Globalization

Namespace Menus
Public Class SiteListView : Inherits System.Windows.Forms.ListView

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " Delegates "

    Public Delegate Sub ItemEventHandler(ByVal sender As Object, ByVal e As ItemDetails)
    Public Delegate Sub RefreshedHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' These private delegates wrap Columns.Add, Items.Add and ResetColumns so they can be passed
    ''' to Control.Invoke and run on the control's thread.
    ''' </summary>
    Private Delegate Function AddColumnHandler(ByVal header As ColumnHeader) As Integer
    Private Delegate Function AddItemHandler(ByVal item As ListViewItem) As ListViewItem
    Private Delegate Sub RefreshViewHandler()
    Public Delegate Sub SelectionHandler(ByVal sender As Object, ByVal e As SelectedSitesEventArgs)

#End Region

#Region " Change Listing Events "

    Public Event Refreshed As RefreshedHandler

#End Region

#Region " Selection Changed Events "

    Public Event SelectionChanged As SelectionHandler

    Friend Sub RaiseSelectionChanged(ByVal e As SelectedSitesEventArgs)
        RaiseEvent SelectionChanged(Me, e)
    End Sub

#End Region

#Region " Item Activated Events "

    Public Event ItemActivated As ItemEventHandler

    Friend Sub RaiseItemActivated(ByVal e As ItemDetails)
        RaiseEvent ItemActivated(Me, e)
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' True by default, so hidden nodes are listed until a caller turns this off.
    ''' </summary>
    Public Property ShowAllItems() As Boolean = True

    ''' <summary>
    ''' Enter, Backspace, F5 and double-click all act on this tree; if it is unset, those actions
    ''' fail inside their handlers and are only logged.
    ''' </summary>
    Friend Property SourceTree() As SharePointTreeView

    ' The sorter from the last header click in this list, or Nothing after a reload.
    Private lastSorter As ColumnSorter

#End Region

#Region " Add site to listview "

    Friend Sub AddSite(ByVal fileObj As SiteNode)
        ' The hidden test is equality, so a node whose Flags combine Hidden with another bit is
        ' still added; Invoke runs the add synchronously even on the UI thread and needs the
        ' control's handle to exist.
        If Me.ShowAllItems OrElse fileObj.Flags <> AccessFlags.Hidden Then
            Dim addMethod As New AddItemHandler(AddressOf Me.Items.Add)
            Me.Invoke(addMethod, New Object() {New SiteItem(fileObj)})
        End If
    End Sub

    ''' <summary>
    ''' Same filter as above; the extra text becomes the second column.
    ''' </summary>
    Friend Sub AddSite(ByVal fileObj As SiteNode, ByVal value As String)
        If Me.ShowAllItems OrElse fileObj.Flags <> AccessFlags.Hidden Then
            Dim lvi As New SiteItem(fileObj)
            lvi.SubItems.Add(value)
            Dim addMethod As New AddItemHandler(AddressOf Me.Items.Add)
            Me.Invoke(addMethod, New Object() {lvi})
        End If
    End Sub

    Friend Sub AddSite(ByVal fileObj As SiteNode, ByVal values() As String)
        If Me.ShowAllItems OrElse fileObj.Flags <> AccessFlags.Hidden Then
            Dim lvi As New SiteItem(fileObj)
            For Each value As String In values
                lvi.SubItems.Add(value)
            Next
            Dim addMethod As New AddItemHandler(AddressOf Me.Items.Add)
            Me.Invoke(addMethod, New Object() {lvi})
        End If
    End Sub

    Friend Sub AddSite(ByVal fileObj As SiteNode, ByVal values() As Object)
        If Me.ShowAllItems OrElse fileObj.Flags <> AccessFlags.Hidden Then
            Dim lvi As New SiteItem(fileObj)
            ' Each element is converted to String by the loop variable, and values land in columns
            ' after the name in array order.
            For Each value As String In values
                lvi.SubItems.Add(value)
            Next
            Dim addMethod As New AddItemHandler(AddressOf Me.Items.Add)
            Me.Invoke(addMethod, New Object() {lvi})
        End If
    End Sub

    Friend Sub AddSite(ByVal fileObj As SiteNode, ByVal values As ArrayList)
        If Me.ShowAllItems OrElse fileObj.Flags <> AccessFlags.Hidden Then
            Dim lvi As New SiteItem(fileObj)
            For Each value As String In values
                lvi.SubItems.Add(value)
            Next
            Dim addMethod As New AddItemHandler(AddressOf Me.Items.Add)
            Me.Invoke(addMethod, New Object() {lvi})
        End If
    End Sub

#End Region

#Region " Add column to listview "

    Friend Sub AddColumn(ByVal column As SortableColumnHeader)
        ' Unlike AddSite, this checks InvokeRequired, so the call from ResetColumns, already on
        ' the UI thread, adds directly.
        If Me.InvokeRequired Then
            Dim addMethod As New AddColumnHandler(AddressOf Me.Columns.Add)
            Me.Invoke(addMethod, New Object() {column})
        Else
            Me.Columns.Add(column)
        End If
    End Sub

#End Region

#Region " Clear the listview "

    ''' <summary>
    ''' Invoke blocks until the list is cleared, so Refreshed fires afterwards on the caller's
    ''' thread, which may be a worker thread.
    ''' </summary>
    Friend Sub ReloadView()
        If Me.InvokeRequired Then
            Dim clear As New RefreshViewHandler(AddressOf Me.ResetColumns)
            Me.Invoke(clear)
        Else
            Me.ResetColumns()
        End If
        RaiseEvent Refreshed(Me, New EventArgs())
    End Sub

    Private Sub ResetColumns()
        ' Clear drops both items and columns; lastSorter is dropped too, so the next header click
        ' starts ascending, and the name column, 250 wide, is left as the only column.
        Me.Clear()
        lastSorter = Nothing
        Me.View = View.Details
        Me.AddColumn(New SortableColumnHeader(App.Login.Strings.NameColumnText(), 250, SortMode.Descending))
    End Sub

#End Region

#Region " Overriden Method(s) "

    Protected Overloads Overrides Sub OnDoubleClick(ByVal e As EventArgs)
        Try
            Me.ActivateFocusedItem()
        Catch ex As System.Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.SiteListViewLogSource(), App.Login.Strings.DoubleClickError(), ex.Message)
        Finally
            MyBase.OnDoubleClick(e)
        End Try
    End Sub

    Protected Overloads Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            ' VB compares before And, so this reads Control And (KeyCode = A): Ctrl+A selects
            ' every row.
            If e.Control And e.KeyCode = Keys.A Then
                Dim fileListViewItem As ListViewItem
                For Each fileListViewItem In Me.Items
                    fileListViewItem.Selected = True
                Next
            End If
        Catch ex As System.Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.SiteListViewLogSource(), App.Login.Strings.KeyDownError(), ex.Message)
        Finally
            MyBase.OnKeyDown(e)
        End Try
    End Sub

    Protected Overloads Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    Me.ActivateFocusedItem()

                Case Keys.Back
                    Me.SourceTree.SelectParent()

                Case Keys.F5
                    ' The tree's selection is cast to SiteNode; any other node type throws here
                    ' and ends in the log, as does an unset SourceTree.
                    Me.SourceTree.ReloadNode(CType(Me.SourceTree.SelectedNode, SiteNode))
            End Select
        Catch ex As System.Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.SiteListViewLogSource(), App.Login.Strings.KeyUpError(), ex.Message)
        Finally
            MyBase.OnKeyUp(e)
        End Try
    End Sub

    Protected Overloads Overrides Sub OnColumnClick(ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        Try
            ' The clicked column must be a SortableColumnHeader; its SortMode picks the
            ' comparison, and passing lastSorter lets a repeat click on the same column flip the
            ' order. Assigning ListViewItemSorter makes the list sort at once.
            lastSorter = New ColumnSorter(e.Column, CType(Me.Columns(e.Column), SortableColumnHeader).SortMode, lastSorter)
            Me.ListViewItemSorter = lastSorter
        Catch ex As System.Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(App.Login.Strings.SiteListViewLogSource(), App.Login.Strings.ColumnClickError(), ex.Message)
        Finally
            MyBase.OnColumnClick(e)
        End Try
    End Sub

#End Region

#Region " List view item ordering "

    ''' <summary>
    ''' Compares two rows by the text of one column: Unsorted mode compares them as dates, and every
    ''' other mode, Descending included, compares numerically when both parse under the current
    ''' culture and as strings otherwise; the direction comes only from the ascending flag.
    ''' </summary>
    Friend Class ColumnSorter
        Implements System.Collections.IComparer

        ' Specifies the column to be sorted
        Private sortColumn As Integer = 0
        ' Specifies the column type
        Private columnMode As SortMode = SortMode.Descending
        ' Sets the sort order to Ascending
        Private ascending As Boolean = True

        ''' <summary>
        ''' The default sorter uses column 0, the numeric-or-text comparison and ascending order.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal column As Integer, ByVal columnType As SortMode, ByVal previous As ColumnSorter)
            MyBase.New()
            sortColumn = column
            columnMode = columnType
            ' A click sorts ascending; clicking the same column again, as the list's previous
            ' sorter shows, turns the order round.
            If previous IsNot Nothing AndAlso previous.sortColumn = sortColumn Then
                ascending = Not (previous.ascending)
            Else
                ascending = True
            End If
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            ' Initialises the SortString and SortItem to an empty string.
            Dim SortString As String = String.Empty
            Dim SortItem As String = String.Empty
            Dim SortString2 As System.Windows.Forms.ListViewItem.ListViewSubItem = Nothing
            Dim SortItem2 As System.Windows.Forms.ListViewItem.ListViewSubItem = Nothing
            Dim ReturnVal As Integer = 0

            ' Both arguments are cast to SiteItem, the row type every AddSite overload creates.
            Dim listBoxItem As SiteItem = CType(x, SiteItem)
            Dim listBoxItem2 As SiteItem = CType(y, SiteItem)

            ' Details view allows sorting of items based on a column name.
            ' To retrieve the data from the first column, the Text property is used.
            ' Subsequent columns can be accessed by means of the SubItems property.
            If sortColumn < listBoxItem.SubItems.Count Then
                SortString2 = listBoxItem.SubItems(sortColumn)
            End If
            If sortColumn < listBoxItem2.SubItems.Count Then
                SortItem2 = listBoxItem2.SubItems(sortColumn)
            End If

            ' A row lacking this column keeps an empty sort text, so it sorts as blank rather than
            ' failing.
            If SortString2 IsNot Nothing Then
                SortString = SortString2.Text
            End If

            If SortItem2 IsNot Nothing Then
                SortItem = SortItem2.Text
            End If

            Select Case columnMode
                Case SortMode.Unsorted
                    Try
                        ' If either text fails to parse as a date, empty text included, the pair
                        ' counts as equal.
                        Dim Dt As DateTime = DateTime.Parse(SortString)
                        Dim Dt2 As DateTime = DateTime.Parse(SortItem)
                        ReturnVal = DateTime.Compare(Dt, Dt2)

                    Catch ex As ArgumentNullException
                        ReturnVal = 0
                    Catch ex As FormatException
                        ReturnVal = 0
                    End Try

                Case Else
                    Dim double_X As Double
                    Dim double_Y As Double

                    ' And evaluates both TryParse calls; "9" and "10" both parse, so 9 < 10 gives
                    ' -1, while "9" against "n/a" falls back to String.Compare, which is
                    ' culture-aware rather than ordinal.
                    If Double.TryParse(SortString, System.Globalization.NumberStyles.Any, CultureInfo.CurrentCulture, double_X) And Double.TryParse(SortItem, System.Globalization.NumberStyles.Any, CultureInfo.CurrentCulture, double_Y) Then
                        ReturnVal = double_X.CompareTo(double_Y)
                    Else
                        ReturnVal = String.Compare(SortString, SortItem)
                    End If
            End Select

            ' Determines whether the sort order is set to 
            ' ascending or descending
            If ascending Then
                ' With ascending False, a result of -1 comes back as 1, reversing the whole order.
                Return ReturnVal
            End If
            Return -ReturnVal
        End Function
    End Class

#End Region

#Region " Item double/enter click "

    ' Handler for double-click event.
    Private Sub ActivateFocusedItem()
        ' Only a focused row whose Tag holds a SiteNode is acted on; a node whose Flags equal Site
        ' exactly is left alone, and any other node is scrolled into view in SourceTree and made
        ' its selected node.
        If Me.Items.Count > 0 Then
            Dim clickedItem As ListViewItem = Me.FocusedItem
            If Not clickedItem Is Nothing AndAlso Not clickedItem.Tag Is Nothing AndAlso TypeOf clickedItem.Tag Is SiteNode Then
                Dim file As SiteNode = CType(clickedItem.Tag, SiteNode)
                If file.Flags <> AccessFlags.Site Then
                    file.EnsureVisible()
                    Me.SourceTree.SelectedNode = file
                End If
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
