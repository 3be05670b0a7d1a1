Imports App.Modes

Namespace ActivityLogViewer

    <Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Public Class TaskSelectionDialog
        Inherits System.Windows.Forms.Form

        'Form overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        Friend WithEvents BannerLabel As System.Windows.Forms.Label
        Friend WithEvents CancelButton As System.Windows.Forms.Button
        Friend WithEvents BannerPanel As System.Windows.Forms.Panel
        Friend WithEvents OKButton As System.Windows.Forms.Button
        Friend WithEvents ActionPanel As System.Windows.Forms.Panel
        Friend WithEvents ContainerPanel As System.Windows.Forms.Panel
        Friend WithEvents TaskTypeImageList As System.Windows.Forms.ImageList
        Friend WithEvents TaskOptionPanel As System.Windows.Forms.Panel
        Friend WithEvents TaskListView As System.Windows.Forms.ListView
        Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

            components = New System.ComponentModel.Container
            Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(TextResources.aam(), 3)
            Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(TextResources.aan(), 2)
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TaskSelectionDialog))
            Me.BannerLabel = New System.Windows.Forms.Label
            Me.CancelButton = New System.Windows.Forms.Button
            Me.BannerPanel = New System.Windows.Forms.Panel
            Me.OKButton = New System.Windows.Forms.Button
            Me.ActionPanel = New System.Windows.Forms.Panel
            Me.ContainerPanel = New System.Windows.Forms.Panel
            Me.TaskOptionPanel = New System.Windows.Forms.Panel
            Me.DescriptionLabel = New System.Windows.Forms.Label
            Me.TaskListView = New System.Windows.Forms.ListView
            Me.TaskTypeImageList = New System.Windows.Forms.ImageList(Me.components)
            Me.BannerPanel.SuspendLayout()
            Me.ActionPanel.SuspendLayout()
            Me.ContainerPanel.SuspendLayout()
            Me.TaskOptionPanel.SuspendLayout()
            Me.SuspendLayout()
            '
            'BannerLabel
            '
            Me.BannerLabel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.BannerLabel.Font = New System.Drawing.Font(TextResources.we(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.BannerLabel.Location = New System.Drawing.Point(0, 0)
            Me.BannerLabel.Name = TextResources.yt()
            Me.BannerLabel.Size = New System.Drawing.Size(372, 31)
            Me.BannerLabel.TabIndex = 0
            Me.BannerLabel.Text = TextResources.aao()
            '
            'CancelButton
            '
            Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.CancelButton.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.CancelButton.Location = New System.Drawing.Point(297, 6)
            Me.CancelButton.Name = TextResources.aap()
            Me.CancelButton.Size = New System.Drawing.Size(75, 23)
            Me.CancelButton.TabIndex = 3
            Me.CancelButton.Text = TextResources.aaq()
            '
            'BannerPanel
            '
            Me.BannerPanel.Controls.Add(Me.BannerLabel)
            Me.BannerPanel.Dock = System.Windows.Forms.DockStyle.Top
            Me.BannerPanel.Location = New System.Drawing.Point(5, 5)
            Me.BannerPanel.Name = TextResources.ys()
            Me.BannerPanel.Size = New System.Drawing.Size(372, 31)
            Me.BannerPanel.TabIndex = 45
            '
            'OKButton
            '
            Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.OKButton.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.OKButton.Location = New System.Drawing.Point(217, 6)
            Me.OKButton.Name = TextResources.aar()
            Me.OKButton.Size = New System.Drawing.Size(75, 23)
            Me.OKButton.TabIndex = 2
            Me.OKButton.Text = TextResources.amk()
            '
            'ActionPanel
            '
            Me.ActionPanel.Controls.Add(Me.CancelButton)
            Me.ActionPanel.Controls.Add(Me.OKButton)
            Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.ActionPanel.Location = New System.Drawing.Point(5, 224)
            Me.ActionPanel.Name = TextResources.aas()
            Me.ActionPanel.Size = New System.Drawing.Size(372, 32)
            Me.ActionPanel.TabIndex = 43
            '
            'ContainerPanel
            '
            Me.ContainerPanel.Controls.Add(Me.TaskOptionPanel)
            Me.ContainerPanel.Controls.Add(Me.BannerPanel)
            Me.ContainerPanel.Controls.Add(Me.ActionPanel)
            Me.ContainerPanel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.ContainerPanel.Location = New System.Drawing.Point(0, 0)
            Me.ContainerPanel.Name = TextResources.vu()
            Me.ContainerPanel.Padding = New System.Windows.Forms.Padding(5)
            Me.ContainerPanel.Size = New System.Drawing.Size(382, 261)
            Me.ContainerPanel.TabIndex = 1
            '
            'TaskOptionPanel
            '
            Me.TaskOptionPanel.Controls.Add(Me.DescriptionLabel)
            Me.TaskOptionPanel.Controls.Add(Me.TaskListView)
            Me.TaskOptionPanel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.TaskOptionPanel.Location = New System.Drawing.Point(5, 36)
            Me.TaskOptionPanel.Name = TextResources.aat()
            Me.TaskOptionPanel.Size = New System.Drawing.Size(372, 188)
            Me.TaskOptionPanel.TabIndex = 46
            '
            'DescriptionLabel
            '
            Me.DescriptionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.DescriptionLabel.Location = New System.Drawing.Point(1, 151)
            Me.DescriptionLabel.Name = TextResources.aau()
            Me.DescriptionLabel.Size = New System.Drawing.Size(369, 33)
            Me.DescriptionLabel.TabIndex = 1
            '
            'TaskListView
            '
            Me.TaskListView.FullRowSelect = True
            Me.TaskListView.HideSelection = False
            ListViewItem1.StateImageIndex = 0
            Me.TaskListView.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2})
            Me.TaskListView.LargeImageList = Me.TaskTypeImageList
            Me.TaskListView.Location = New System.Drawing.Point(0, 0)
            Me.TaskListView.MultiSelect = False
            Me.TaskListView.Name = TextResources.vx()
            Me.TaskListView.Size = New System.Drawing.Size(370, 148)
            Me.TaskListView.TabIndex = 0
            Me.TaskListView.UseCompatibleStateImageBehavior = False
            '
            'TaskTypeImageList
            '
            Me.TaskTypeImageList.ImageStream = CType(resources.GetObject(TextResources.aav()), System.Windows.Forms.ImageListStreamer)
            Me.TaskTypeImageList.TransparentColor = System.Drawing.Color.Transparent
            Me.TaskTypeImageList.Images.SetKeyName(0, "")
            Me.TaskTypeImageList.Images.SetKeyName(1, "")
            Me.TaskTypeImageList.Images.SetKeyName(2, TextResources.aaw())
            Me.TaskTypeImageList.Images.SetKeyName(3, TextResources.aax())
            '
            'TaskSelectionDialog
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(382, 261)
            Me.Controls.Add(Me.ContainerPanel)
            Me.Font = New System.Drawing.Font(TextResources.we(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = TextResources.aay()
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = TextResources.aaz()
            Me.BannerPanel.ResumeLayout(False)
            Me.ActionPanel.ResumeLayout(False)
            Me.ContainerPanel.ResumeLayout(False)
            Me.TaskOptionPanel.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

    End Class

End Namespace
