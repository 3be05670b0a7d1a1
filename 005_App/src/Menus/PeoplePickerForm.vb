' A people picker dialog in which a directory search fills PeopleListView, and chosen entries are
' copied into PickerListView, from which callers read them through CachedItems. Every search, add
' and remove goes through _processStatusUpdater.Start with a command string, and the DoWork
' handler routes it to PerformDirectorySearch, PerformAddButtonActions or
' PerformRemoveFromPickerControl. Clicks, double-clicks, the Delete key, the context menu and
' drag-and-drop all feed the same add and remove routines. The profile constructor switches the
' form to single selection, where a single click replaces the picker contents. Column sorting uses
' a comparer whose direction state is shared across instances.
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement
Imports Pelvera.Office.Application.UI
Imports Wizard
Imports App.SharePoint.Sync

Namespace Menus
Partial Public Class PeoplePickerForm
#Region "Constants"

    Private Const SingleSelectHint = "Search for people and groups from the directory service. Type a name to find, select the name in the list."
    Private Const MultiSelectHint = "Search for people and groups from the directory service. Type a name to find, select the name or names in the list."

#End Region

#Region "Class Declaration"

    ''' <summary>
    ''' Shared worker for search, add and remove: Start raises DoWork with a command name, and the
    ''' worker routines report back to it through UpdateStatus and ShowMarqueeProgress.
    ''' </summary>
    Private WithEvents _processStatusUpdater As New BusyIndicator(False, ProcessStartThreadUsage.WorkWhileProcess)
    ''' <summary>
    ''' True unless the profile constructor turns it off; it decides whether a single click adds,
    ''' whether the picker is cleared before adding, and which row-count label is updated.
    ''' </summary>
    Private _allowMultiSelect As Boolean = True
    ''' <summary>
    ''' Supplies the RequestManager that PerformDirectorySearch sends the principal search through.
    ''' </summary>
    Private _spObjectFactory As App.VersionHistory.SharePointWeb = Nothing
    ''' <summary>
    ''' Stays Nothing until CachedItems is first read, and is built only once after that.
    ''' </summary>
    Private _cachedItems As List(Of NamePair) = Nothing
    Private _resultLimit As Integer = 200
#End Region

#Region "Properties"

    Public Property BannerText() As String
        Get
            Return Me.BannerLabel.Text
        End Get
        Set(ByVal value As String)
            Me.BannerLabel.Text = value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The list is built from PickerListView on the first read only, so picker changes made after
    ''' that read do not show up in later reads.
    ''' </summary>
    Public ReadOnly Property CachedItems() As List(Of NamePair)
        Get
            Me.FillCachedItems()
            Return Me._cachedItems
        End Get
    End Property

    Public Property ResultLimit() As Integer
        Get
            Return Me._resultLimit
        End Get
        Set(ByVal value As Integer)
            Me._resultLimit = value
        End Set
    End Property

#End Region

