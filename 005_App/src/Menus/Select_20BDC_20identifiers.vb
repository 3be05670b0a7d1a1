' Defines two integer enums and a nested callback class that feeds a people search and collects
' its results. The callback gives the search its text, site URL, result limit and principal type,
' all read from the owning form. The search then passes each found principal to OnCollect.
' OnCollect builds a list view row from the principal, reports progress and adds the row to the
' form's list. The processedCount counter lasts across calls, which is how the first call is
' recognised and how progress is worked out.
#Region "Namespace References"
Imports Pelvera.Office.SharePoint.Remoting.PeopleManagement
Imports LoginText = App.Login.Strings
#End Region

Namespace Menus
''' <summary>
''' Values are single bits so they can be combined. Several names are aliases: TmpNode is 1, Web is
''' 16, Folder is 256, and Site and Title are both 64, so a combined value cannot tell Site from
''' Title.
''' </summary>
Public Enum AccessFlags As Integer
    None = 0
    Option1 = 1
    Option2 = 2
    Option4 = 4
    Option8 = 8
    Option16 = 16
    Option32 = 32
    Option64 = 64
    Option128 = 128
    Option256 = 256
    Option512 = 512
    Hidden = 1024
    TmpNode = Option1
    Web = Option16
    Site = Option64
    Title = Option64
    Folder = Option256
End Enum

Public Enum SortMode As Integer
    None = 0
    Ascending = 1
    Descending = 2
    Unsorted = 3
End Enum

Partial Public Class PeoplePickerForm
    Inherits System.Windows.Forms.Form
#Region "Member Properties"
    Partial Private Class DirectoryRequestCallback
        Implements IPrincipalSearchCriteria
        ''' <summary>
        ''' Keeps references to the owner's object factory and list view at construction, so the
        ''' owner must set them first; if the owner later swaps either field, this instance does not
        ''' see it.
        ''' </summary>
        Friend Sub New(ByVal owner As PeoplePickerForm)
            dialog = owner
            urlSource = dialog._spObjectFactory
            resultsView = dialog.PeopleListView
        End Sub
        Public ReadOnly Property MaxSearchResult() As Integer Implements IPrincipalSearchCriteria.MaxSearchResult
            Get
                Return dialog._resultLimit
            End Get
        End Property
        Public ReadOnly Property PrincipalType() As SPPrincipalType Implements IPrincipalSearchCriteria.PrincipalType
            Get
                Return SPPrincipalType.All
            End Get
        End Property
        Public Sub OnCollect(ByVal result As CollectResult) Implements IPrincipalSearchCriteria.OnCollect
            Dim lvi As ListViewItem = Nothing
            Dim spPrincipal As PrincipalInfo = Nothing
            Dim kind As SPPrincipalType = SPPrincipalType.None
            Dim maxResult As Integer = CType(result, PrincipalResult).TotalCount
            ' processedCount is zero only until the first result is finished, so the marquee is
            ' switched off once per instance.
            If Me.processedCount = 0 Then
                dialog._processStatusUpdater.ShowMarqueeProgress(False)
            End If
            If Not result Is Nothing Then
                Try
                    spPrincipal = CType(result, PrincipalResult).Principal
                    If Not spPrincipal Is Nothing Then
                        kind = spPrincipal.PrincipalType
                        ' Picks the image index by principal type (security group 0, SharePoint
                        ' group 1, user 2, distribution list 5); any other type gets a row with no
                        ' image.
                        Select Case kind
                            Case SPPrincipalType.User
                                lvi = New ListViewItem(spPrincipal.AccountName, 2)
                            Case SPPrincipalType.SharePointGroup
                                lvi = New ListViewItem(spPrincipal.AccountName, 1)
                            Case SPPrincipalType.SecurityGroup
                                lvi = New ListViewItem(spPrincipal.AccountName, 0)
                            Case SPPrincipalType.DistributionList
                                lvi = New ListViewItem(spPrincipal.AccountName, 5)
                            Case Else
                                lvi = New ListViewItem(spPrincipal.AccountName)
                        End Select
                        With lvi
                            .SubItems.Add(spPrincipal.DisplayName)
                            .SubItems.Add(spPrincipal.Email)
                            .SubItems.Add(spPrincipal.Title)
                            .SubItems.Add(spPrincipal.Department)
                        End With
                        ' Percent uses floating division before CInt, e.g. 3 of 12 gives 25. The
                        ' counter rises only in Finally, so the first item reports 0.
                        dialog._processStatusUpdater.UpdateStatus(LoginText.CollectingStatus(), CInt(processedCount / maxResult * 100))
                        ' Invoke runs the Add on the thread that owns the list view, so rows can
                        ' be added when OnCollect runs on a worker thread.
                        resultsView.Invoke(New ListItemAdder(AddressOf resultsView.Items.Add), New Object() {lvi})
                    End If
                Catch ex As Exception
                    ' Only the message is logged and the exception is swallowed, so a bad
                    ' principal does not stop the remaining results.
                    Global.Logging.LogManager.GetInstance().WriteToLog(LoginText.LogSource(), LoginText.LogMessage(), ex.Message)
                Finally
                    ' Counting in Finally means failed items still advance the progress.
                    processedCount += 1
                End Try
            End If
        End Sub
        Public ReadOnly Property SearchText() As String Implements IPrincipalSearchCriteria.SearchText
            Get
                Return dialog.FindPeopleTextBox.Text.Trim()
            End Get
        End Property
        Public ReadOnly Property Url() As String Implements IPrincipalSearchCriteria.Url
            Get
                Return urlSource.Url
            End Get
        End Property

        ''' <summary>
        ''' Matches the signature of ListView.Items.Add(ListViewItem) so that method can be passed
        ''' to Invoke.
        ''' </summary>
        Private Delegate Function ListItemAdder(ByVal item As ListViewItem) As ListViewItem

#Region "Member Variables"
        Dim processedCount As Integer = 0
        Dim dialog As PeoplePickerForm = Nothing
        ''' <summary>
        ''' Default Processer settings required to perform server object operations
        ''' </summary>
        Dim urlSource As App.VersionHistory.SharePointWeb = Nothing
#End Region

#Region "Member Controls"
        ''' <summary>
        ''' Memeber control to store the listview, to avoid cross thread safety while calling GUI 
        ''' </summary>
        Dim resultsView As ListView = Nothing
#End Region

    End Class

#End Region
End Class
End Namespace
