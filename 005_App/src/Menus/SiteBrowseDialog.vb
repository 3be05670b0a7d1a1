' Wraps a site tree control in a dialog where the user picks a site node, and reports that pick
' through SelectedName, SelectedId and SelectedFlags. The site URL and the request client pass
' straight through to the tree, which loads itself from them; the form itself keeps only the
' required-flag filter. Each selection change and each filter change reruns UpdateOkButton, so OK
' is enabled only when the selected node shares a flag bit with the filter, or when no filter is
' set.
Namespace Menus
''' <summary>
''' Shows SharePoint sites.
''' </summary>
Public Class SiteBrowseDialog : Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The tree is not loaded here, yet OnActivated expands its first node, so the tree needs at
    ''' least one node before the form is first shown.
    ''' </summary>
    Public Sub New()
        MyBase.new()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Order matters: the URL and the client must reach the tree before ReloadTree, which loads
    ''' from them.
    ''' </summary>
    Public Sub New(ByVal siteName As String, ByVal service As SharePointRequestClient)
        MyBase.new()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.SiteName = siteName
        Me.CurrentSiteFilter = service
        Me.ExplorerView.ReloadTree()
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Required-flag filter; zero means OK is enabled with any selection or with none.
    ''' </summary>
    Private mSiteRequiredFlags As AccessFlags = 0

    Public Property BannerText() As String
        Get
            Return Me.lblBanner.Text
        End Get
        Set(ByVal Value As String)
            Me.lblBanner.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads node 0 of the tree; an empty tree or a first node of another type ends as an
    ''' ApplicationException wrapping the original error, and the setter wraps failures of
    ''' SetRootNode the same way.
    ''' </summary>
    Public Property RootNode() As SiteNode
        Get
            Dim root As SiteNode = Nothing
            Try
                root = CType(Me.ExplorerView.Nodes(0), SiteNode)
            Catch ex As System.Exception
                Throw New ApplicationException(App.Login.Strings.RootNodeReadError(), ex)
            End Try
            Return root
        End Get
        Set(ByVal Value As SiteNode)
            Try
                Me.ExplorerView.SetRootNode(Value)
            Catch ex As System.Exception
                Throw New ApplicationException(App.Login.Strings.RootNodeSetError(), ex)
            End Try
        End Set
    End Property

    Public Property ViewMask() As AccessFlags
        Get
            Return Me.ExplorerView.DisplayLevel
        End Get
        Set(ByVal Value As AccessFlags)
            Me.ExplorerView.DisplayLevel = Value
        End Set
    End Property

    Public Property ActiveFilter() As AccessFlags
        Get
            Return mSiteRequiredFlags
        End Get
        Set(ByVal Value As AccessFlags)
            ' The check is numeric, not bitwise: with ViewMask 6 a filter of 4 is stored while 8
            ' throws, and 5 also passes even though the bit 1 is outside the mask.
            If Value <= ViewMask Then
                mSiteRequiredFlags = Value
                ' Re-evaluates OK for the current selection so the new filter takes effect at
                ' once.
                Me.UpdateOkButton(Me.GetSelectedSite())
            Else
                Throw New ApplicationException(App.Login.Strings.InvalidFilterError())
            End If
        End Set
    End Property

    Public ReadOnly Property SelectedName() As String
        Get
            Dim site As SiteNode = Me.GetSelectedSite()
            If Not site Is Nothing Then
                Return site.ItemName
            End If
            Return ""
        End Get
    End Property

    Public ReadOnly Property SelectedId() As System.Guid
        Get
            Dim site As SiteNode = Me.GetSelectedSite()
            If Not site Is Nothing Then
                Return site.ObjectGuid
            End If
            ' Nothing for a Guid yields Guid.Empty when no site is selected.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property SelectedFlags() As AccessFlags
        Get
            Dim site As SiteNode = Me.GetSelectedSite()
            If Not site Is Nothing Then
                Return site.Flags
            End If
            Return 0
        End Get
    End Property

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Reloading the root rebuilds the node labels in the new mode; the reload is skipped when the
    ''' tree is already in that mode.
    ''' </summary>
    Private Sub optShowByTitle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowByTitleOption.CheckedChanged
        If Not ExplorerView.UseDisplayName Then
            Me.ExplorerView.UseDisplayName = True
            Me.RefreshRoot()
        End If
    End Sub

    Private Sub optShowByName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowByNameOption.CheckedChanged
        If Me.ExplorerView.UseDisplayName Then
            Me.ExplorerView.UseDisplayName = False
            Me.RefreshRoot()
        End If
    End Sub

    ''' <summary>
    ''' An event without a node leaves the OK button unchanged.
    ''' </summary>
    Private Sub ViewSites_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles ExplorerView.AfterSelect
        If Not e.Node Is Nothing Then
            ' Other node types are treated as no site selected.
            If TypeOf e.Node Is SiteNode Then
                Me.UpdateOkButton(CType(e.Node, SiteNode))
            Else
                Me.UpdateOkButton(Nothing)
            End If
        End If
    End Sub