#Region " Class Constructors "

    Public Sub New(ByVal spObjectFactory As App.VersionHistory.SharePointWeb)
        MyBase.New()
        Me.InitializeComponent()
        Me._spObjectFactory = spObjectFactory
    End Sub

    ''' <summary>
    ''' Calls the base constructor first so the designer controls exist before they are changed.
    ''' With isOpenedByProfile the picker can hold only one entry, because PeopleListView allows a
    ''' single selection and PerformAddButtonActions clears the picker before adding.
    ''' </summary>
    Public Sub New(ByVal spObjectFactory As App.VersionHistory.SharePointWeb, ByVal isOpenedByProfile As Boolean)
        Me.New(spObjectFactory)
        If isOpenedByProfile Then
            Me._allowMultiSelect = False
            Me.BottomPanel.Visible = False
            Me.BannerLabel.Text = Login.Strings.ael()
            Me.PeopleListView.MultiSelect = False
        End If
    End Sub
#End Region

#Region "Event Handlers"

    Private Sub SearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        Me.PerformFindPeopleAndGroups()
    End Sub

    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        Me._processStatusUpdater.Start(Me, Login.Strings.adv(), Nothing)
    End Sub

    Private Sub PickerListView_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PickerListView.DragEnter
        ' Accepts only Integer payloads, which is what PeopleListView_ItemDrag puts on the
        ' clipboard, so drags from other sources show no drop effect.
        If (e.Data.GetDataPresent(GetType(Integer))) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub PickerListView_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PickerListView.KeyUp
        If e.KeyCode = Keys.Delete Then
            Me._processStatusUpdater.Start(Me, Login.Strings.adw(), Nothing)
        End If
    End Sub

    Private Sub DiscardButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiscardButton.Click
        Me.PickerListView.Items.Clear()
    End Sub

    Private Sub PeopleListView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles PeopleListView.ColumnClick
        Try
            PeopleListView.ListViewItemSorter = New SubItemComparer(e.Column) 'sort the item
        Catch ex As System.Exception
            'write the error to log file
            Global.Logging.LogManager.GetInstance().WriteToLog(Login.Strings.ady(), Login.Strings.aco(), ex.Message)
        End Try

    End Sub

    Private Sub PeopleListView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PeopleListView.Click
        ' In single-select mode one click is enough to pick an entry; in multi-select mode a
        ' double-click or the add button is needed.
        If Not Me._allowMultiSelect Then
            ' Called directly on the UI thread here, not through Start.
            Me.PerformAddButtonActions()
        End If
    End Sub

    Private Sub PeopleListView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PeopleListView.DoubleClick
        Me.PerformAddButtonActions()
    End Sub

    Private Sub RemoveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveToolStripMenuItem.Click
        Me._processStatusUpdater.Start(Me, Login.Strings.adw(), Nothing)
    End Sub

    Private Sub ListView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PickerListView.KeyDown, PeopleListView.KeyDown
        Dim listView As ListView = Nothing
        Try
            listView = CType(sender, ListView)

            'Ctrl + A will select all the items.
            If e.Control And e.KeyCode = Keys.A Then
                Dim listViewItem As ListViewItem
                For Each listViewItem In listView.Items
                    listViewItem.Selected = True
                Next
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(Login.Strings.acn(), Login.Strings.adx(), ex.Message)
        End Try
    End Sub

    Private Sub PeopleListView_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles PeopleListView.ItemDrag
        ' The payload is only the number of selected items, not the items themselves; the drop
        ' handler re-reads the live selection.
        Me.PeopleListView.DoDragDrop(Me.PeopleListView.SelectedItems.Count, DragDropEffects.Copy)
    End Sub

    Private Sub PickerListView_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PickerListView.DragDrop
        Dim selectedCountFromPeopleListView As Integer
        Dim selectedCountFromPickerListView As Integer = Me.PeopleListView.SelectedItems.Count
        selectedCountFromPeopleListView = CInt(e.Data.GetData(GetType(Integer)))
        ' The add runs only when the dropped count still matches the current PeopleListView
        ' selection count. For example, a drag of 3 items adds them only if 3 items are still
        ' selected when they are dropped.
        If selectedCountFromPickerListView = selectedCountFromPeopleListView Then
            Me._processStatusUpdater.Start(Me, Login.Strings.adv(), Nothing)
        End If
    End Sub

#End Region

#Region " Abstract Function Handlers "

    ''' <summary>
    ''' The command strings passed to Start for search, add and remove arrive here and must
    ''' match these branches, or the request does nothing.
    ''' </summary>
    Private Sub ProcessStatusUpdater_ExecutingProcess(ByVal sender As System.Object, ByVal e As ActionEventArgs) Handles _processStatusUpdater.DoWork
        Dim currentCommand As String = e.ActionName
        'here separate process command are calling separate function based on the process command
        If currentCommand = Login.Strings.wk() Then
            Me.PerformDirectorySearch()
        ElseIf currentCommand = Login.Strings.adv() Then
            Me.PerformAddButtonActions()
        ElseIf currentCommand = Login.Strings.adw() Then
            Me.PerformRemoveFromPickerControl()
        End If
    End Sub

#End Region

#Region " Other Functions "

    Private Sub FillCachedItems()
        Dim pickerItem As ListViewItem
        ' On an exception the partly filled list is kept, and because it is no longer Nothing it
        ' is not rebuilt on a later read.
        If Me._cachedItems Is Nothing Then
            Try
                Me._cachedItems = New List(Of NamePair)()
                For Each pickerItem In Me.PickerListView.Items
                    ' The Tag holds the first-column text set in PerformAddButtonActions, and Text
                    ' holds the second column, so each pair is (first column, second column) of
                    ' the people row.
                    Me._cachedItems.Add(New NamePair(CStr(pickerItem.Tag), pickerItem.Text))
                Next
            Catch ex As System.Exception
                'write the error to log file
                Global.Logging.LogManager.GetInstance().WriteToLog(Login.Strings.aea(), Login.Strings.aek(), ex.Message)
            End Try
        End If
    End Sub

    Private Sub PerformFindPeopleAndGroups()
        Try
            ' Whitespace-only input counts as empty and shows a message instead of searching.
            If Not String.IsNullOrEmpty(Me.FindPeopleTextBox.Text.Trim()) Then
                ' Old results are cleared and drawing is suspended before the search command
                ' starts; the Finally block resumes drawing and writes the row count into the
                ' label for the current mode.
                Me.PeopleListView.Items.Clear()
                Me.PeopleListView.BeginUpdate()
                Me._processStatusUpdater.Start(Me, Login.Strings.wk(), Nothing)
            Else
                MessageBox.Show(Login.Strings.aeg(), Login.Strings.aeh(), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As System.Exception
            'write the error to log file
            Global.Logging.LogManager.GetInstance().WriteToLog(Login.Strings.aea(), Login.Strings.aei(), ex.Message)
        Finally
            Me.PeopleListView.EndUpdate()
            If Me._allowMultiSelect Then
                Me.RowCountLabel1.Text = Me.PeopleListView.Items.Count & Login.Strings.aej()
            Else
                Me.RowCountLabel2.Text = Me.PeopleListView.Items.Count & Login.Strings.aej()
            End If
        End Try
    End Sub

    Private Sub PerformAddButtonActions()
        Dim pickerItem As ListViewItem
        Dim selectedCount As Integer = 0
        Dim count As Integer = 0
        Try
            ' The number of items is known here, so a percentage bar replaces the marquee used
            ' during search.
            Me._processStatusUpdater.ShowMarqueeProgress(False)
            selectedCount = Me.PeopleListView.SelectedItems.Count
            Me.PickerListView.BeginUpdate()
            If Not Me._allowMultiSelect Then
                ' In single-select mode the previous pick is replaced rather than added to.
                Me.PickerListView.Items.Clear()
            End If
            For Each peopleItem As ListViewItem In Me.PeopleListView.SelectedItems
                ' Items are keyed by the first-column text, so a person already in the picker is
                ' skipped but still counts toward progress.
                If Not Me.PickerListView.Items.ContainsKey(peopleItem.SubItems(0).Text) Then
                    ' Calls ListView.Items.Add(key, text, imageKey) through Invoke so the add runs
                    ' on the control's thread; the key and Tag both get the first column, the
                    ' shown text gets the second, and no image is set.
                    pickerItem = CType(Me.PickerListView.Invoke(New AddItemHandler(AddressOf Me.PickerListView.Items.Add), New Object() {peopleItem.SubItems(0).Text, peopleItem.SubItems(1).Text, ""}), ListViewItem)
                    pickerItem.Tag = peopleItem.SubItems(0).Text
                End If
                count = count + 1
                ' Progress is the share of selected items handled so far. For example, with 3
                ' selected, the second item gives CInt(2 / 3 * 100) = 67. The loop does not run
                ' when nothing is selected, so there is no division by zero.
                Me._processStatusUpdater.UpdateStatus(Login.Strings.aee(), CInt((count / selectedCount) * 100))
            Next
        Catch ex As System.Exception
            'write the error to log file
            Global.Logging.LogManager.GetInstance().WriteToLog(Login.Strings.aea(), Login.Strings.aef(), ex.Message)
        Finally
            Me.PickerListView.EndUpdate()
        End Try
    End Sub

    Private Sub PerformDirectorySearch()
        Dim requestManager As SharePointRequestClient = Nothing
        Dim requestCallback As DirectoryRequestCallback = Nothing

        Try
            Me._processStatusUpdater.UpdateStatus(Login.Strings.aec())
            ' Marquee mode is used because the number of results is not known before the request
            ' returns.
            Me._processStatusUpdater.ShowMarqueeProgress(True)
            ' Removing the sorter keeps new results in arrival order. The comparer's shared
            ' direction state is not reset, so clicking the last sorted column again reverses it.
            Me.PeopleListView.ListViewItemSorter = Nothing
            requestManager = Me._spObjectFactory.RequestManager
            ' The callback is given this form so that the search results can be delivered back to
            ' it.
            requestCallback = New DirectoryRequestCallback(Me)
            requestManager.ExecuteRequest(RequestType.SearchPrincipals, requestCallback, False)
        Catch ex As System.Exception
            'write the error to log file
            Global.Logging.LogManager.GetInstance().WriteToLog(Login.Strings.aea(), Login.Strings.aed(), ex.Message)
        Finally
            requestCallback = Nothing
        End Try
    End Sub

    Private Sub PerformRemoveFromPickerControl()
        Dim selectedCount As Integer = 0
        Dim count As Integer = 0
        Try
            Me._processStatusUpdater.ShowMarqueeProgress(False)
            selectedCount = Me.PickerListView.SelectedItems.Count
            Me.PickerListView.BeginUpdate()
            For Each peopleItem As ListViewItem In Me.PickerListView.SelectedItems
                ' Each removal goes through Invoke with the control's Items.Remove, matching how
                ' items are added.
                Me.PickerListView.Invoke(New RemoveItemHandler(AddressOf Me.PickerListView.Items.Remove), New Object() {peopleItem})
                count = count + 1
                ' Progress uses the same formula as adding: handled count over the selection count
                ' taken before the loop, times 100.
                Me._processStatusUpdater.UpdateStatus(Login.Strings.adz(), CInt((count / selectedCount) * 100))
            Next
        Catch ex As System.Exception
            'write the error to log file
            Global.Logging.LogManager.GetInstance().WriteToLog(Login.Strings.aea(), Login.Strings.aeb(), ex.Message)
        Finally
            Me.PickerListView.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Sorts the list items by the text of a column
    ''' </summary>
    Private Class SubItemComparer

        Implements IComparer
        Private _columnIndex As Integer
        ''' <summary>
        ''' Direction state is Shared, so it carries over between the comparers created on each
        ''' column click.
        ''' </summary>
        Private Shared _lastColumn As Integer = -1 'by default no call has been made
        Private Shared _ascending As Boolean = True

        Public Sub New(ByVal column As Integer)
            _columnIndex = column
            ' A click on the same column as last time flips the direction, and a click on another
            ' column resets it to ascending. For example, clicks on columns 1, 1 and 0 sort
            ' ascending, then descending, then ascending.
            If _lastColumn = _columnIndex Then
                'Toggle the flag if the method is invoked to sort the same column
                _ascending = Not _ascending
            Else
                'Else make it ascending sort
                _ascending = True
            End If
            _lastColumn = _columnIndex
        End Sub

        ''' <summary>
        ''' Compares two subitems
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim textX As String = String.Empty
            Dim textY As String = String.Empty
            Dim subItem1 As ListViewItem.ListViewSubItem = Nothing
            Dim subItem2 As ListViewItem.ListViewSubItem = Nothing
            Dim returnValue As Integer = 0

            Dim listViewItemX As ListViewItem = CType(x, ListViewItem)
            Dim listViewItemY As ListViewItem = CType(y, ListViewItem)
            ' Rows with fewer subitems than the sort column are compared as empty strings, so in
            ' ascending order they come before rows that have text.
            If _columnIndex < listViewItemX.SubItems.Count Then
                subItem1 = listViewItemX.SubItems(_columnIndex)
            End If
            If _columnIndex < listViewItemY.SubItems.Count Then
                subItem2 = listViewItemY.SubItems(_columnIndex)
            End If
            If subItem1 IsNot Nothing Then
                textX = subItem1.Text
            End If
            If subItem2 IsNot Nothing Then
                textY = subItem2.Text
            End If
            ' String.Compare with no options is culture-sensitive and case-sensitive; negating the
            ' result gives the descending order.
            returnValue = String.Compare(textX, textY)
            If Not _ascending Then
                returnValue = -returnValue
            End If
            Return returnValue

        End Function
    End Class

    ''' <summary>
    ''' Both delegate signatures match ListView.Items.Remove and Items.Add(key, text, imageKey), so
    ''' those methods can be passed to Control.Invoke.
    ''' </summary>
    Private Delegate Sub RemoveItemHandler(ByVal item As ListViewItem)
    Private Delegate Function AddItemHandler(ByVal key As String, ByVal value As String, ByVal imageKey As String) As ListViewItem

#End Region
End Class
End Namespace
