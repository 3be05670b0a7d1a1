Namespace Menus
Partial Class SiteBrowseDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents lblBanner As System.Windows.Forms.Label
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents ShowByNameOption As System.Windows.Forms.RadioButton
    Friend WithEvents ShowByTitleOption As System.Windows.Forms.RadioButton
    Friend WithEvents ExplorerView As SharePointTreeView
    Friend WithEvents ShowSitesByLabel As System.Windows.Forms.Label
    Friend WithEvents BannerPanel As System.Windows.Forms.Panel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SiteBrowseDialog))
        Me.BannerPanel = New System.Windows.Forms.Panel
        Me.lblBanner = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.OkButton = New System.Windows.Forms.Button
        Me.CancelButton = New System.Windows.Forms.Button
        Me.ExplorerView = New SharePointTreeView
        Me.ShowByNameOption = New System.Windows.Forms.RadioButton
        Me.ShowByTitleOption = New System.Windows.Forms.RadioButton
        Me.ShowSitesByLabel = New System.Windows.Forms.Label
        Me.BannerPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'BannerPanel
        '
        Me.BannerPanel.BackColor = System.Drawing.SystemColors.Control
        Me.BannerPanel.Controls.Add(Me.lblBanner)
        Me.BannerPanel.Controls.Add(Me.GroupBox1)
        Me.BannerPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BannerPanel.Location = New System.Drawing.Point(0, 0)
        Me.BannerPanel.Name = App.Login.Strings.BannerPanelName()
        Me.BannerPanel.Size = New System.Drawing.Size(296, 48)
        Me.BannerPanel.TabIndex = 0
        '
        'lblBanner
        '
        Me.lblBanner.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblBanner.BackColor = System.Drawing.SystemColors.Control
        Me.lblBanner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBanner.Location = New System.Drawing.Point(5, 4)
        Me.lblBanner.Name = App.Login.Strings.BannerLabelName()
        Me.lblBanner.Size = New System.Drawing.Size(286, 40)
        Me.lblBanner.TabIndex = 0
        Me.lblBanner.Text = App.Login.Strings.BannerLabelText()
        '
        'GroupBox1
        '
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(0, 45)
        Me.GroupBox1.Name = App.Login.Strings.GroupBoxName()
        Me.GroupBox1.Size = New System.Drawing.Size(296, 3)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OkButton.Location = New System.Drawing.Point(129, 314)
        Me.OkButton.Name = App.Login.Strings.OkButtonName()
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 5
        Me.OkButton.Text = App.Login.Strings.OkButtonText()
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CancelButton.Location = New System.Drawing.Point(209, 314)
        Me.CancelButton.Name = App.Login.Strings.CancelButtonName()
        Me.CancelButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton.TabIndex = 6
        Me.CancelButton.Text = App.Login.Strings.CancelButtonText()
        '
        'ExplorerView
        '
        Me.ExplorerView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ExplorerView.DisplayLevel = AccessFlags.Site
        Me.ExplorerView.HideSelection = False
        Me.ExplorerView.ImageIndex = 0
        Me.ExplorerView.Location = New System.Drawing.Point(4, 72)
        Me.ExplorerView.Name = App.Login.Strings.ExplorerViewName()
        Me.ExplorerView.Remote = Nothing
        Me.ExplorerView.SiteUrl = Nothing
        Me.ExplorerView.SelectedImageIndex = 0
        Me.ExplorerView.UseDisplayName = True
        Me.ExplorerView.ShowLines = False
        Me.ExplorerView.Size = New System.Drawing.Size(288, 236)
        Me.ExplorerView.Sorted = True
        Me.ExplorerView.ResultsView = Nothing
        Me.ExplorerView.TabIndex = 4
        Me.ExplorerView.ResultId = New System.Guid(App.Login.Strings.ExplorerViewResultId())
        Me.ExplorerView.Context = Nothing
        '
        'ShowByNameOption
        '
        Me.ShowByNameOption.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ShowByNameOption.Location = New System.Drawing.Point(188, 52)
        Me.ShowByNameOption.Name = App.Login.Strings.ShowByNameOptionName()
        Me.ShowByNameOption.Size = New System.Drawing.Size(56, 16)
        Me.ShowByNameOption.TabIndex = 3
        Me.ShowByNameOption.Text = App.Login.Strings.ShowByNameOptionText()
        '
        'ShowByTitleOption
        '
        Me.ShowByTitleOption.Checked = True
        Me.ShowByTitleOption.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ShowByTitleOption.Location = New System.Drawing.Point(128, 52)
        Me.ShowByTitleOption.Name = App.Login.Strings.ShowByTitleOptionName()
        Me.ShowByTitleOption.Size = New System.Drawing.Size(52, 16)
        Me.ShowByTitleOption.TabIndex = 2
        Me.ShowByTitleOption.TabStop = True
        Me.ShowByTitleOption.Text = App.Login.Strings.ShowByTitleOptionText()
        '
        'ShowSitesByLabel
        '
        Me.ShowSitesByLabel.AutoSize = True
        Me.ShowSitesByLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ShowSitesByLabel.Location = New System.Drawing.Point(8, 52)
        Me.ShowSitesByLabel.Name = App.Login.Strings.ShowSitesByLabelName()
        Me.ShowSitesByLabel.Size = New System.Drawing.Size(105, 13)
        Me.ShowSitesByLabel.TabIndex = 0
        Me.ShowSitesByLabel.Text = App.Login.Strings.ShowSitesByLabelText()
        '
        'SiteBrowseDialog
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        MyBase.CancelButton = Me.CancelButton
        Me.ClientSize = New System.Drawing.Size(296, 349)
        Me.Controls.Add(Me.BannerPanel)
        Me.Controls.Add(Me.ShowSitesByLabel)
        Me.Controls.Add(Me.ShowByTitleOption)
        Me.Controls.Add(Me.ShowByNameOption)
        Me.Controls.Add(Me.ExplorerView)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Font = New System.Drawing.Font(App.Login.Strings.DialogFontName(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject(App.Login.Strings.IconResourceKey()), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(304, 376)
        Me.Name = App.Login.Strings.SiteBrowseDialogName()
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = App.Login.Strings.SiteBrowseDialogText()
        Me.BannerPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
