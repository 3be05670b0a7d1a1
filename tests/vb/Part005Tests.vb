Imports System.IO
Imports System.Net
Imports System.Reflection
Imports App.Login
Imports App.Menus
Imports App.SharePoint.Sync
Imports Xunit

''' <summary>
''' Part 005, the browsing controls and dialogs, against the local SOAP endpoint of the 006 tests.
''' They report through message boxes, which a MessageBoxCloser answers. 005's string accessors
''' and 006's string table hide their texts, so each test says where its job stops.
''' </summary>
Public Class Part005Tests

    Private Const Sp As String = "http://schemas.microsoft.com/sharepoint/soap/"

    ''' <summary>
    ''' Closes every message box that opens (answer Cancel) and counts them.
    ''' </summary>
    Private NotInheritable Class MessageBoxCloser
        Implements IDisposable

        Private ReadOnly _timer As New Timer With {.Interval = 100}
        Private ReadOnly _closed As New List(Of Form)

        Public Sub New()
            AddHandler _timer.Tick, AddressOf CloseBoxes
            _timer.Start()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return _closed.Count
            End Get
        End Property

        Private Sub CloseBoxes(ByVal sender As Object, ByVal e As EventArgs)
            For Each box As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                If box.GetType().Name = "MessageBoxForm" AndAlso Not _closed.Contains(box) Then
                    _closed.Add(box)
                    box.BeginInvoke(New MethodInvoker(AddressOf box.Close))
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Dispose()
        End Sub
    End Class

    Private Shared Function NewClient() As SharePointRequestClient
        Return New SharePointRequestClient(New NetworkCredential("jdoe", "secret", "DOM"), "tests")
    End Function

    ''' <summary>
    ''' A result of 006, whose constructors are Friend: made for a job whose 006 request stops
    ''' before it makes one.
    ''' </summary>
    Private Shared Function Make(Of T)(ByVal ParamArray args As Object()) As T
        Return CType(Activator.CreateInstance(GetType(T), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, args, Nothing), T)
    End Function

    ' The runner's login box. A name starting with a backslash is refused with a message; a
    ' valid one closes the box with OK. The credential splits the name by SplitUserName, which
    ' stops at the hidden backslash text (Strings.qn): the password stays, the name is empty.
    <Fact>
    Public Sub LoginFormChecksTheNameAndStopsSplittingItAtTheHiddenSeparator()
        Using closer As New MessageBoxCloser(), login As New LoginForm()
            login.Show()
            Application.DoEvents()
            Assert.Same(CredentialCache.DefaultCredentials, login.Credentials)
            login.UseSpecifiedUserRadio.Checked = True
            Assert.True(login.UserNameBox.Enabled)
            login.UserName = "\jdoe"
            login.AcceptButton.PerformClick()
            Assert.Equal(DialogResult.None, login.DialogResult)
            Assert.Equal(1, closer.Count)

            login.UserName = "DOM\jdoe"
            login.PasswordBox.Text = "secret"
            Dim account As NetworkCredential = CType(login.Credentials, NetworkCredential)
            Assert.Equal("secret", account.Password)
            Assert.Equal(String.Empty, account.UserName)
            Assert.False(login.SplitUserName("DOM\jdoe", Nothing, Nothing))
            login.AcceptButton.PerformClick()
            Assert.Equal(DialogResult.OK, login.DialogResult)
        End Using
    End Sub

    ' Exporting a column of a list to CSV. Choosing the URL option loads the list's columns
    ' behind the busy indicator: 006's session resolves the web of the typed address (decoded)
    ' over the wire, then stops at its hidden server-version request (String.Format gets no
    ' format); the error is shown and kept as the factory's LastError, no column is loaded and
    ' the option is unchecked again, so the export's own checks stop there. The files option
    ' gives the traversal that leaves the folders' values out and keeps the files.
    <Fact>
    Public Sub ExportFormLoadsColumnsThroughASessionThatStopsAtTheHiddenVersionRequest()
        Using server As New Part006SoapServer(), closer As New MessageBoxCloser(), export As New ExportForm(Path.GetTempPath())
            server.Answer("WebUrlFromPageUrl", "<WebUrlFromPageUrlResponse xmlns=""" & Sp & """><WebUrlFromPageUrlResult>" & server.Root & "/sites/team</WebUrlFromPageUrlResult></WebUrlFromPageUrlResponse>")
            export.Show()
            export.TraversalOptionComboBox.SelectedIndex = 2
            Assert.Equal(StatusKind.ItemName, export.GetType().GetField("traversalStatus", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(export))
            export.SourceUrlTextBox.Text = server.Root & "/sites/team/Shared%20Documents/"

            export.AbsoluteUrlRadioButton.Checked = True

            Assert.Equal({"/sites/team/Shared%20Documents/_vti_bin/webs.asmx WebUrlFromPageUrl"}, server.Asked())
            Assert.Contains("<pageUrl>" & server.Root & "/sites/team/Shared Documents</pageUrl>", server.Bodies(0))
            Assert.Equal(1, closer.Count)
            Dim factory = export.GetType().GetField("listFactory", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(export)
            Assert.Contains("format", CStr(CallByName(factory, "LastError", CallType.Get)))
            Assert.Empty(export.FieldNameComboBox.Items)
            Assert.False(export.AbsoluteUrlRadioButton.Checked)
            Assert.Equal(Path.Combine(Path.GetTempPath(), "Export.csv"), export.ExportAsTextBox.Text)
        End Using
    End Sub

    ' The SharePoint tree reads its image list under a hidden resource key
    ' (Strings.yw), so the control, and the site picker dialog built on it, stop in
    ' InitializeComponent.
    <Fact>
    Public Sub TreeAndSitePickerStopAtTheTreesHiddenImageListKey()
        Dim stop3 = Assert.Throws(Of ArgumentNullException)(Function() New SharePointTreeView())
        Assert.Contains("SharePointTreeView.InitializeComponent", stop3.StackTrace)
        Dim stop5 = Assert.Throws(Of ArgumentNullException)(Function() New SiteBrowseDialog("http://127.0.0.1:1/sites/team", NewClient()))
        Assert.Contains("SharePointTreeView.InitializeComponent", stop5.StackTrace)
    End Sub

    Private Class ResultsList
        Inherits SiteListView

        Public Sub ClickHeader(ByVal column As Integer)
            OnColumnClick(New ColumnClickEventArgs(column))
        End Sub

        Public Sub PressCtrlA()
            OnKeyDown(New KeyEventArgs(Keys.Control Or Keys.A))
        End Sub

        Public Function Column(ByVal index As Integer) As String()
            Return Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(index).Text).ToArray()
        End Function
    End Class

    ' The results list. Rows come in as the tree adds them; a header click sorts by that
    ' column, numbers as numbers, and a second click turns the order round; Ctrl+A selects all.
    <Fact>
    Public Sub ResultsListSortsNumbersAsNumbersAndTurnsTheOrderRound()
        Using host As New Form(), list As New ResultsList()
            host.Controls.Add(list)
            host.Show()
            list.View = View.Details
            list.AddColumn(New SortableColumnHeader("Name", 100, SortMode.Descending))
            list.AddColumn(New SortableColumnHeader("Size", 100, SortMode.Descending))
            For Each size As String In {"10", "9", "100"}
                list.AddSite(New SiteNode(AccessFlags.Option512, "doc" & size), size)
            Next

            list.ClickHeader(1)
            Assert.Equal({"9", "10", "100"}, list.Column(1))
            list.ClickHeader(1)
            Assert.Equal({"100", "10", "9"}, list.Column(1))
            list.ClickHeader(0)
            Assert.Equal({"doc10", "doc100", "doc9"}, list.Column(0))
            list.PressCtrlA()
            Assert.Equal(3, list.SelectedItems.Count)

            ' Each list keeps its own order, so a first click in another list sorts ascending.
            Using other As New ResultsList()
                host.Controls.Add(other)
                other.View = View.Details
                other.AddColumn(New SortableColumnHeader("Name", 100, SortMode.Descending))
                other.AddColumn(New SortableColumnHeader("Size", 100, SortMode.Descending))
                other.AddSite(New SiteNode(AccessFlags.Option512, "b"), "1")
                other.AddSite(New SiteNode(AccessFlags.Option512, "a"), "2")
                other.ClickHeader(0)
                Assert.Equal({"a", "b"}, other.Column(0))
            End Using
        End Using
    End Sub

    ' The people picker reads its image list under a hidden resource key (Strings.aet), so
    ' it stops in InitializeComponent, before its search (which 006 does in full) can run.
    <Fact>
    Public Sub PeoplePickerStopsAtItsHiddenImageListKey()
        Dim stop6 = Assert.Throws(Of ArgumentNullException)(Function() New PeoplePickerForm(Nothing, True))
        Assert.Contains("PeoplePickerForm.InitializeComponent", stop6.StackTrace)
    End Sub

    Private Class LookupPicker
        Inherits PickerForm

        Public Sub New(ByVal client As SharePointRequestClient, ByVal listUrl As String, ByVal listGuid As Guid)
            MyBase.New(client, listUrl, listGuid)
        End Sub

        Public Sub RaiseActivated()
            OnActivated(EventArgs.Empty)
        End Sub
    End Class

    ' The lookup value picker. Its first activation asks sitedata.asmx for the list's items;
    ' 006 then cuts the answer at a hidden marker and logs under a hidden source, so no row
    ' comes back. Of rows handed in as 006 hands them, the ticked ones give their items' ids, in
    ' their order.
    <Fact>
    Public Sub LookupPickerAsksForTheItemsAndGivesTheTickedItemsIds()
        Using server As New Part006SoapServer()
            server.Answer("GetListItems", "<GetListItemsResponse xmlns=""" & Sp & """><GetListItemsResult>&lt;xml /&gt;</GetListItemsResult></GetListItemsResponse>")
            Dim list As Guid = Guid.NewGuid()
            Using picker As New LookupPicker(NewClient(), server.Root & "/sites/team", list)
                Dim stop7 = Assert.ThrowsAny(Of Exception)(Sub() picker.RaiseActivated())

                Assert.Contains("PageSearcher.CollectListItems", stop7.StackTrace)
                Assert.Equal({"/sites/team/_vti_bin/sitedata.asmx GetListItems"}, server.Asked())
                Assert.Contains(list.ToString(), server.Bodies(0))

                Dim items As New Xml.XmlDocument()
                items.LoadXml("<Items><Item><ows_ID>3</ows_ID></Item><Item><ows_ID>5</ows_ID></Item><Item><ows_ID>8</ows_ID></Item></Items>")
                For Each item As Xml.XmlElement In items.DocumentElement
                    picker.OnCollect(Make(Of ListItemInfo)(item, item.InnerText, "Item " & item.InnerText, "", 3))
                Next
                picker.ResultsGrid.Rows(0).Cells(0).Value = True
                picker.ResultsGrid.Rows(2).Cells(0).Value = True
                Assert.Equal("3;#;#8;#;#", picker.SelectedPrincipals)
            End Using
        End Using
    End Sub

    ' The CAML filter editor. Initialize lays out the ten operators and the Where root; the
    ' list's fields are asked of lists.asmx, where 006 stops at the hidden name of the fields
    ' element. Given a field, the And button puts a condition under the root, then both
    ' conditions under an And; ExportXml writes the CAML (and shows it). The field's names are
    ' read by hidden attribute names, so FieldRef's Name stays empty.
    <Fact>
    Public Sub FilterEditorBuildsCamlButAsksForTheFieldsOnlyUpToTheHiddenFieldsElement()
        Using server As New Part006SoapServer(), closer As New MessageBoxCloser(), host As New Form(), editor As New RequestEditorControl()
            server.Answer("GetList", "<GetListResponse xmlns=""" & Sp & """><GetListResult><List Title=""Tasks""><Fields><Field Name=""Status"" DisplayName=""Status"" Type=""Text"" /></Fields></List></GetListResult></GetListResponse>")
            host.Controls.Add(editor)
            host.Show()
            editor.Initialize(NewClient(), server.Root & "/sites/team", Guid.NewGuid())
            Assert.Equal(10, editor.OperatorCombo.Items.Count)
            Assert.Equal(String.Empty, editor.ExportXml())

            Dim stop8 = Assert.ThrowsAny(Of Exception)(Sub() editor.SendRequest())
            Assert.Contains("PageSearcher.CollectListProperties", stop8.StackTrace)
            Assert.Equal({"/sites/team/_vti_bin/lists.asmx GetList"}, server.Asked())

            Dim field As New Xml.XmlDocument()
            field.LoadXml("<Field Name=""Status"" DisplayName=""Status"" Type=""Text"" />")
            editor.OnCollect(Make(Of CollectedItem2)(field.DocumentElement))
            editor.SourceCombo.SelectedIndex = 0
            editor.OperatorCombo.SelectedIndex = 0
            editor.ValueTextBox.Text = "Done"
            editor.AddButton.PerformClick()
            editor.ValueTextBox.Text = "Open"
            editor.AddButton.PerformClick()

            Dim condition As String = "<FieldRef Name="""" /><Value Type=""Text"">{0}</Value>"
            Assert.Equal("<Where><And><Eq>" & String.Format(condition, "Open") & "</Eq><Eq>" & String.Format(condition, "Done") & "</Eq></And></Where>", editor.ExportXml())
            Assert.Equal(1, closer.Count)

            ' A third condition joins the And that is already there.
            editor.ValueTextBox.Text = "Late"
            editor.AddButton.PerformClick()
            Assert.Equal("<Where><And><Eq>" & String.Format(condition, "Late") & "</Eq><And><Eq>" & String.Format(condition, "Open") & "</Eq><Eq>" & String.Format(condition, "Done") & "</Eq></And></And></Where>", editor.ExportXml())
        End Using
    End Sub

    ' A menu item for a list view shows the view's name, is checked for the default view and
    ' calls its handler. 006 makes views only in its plain view request, which no request type
    ' asks for and whose attribute names are hidden, so the test makes the view itself.
    <Fact>
    Public Sub ViewMenuItemShowsTheViewAndCallsItsHandler()
        Dim id As Guid = Guid.NewGuid()
        Dim view As ListData = Make(Of ListData)("All Items", id.ToString(), True, True)
        Dim clicked As Object = Nothing
        Using item As New RemoteObjectMenuItem(view, Sub(sender, e) clicked = sender)
            Assert.Equal("All Items", item.Text)
            Assert.True(item.Checked)
            Assert.Equal(id, item.ObjectId)
            Assert.True(item.IsAvailable)
            item.PerformClick()
            Assert.Same(item, clicked)
        End Using
    End Sub

End Class