#End Region

#Region " Overriden Method(s) "

    ''' <summary>
    ''' The static flag is kept per form instance, so the root node is expanded on the first
    ''' activation only and later activations just repaint.
    ''' </summary>
    Protected Overloads Overrides Sub OnActivated(ByVal e As EventArgs)
        Static noExpand As Boolean = False
        MyBase.OnActivated(e)
        Me.Refresh()
        If Not noExpand Then
            noExpand = True
            Me.ExplorerView.Nodes(0).Expand()
        End If
    End Sub

#End Region

#Region " Private Method(s) "

    ''' <summary>
    ''' A failure reading RootNode is already an ApplicationException, so it arrives nested inside a
    ''' second one.
    ''' </summary>
    Private Sub RefreshRoot()
        Try
            Me.ExplorerView.ReloadNode(Me.RootNode)
        Catch ex As System.Exception
            Throw New ApplicationException(App.Login.Strings.RootNodeReloadError(), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Any error reading SelectedNode counts as no selection; the Finally does the type test, so a
    ''' selection of another node type also gives Nothing.
    ''' </summary>
    Private Function GetSelectedSite() As SiteNode
        Dim treeNode As Object = Nothing
        Dim site As SiteNode = Nothing

        Try
            treeNode = Me.ExplorerView.SelectedNode
        Catch ex As System.Exception
            treeNode = Nothing
        Finally
            If Not treeNode Is Nothing Then
                If TypeOf treeNode Is SiteNode Then
                    site = CType(treeNode, SiteNode)
                End If
            End If
        End Try

        Return site
    End Function

    Private Sub UpdateOkButton(ByVal site As SiteNode)
        If Me.ActiveFilter = 0 Then
            Me.OkButton.Enabled = True
        ElseIf Not site Is Nothing Then
            ' With ActiveFilter 6, a site with Flags 4 shares bit 4, so the And is nonzero and
            ' converts to True, enabling OK; Flags 1 gives 0 and disables it.
            If (site.Flags And Me.ActiveFilter) Then
                Me.OkButton.Enabled = True
            Else
                Me.OkButton.Enabled = False
            End If
        Else
            Me.OkButton.Enabled = False
        End If
    End Sub

#End Region

#Region " Delegation "

    ''' <summary>
    ''' Neither property below stores anything on the form; they read and write the tree's Remote
    ''' and SiteUrl.
    ''' </summary>
    Public Property CurrentSiteFilter() As SharePointRequestClient
        Get
            Return Me.ExplorerView.Remote
        End Get
        Set(ByVal value As SharePointRequestClient)
            Me.ExplorerView.Remote = value
        End Set
    End Property

    Public Property SiteName() As String
        Get
            Return Me.ExplorerView.SiteUrl
        End Get
        Set(ByVal value As String)
            Me.ExplorerView.SiteUrl = value
        End Set
    End Property

#End Region

End Class

End Namespace
