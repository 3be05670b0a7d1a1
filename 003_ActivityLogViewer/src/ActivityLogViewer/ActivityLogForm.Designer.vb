Imports App.Modes

Namespace ActivityLogViewer
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActivityLogForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ActivityLogForm))
        Me.CloseButton = New System.Windows.Forms.Button
        Me.HeaderPanel = New System.Windows.Forms.Panel
        Me.HeaderLabel = New System.Windows.Forms.Label
        Me.ToolBar = New System.Windows.Forms.ToolStrip
        Me.SearchLabel = New System.Windows.Forms.ToolStripLabel
        Me.DaysTextBox = New System.Windows.Forms.ToolStripTextBox
        Me.DaysLabel = New System.Windows.Forms.ToolStripLabel
        Me.GoButton = New System.Windows.Forms.ToolStripButton
        Me.ToolBarSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.RefreshButton = New System.Windows.Forms.ToolStripButton
        Me.ExportButton = New System.Windows.Forms.ToolStripButton
        Me.ViewDetailsButton = New System.Windows.Forms.ToolStripButton
        Me.DeleteButton = New System.Windows.Forms.ToolStripButton
        Me.ClearAllButton = New System.Windows.Forms.ToolStripButton
        Me.GridPanel = New System.Windows.Forms.Panel
        Me.ActivityGrid = New System.Windows.Forms.DataGridView
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.UnlockCheckBox = New System.Windows.Forms.CheckBox
        Me.TaskNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TaskTypeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StartTimeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EndTimeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ElapsedTimeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RemarksColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UnlockColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.SourceUserColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ActivityLogPathColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HeaderPanel.SuspendLayout()
        Me.ToolBar.SuspendLayout()
        Me.GridPanel.SuspendLayout()
        CType(Me.ActivityGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(745, 549)
        Me.CloseButton.Name = TextResources.CloseButtonName()
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 1
        Me.CloseButton.Text = TextResources.CloseButtonText()
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Controls.Add(Me.HeaderLabel)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderPanel.Location = New System.Drawing.Point(0, 0)
        Me.HeaderPanel.Name = TextResources.HeaderPanelName()
        Me.HeaderPanel.Size = New System.Drawing.Size(830, 26)
        Me.HeaderPanel.TabIndex = 1
        '
        'HeaderLabel
        '
        Me.HeaderLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HeaderLabel.Location = New System.Drawing.Point(12, 5)
        Me.HeaderLabel.Name = TextResources.HeaderLabelName()
        Me.HeaderLabel.Size = New System.Drawing.Size(806, 15)
        Me.HeaderLabel.TabIndex = 0
        Me.HeaderLabel.Text = TextResources.HeaderLabelText()
        '
        'ToolBar
        '
        Me.ToolBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SearchLabel, Me.DaysTextBox, Me.DaysLabel, Me.GoButton, Me.ToolBarSeparator, Me.RefreshButton, Me.ExportButton, Me.ViewDetailsButton, Me.DeleteButton, Me.ClearAllButton})
        Me.ToolBar.Location = New System.Drawing.Point(0, 26)
        Me.ToolBar.Name = TextResources.ToolBarName()
        Me.ToolBar.Size = New System.Drawing.Size(830, 25)
        Me.ToolBar.TabIndex = 2
        Me.ToolBar.Text = TextResources.ToolBarText()
        '
        'SearchLabel
        '
        Me.SearchLabel.Name = TextResources.SearchLabelName()
        Me.SearchLabel.Size = New System.Drawing.Size(83, 22)
        Me.SearchLabel.Text = TextResources.SearchLabelText()
        '
        'DaysTextBox
        '
        Me.DaysTextBox.Name = TextResources.DaysTextBoxName()
        Me.DaysTextBox.Size = New System.Drawing.Size(50, 25)
        Me.DaysTextBox.Text = TextResources.DaysTextBoxText()
        '
        'DaysLabel
        '
        Me.DaysLabel.Name = TextResources.DaysLabelName()
        Me.DaysLabel.Size = New System.Drawing.Size(30, 22)
        Me.DaysLabel.Text = TextResources.DaysLabelText()
        '
        'GoButton
        '
        Me.GoButton.Image = Global.My.Resources.Resources.Go
        Me.GoButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GoButton.Name = TextResources.GoButtonName()
        Me.GoButton.Size = New System.Drawing.Size(40, 22)
        Me.GoButton.Text = TextResources.GoButtonText()
        '
        'ToolBarSeparator
        '
        Me.ToolBarSeparator.Name = TextResources.ToolBarSeparatorName()
        Me.ToolBarSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'RefreshButton
        '
        Me.RefreshButton.Image = Global.My.Resources.Resources.Refresh
        Me.RefreshButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RefreshButton.Name = TextResources.RefreshButtonName()
        Me.RefreshButton.Size = New System.Drawing.Size(65, 22)
        Me.RefreshButton.Text = TextResources.RefreshButtonText()
        '
        'ExportButton
        '
        Me.ExportButton.Image = Global.My.Resources.Resources.TaskHistory
        Me.ExportButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExportButton.Name = TextResources.ExportButtonName()
        Me.ExportButton.Size = New System.Drawing.Size(106, 22)
        Me.ExportButton.Text = TextResources.ExportButtonText()
        '
        'ViewDetailsButton
        '
        Me.ViewDetailsButton.Image = Global.My.Resources.Resources.TaskHistory
        Me.ViewDetailsButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ViewDetailsButton.Name = TextResources.ViewDetailsButtonName()
        Me.ViewDetailsButton.Size = New System.Drawing.Size(108, 22)
        Me.ViewDetailsButton.Text = TextResources.ViewDetailsButtonText()
        '
        'DeleteButton
        '
        Me.DeleteButton.Image = Global.My.Resources.Resources.Delete
        Me.DeleteButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeleteButton.Name = TextResources.DeleteButtonName()
        Me.DeleteButton.Size = New System.Drawing.Size(66, 22)
        Me.DeleteButton.Text = TextResources.DeleteButtonText()
        '
        'ClearAllButton
        '
        Me.ClearAllButton.Image = Global.My.Resources.Resources.EraseAll
        Me.ClearAllButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ClearAllButton.Name = TextResources.ClearAllButtonName()
        Me.ClearAllButton.Size = New System.Drawing.Size(80, 22)
        Me.ClearAllButton.Text = TextResources.ClearAllButtonText()
        '
        'GridPanel
        '
        Me.GridPanel.Controls.Add(Me.ActivityGrid)
        Me.GridPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridPanel.Location = New System.Drawing.Point(0, 51)
        Me.GridPanel.Name = TextResources.GridPanelName()
        Me.GridPanel.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
        Me.GridPanel.Size = New System.Drawing.Size(830, 498)
        Me.GridPanel.TabIndex = 0
        '
        'ActivityGrid
        '
        Me.ActivityGrid.AllowUserToAddRows = False
        Me.ActivityGrid.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ActivityGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.ActivityGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ActivityGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.ActivityGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ActivityGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TaskNameColumn, Me.TaskTypeColumn, Me.StartTimeColumn, Me.EndTimeColumn, Me.ElapsedTimeColumn, Me.RemarksColumn, Me.UnlockColumn, Me.SourceUserColumn, Me.ActivityLogPathColumn})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font(TextResources.GridFontName(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ActivityGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.ActivityGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ActivityGrid.GridColor = System.Drawing.SystemColors.Control
        Me.ActivityGrid.Location = New System.Drawing.Point(10, 10)
        Me.ActivityGrid.Name = TextResources.ActivityGridName()
        Me.ActivityGrid.ReadOnly = True
        Me.ActivityGrid.RowHeadersVisible = False
        Me.ActivityGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.ActivityGrid.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.ActivityGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ActivityGrid.Size = New System.Drawing.Size(810, 483)
        Me.ActivityGrid.StandardTab = True
        Me.ActivityGrid.TabIndex = 0
        '
        'StatusLabel
        '
        Me.StatusLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(12, 554)
        Me.StatusLabel.Name = TextResources.StatusLabelName()
        Me.StatusLabel.Size = New System.Drawing.Size(72, 13)
        Me.StatusLabel.TabIndex = 4
        Me.StatusLabel.Text = TextResources.StatusLabelText()
        '
        'UnlockCheckBox
        '
        Me.UnlockCheckBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UnlockCheckBox.AutoSize = True
        Me.UnlockCheckBox.Enabled = False
        Me.UnlockCheckBox.Location = New System.Drawing.Point(620, 553)
        Me.UnlockCheckBox.Name = TextResources.UnlockCheckBoxName()
        Me.UnlockCheckBox.Size = New System.Drawing.Size(103, 17)
        Me.UnlockCheckBox.TabIndex = 5
        Me.UnlockCheckBox.Text = TextResources.UnlockCheckBoxText()
        Me.UnlockCheckBox.UseVisualStyleBackColor = True
        '
        'TaskNameColumn
        '
        Me.TaskNameColumn.HeaderText = TextResources.TaskNameHeader()
        Me.TaskNameColumn.Name = TextResources.TaskNameColumnName()
        Me.TaskNameColumn.ReadOnly = True
        '
        'TaskTypeColumn
        '
        Me.TaskTypeColumn.HeaderText = TextResources.TaskTypeHeader()
        Me.TaskTypeColumn.Name = TextResources.TaskTypeColumnName()
        Me.TaskTypeColumn.ReadOnly = True
        Me.TaskTypeColumn.Visible = False
        '
        'StartTimeColumn
        '
        Me.StartTimeColumn.HeaderText = TextResources.StartTimeHeader()
        Me.StartTimeColumn.Name = TextResources.StartTimeColumnName()
        Me.StartTimeColumn.ReadOnly = True
        '
        'EndTimeColumn
        '
        Me.EndTimeColumn.HeaderText = TextResources.EndTimeHeader()
        Me.EndTimeColumn.Name = TextResources.EndTimeColumnName()
        Me.EndTimeColumn.ReadOnly = True
        '
        'ElapsedTimeColumn
        '
        Me.ElapsedTimeColumn.HeaderText = TextResources.ElapsedTimeHeader()
        Me.ElapsedTimeColumn.Name = TextResources.ElapsedTimeColumnName()
        Me.ElapsedTimeColumn.ReadOnly = True
        '
        'RemarksColumn
        '
        Me.RemarksColumn.HeaderText = TextResources.RemarksField()
        Me.RemarksColumn.Name = TextResources.RemarksColumnName()
        Me.RemarksColumn.ReadOnly = True
        '
        'UnlockColumn
        '
        Me.UnlockColumn.HeaderText = TextResources.UnlockField()
        Me.UnlockColumn.Name = TextResources.UnlockColumnName()
        Me.UnlockColumn.ReadOnly = True
        Me.UnlockColumn.Visible = False
        '
        'SourceUserColumn
        '
        Me.SourceUserColumn.HeaderText = TextResources.SourceUserHeader()
        Me.SourceUserColumn.Name = TextResources.SourceUserColumnName()
        Me.SourceUserColumn.ReadOnly = True
        Me.SourceUserColumn.Visible = False
        '
        'ActivityLogPathColumn
        '
        Me.ActivityLogPathColumn.HeaderText = TextResources.ActivityLogPathHeader()
        Me.ActivityLogPathColumn.Name = TextResources.ActivityLogPathColumnName()
        Me.ActivityLogPathColumn.ReadOnly = True
        Me.ActivityLogPathColumn.Visible = False
        '
        'ActivityLogForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(830, 584)
        Me.Controls.Add(Me.UnlockCheckBox)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.GridPanel)
        Me.Controls.Add(Me.ToolBar)
        Me.Controls.Add(Me.HeaderPanel)
        Me.Controls.Add(Me.CloseButton)
        Me.Font = New System.Drawing.Font(TextResources.GridFontName(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject(TextResources.FormIconKey()), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(700, 477)
        Me.Name = TextResources.ActivityLogFormName()
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 0, 35)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = TextResources.ActivityLogTitle()
        Me.HeaderPanel.ResumeLayout(False)
        Me.ToolBar.ResumeLayout(False)
        Me.ToolBar.PerformLayout()
        Me.GridPanel.ResumeLayout(False)
        CType(Me.ActivityGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents HeaderPanel As System.Windows.Forms.Panel
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents ToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents SearchLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents DaysTextBox As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents DaysLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GoButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RefreshButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ViewDetailsButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeleteButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ClearAllButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GridPanel As System.Windows.Forms.Panel
    Friend WithEvents ActivityGrid As System.Windows.Forms.DataGridView
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents UnlockCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ExportButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents TaskNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaskTypeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StartTimeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EndTimeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ElapsedTimeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RemarksColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UnlockColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SourceUserColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ActivityLogPathColumn As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
End Namespace
