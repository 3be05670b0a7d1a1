Namespace Login
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportForm))
Me.FieldNameLabel = New System.Windows.Forms.Label
Me.AbsoluteUrlRadioButton = New System.Windows.Forms.RadioButton
Me.BaseUrlRadioButton = New System.Windows.Forms.RadioButton
Me.ExportOptionLabel = New System.Windows.Forms.Label
Me.BrowseButton = New System.Windows.Forms.Button
Me.ExportAsTextBox = New System.Windows.Forms.TextBox
Me.ExportAsLabel = New System.Windows.Forms.Label
Me.ExportButton = New System.Windows.Forms.Button
Me.ExportSaveFileDialog = New System.Windows.Forms.SaveFileDialog
Me.TraversalOptionComboBox = New System.Windows.Forms.ComboBox
Me.TraversalOptionsLabel = New System.Windows.Forms.Label
Me.SourceUrlTextBox = New System.Windows.Forms.TextBox
Me.SourceUrlLabel = New System.Windows.Forms.Label
Me.BannerPanel = New System.Windows.Forms.Panel
Me.BannerLabel = New System.Windows.Forms.Label
Me.CredentialsToolStrip = New System.Windows.Forms.ToolStrip
Me.CredentialDropDownButton = New System.Windows.Forms.ToolStripDropDownButton
Me.CurrentUserMenuItem = New System.Windows.Forms.ToolStripMenuItem
Me.DifferentUserMenuItem = New System.Windows.Forms.ToolStripMenuItem
Me.OutputFileLabel = New System.Windows.Forms.Label
Me.CancelButton = New System.Windows.Forms.Button
Me.FileOpenCheckBox = New System.Windows.Forms.CheckBox
Me.FieldNameComboBox = New System.Windows.Forms.ComboBox
Me.TraversalDescriptionLabel = New System.Windows.Forms.Label
Me.ExportWorker = New System.ComponentModel.BackgroundWorker
Me.StopExportButton = New System.Windows.Forms.Button
Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
Me.NotifyMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
Me.OpenInterfaceMenuItem = New System.Windows.Forms.ToolStripMenuItem
Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
Me.ViewExportFileMenuItem = New System.Windows.Forms.ToolStripMenuItem
Me.ProcessStatusStrip = New System.Windows.Forms.StatusStrip
Me.ExportProcessLabel = New System.Windows.Forms.ToolStripStatusLabel
Me.ExportProgressBar = New System.Windows.Forms.ToolStripProgressBar
Me.LoadButton = New System.Windows.Forms.Button
Me.BannerPanel.SuspendLayout()
Me.CredentialsToolStrip.SuspendLayout()
Me.NotifyMenuStrip.SuspendLayout()
Me.ProcessStatusStrip.SuspendLayout()
Me.SuspendLayout()
'
'FieldNameLabel
'
Me.FieldNameLabel.AutoSize = True
Me.FieldNameLabel.Location = New System.Drawing.Point(5, 252)
Me.FieldNameLabel.Name = "FieldNameLabel"
Me.FieldNameLabel.Size = New System.Drawing.Size(46, 13)
Me.FieldNameLabel.TabIndex = 14
Me.FieldNameLabel.Text = "Output:"
'
'AbsoluteURLRadioButton
'
Me.AbsoluteUrlRadioButton.AutoSize = True
Me.AbsoluteUrlRadioButton.Location = New System.Drawing.Point(76, 201)
Me.AbsoluteUrlRadioButton.Name = "AbsoluteURLRadioButton"
Me.AbsoluteUrlRadioButton.Size = New System.Drawing.Size(183, 17)
Me.AbsoluteUrlRadioButton.TabIndex = 12
Me.AbsoluteUrlRadioButton.TabStop = True
Me.AbsoluteUrlRadioButton.Text = "Complete URL (Open Full URL)"
Me.AbsoluteUrlRadioButton.UseVisualStyleBackColor = True
'
'BaseURLRadioButton
'
Me.BaseUrlRadioButton.AutoSize = True
Me.BaseUrlRadioButton.Location = New System.Drawing.Point(76, 224)
Me.BaseUrlRadioButton.Name = "BaseURLRadioButton"
Me.BaseUrlRadioButton.Size = New System.Drawing.Size(165, 17)
Me.BaseUrlRadioButton.TabIndex = 13
Me.BaseUrlRadioButton.Text = "Relative URL (Open Relative)"
Me.BaseUrlRadioButton.UseVisualStyleBackColor = True
'
'ExportOptionLabel
'
Me.ExportOptionLabel.AutoSize = True
Me.ExportOptionLabel.Location = New System.Drawing.Point(5, 203)
Me.ExportOptionLabel.Name = "ExportOptionLabel"
Me.ExportOptionLabel.Size = New System.Drawing.Size(48, 13)
Me.ExportOptionLabel.TabIndex = 11
Me.ExportOptionLabel.Text = "Options:"
'
'BrowseButton
'
Me.BrowseButton.Location = New System.Drawing.Point(323, 168)
Me.BrowseButton.Name = "BrowseButton"
Me.BrowseButton.Size = New System.Drawing.Size(28, 21)
Me.BrowseButton.TabIndex = 10
Me.BrowseButton.Text = "..."
Me.BrowseButton.UseVisualStyleBackColor = True
'
'ExportAsTextBox
'
Me.ExportAsTextBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.ExportAsTextBox.ForeColor = System.Drawing.SystemColors.WindowText
Me.ExportAsTextBox.Location = New System.Drawing.Point(76, 168)
Me.ExportAsTextBox.Name = "ExportAsTextBox"
Me.ExportAsTextBox.Size = New System.Drawing.Size(246, 21)
Me.ExportAsTextBox.TabIndex = 9
Me.ExportAsTextBox.Text = "Export.csv"
'
'ExportAsLabel
'
Me.ExportAsLabel.AutoSize = True
Me.ExportAsLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.ExportAsLabel.Location = New System.Drawing.Point(5, 172)
Me.ExportAsLabel.Name = "ExportAsLabel"
Me.ExportAsLabel.Size = New System.Drawing.Size(57, 13)
Me.ExportAsLabel.TabIndex = 8
Me.ExportAsLabel.Text = "Export As:"
'
'ExportButton
'
Me.ExportButton.Location = New System.Drawing.Point(164, 296)
Me.ExportButton.Name = "ExportButton"
Me.ExportButton.Size = New System.Drawing.Size(107, 23)
Me.ExportButton.TabIndex = 18
Me.ExportButton.Text = "Start Export..."
Me.ExportButton.UseVisualStyleBackColor = True
Me.ExportButton.Visible = False
'
'ExportSaveFileDialog
'
Me.ExportSaveFileDialog.DefaultExt = "csv"
Me.ExportSaveFileDialog.Filter = "Comma Separated Value (*.csv)|*.csv"
Me.ExportSaveFileDialog.Title = "Pelvera Browser"
'
'TraversalOptionComboBox
'
Me.TraversalOptionComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.TraversalOptionComboBox.FormattingEnabled = True
Me.TraversalOptionComboBox.Items.AddRange(New Object() {"Level 1 folders only", "Level 1 folders and all levels below", "Files, Level 1 folders and all levels below", "All files and folders"})
Me.TraversalOptionComboBox.Location = New System.Drawing.Point(76, 100)
Me.TraversalOptionComboBox.Name = "TraversalOptionComboBox"
Me.TraversalOptionComboBox.Size = New System.Drawing.Size(246, 21)
Me.TraversalOptionComboBox.TabIndex = 6
'
'TraversalOptionsLabel
'
Me.TraversalOptionsLabel.AutoSize = True
Me.TraversalOptionsLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.TraversalOptionsLabel.Location = New System.Drawing.Point(5, 103)
Me.TraversalOptionsLabel.Name = "TraversalOptionsLabel"
Me.TraversalOptionsLabel.Size = New System.Drawing.Size(56, 13)
Me.TraversalOptionsLabel.TabIndex = 5
Me.TraversalOptionsLabel.Text = "Tra&versal:"
'
'SourceURLTextBox
'
Me.SourceUrlTextBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
Me.SourceUrlTextBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
Me.SourceUrlTextBox.BackColor = System.Drawing.SystemColors.Window
Me.SourceUrlTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
Me.SourceUrlTextBox.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.SourceUrlTextBox.ForeColor = System.Drawing.SystemColors.WindowText
Me.SourceUrlTextBox.Location = New System.Drawing.Point(76, 45)
Me.SourceUrlTextBox.Name = "SourceURLTextBox"
Me.SourceUrlTextBox.Size = New System.Drawing.Size(275, 21)
Me.SourceUrlTextBox.TabIndex = 2
'
'SourceURLLabel
'
Me.SourceUrlLabel.AutoSize = True
Me.SourceUrlLabel.Location = New System.Drawing.Point(5, 48)
Me.SourceUrlLabel.Name = "SourceURLLabel"
Me.SourceUrlLabel.Size = New System.Drawing.Size(66, 13)
Me.SourceUrlLabel.TabIndex = 1
Me.SourceUrlLabel.Text = "Source &URL:"
'
'BannerPanel
'
Me.BannerPanel.Controls.Add(Me.BannerLabel)
Me.BannerPanel.Dock = System.Windows.Forms.DockStyle.Top
Me.BannerPanel.Location = New System.Drawing.Point(0, 0)
Me.BannerPanel.Name = "BannerPanel"
Me.BannerPanel.Padding = New System.Windows.Forms.Padding(5)
Me.BannerPanel.Size = New System.Drawing.Size(364, 39)
Me.BannerPanel.TabIndex = 0
'
'BannerLabel
'
Me.BannerLabel.Dock = System.Windows.Forms.DockStyle.Fill
Me.BannerLabel.Location = New System.Drawing.Point(5, 5)
Me.BannerLabel.Name = "BannerLabel"
Me.BannerLabel.Size = New System.Drawing.Size(354, 29)
Me.BannerLabel.TabIndex = 0
Me.BannerLabel.Text = "Select the source URL and the destination to export in the Pelvera Browser. "
'
'CredentialsToolStrip
'
Me.CredentialsToolStrip.Dock = System.Windows.Forms.DockStyle.None
Me.CredentialsToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
Me.CredentialsToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CredentialDropDownButton})
Me.CredentialsToolStrip.Location = New System.Drawing.Point(76, 69)
Me.CredentialsToolStrip.Name = "CredentialsToolStrip"
Me.CredentialsToolStrip.Size = New System.Drawing.Size(63, 25)
Me.CredentialsToolStrip.TabIndex = 4
Me.CredentialsToolStrip.TabStop = True
'
'CredentialToolStripDropDownButton
'
Me.CredentialDropDownButton.BackColor = System.Drawing.SystemColors.Control
Me.CredentialDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CurrentUserMenuItem, Me.DifferentUserMenuItem})
Me.CredentialDropDownButton.Image = My.Resources.Resources.User
Me.CredentialDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
Me.CredentialDropDownButton.Name = "CredentialToolStripDropDownButton"
Me.CredentialDropDownButton.Size = New System.Drawing.Size(29, 22)
'
'CurrentUserToolStripMenuItem
'
Me.CurrentUserMenuItem.Name = "CurrentUserToolStripMenuItem"
Me.CurrentUserMenuItem.Size = New System.Drawing.Size(251, 22)
Me.CurrentUserMenuItem.Text = "Use current user context."
'
'SignInAsDifferentUSerToolStripMenuItem
'
Me.DifferentUserMenuItem.Name = "SignInAsDifferentUSerToolStripMenuItem"
Me.DifferentUserMenuItem.Size = New System.Drawing.Size(251, 22)
Me.DifferentUserMenuItem.Text = "Sign in as a different users."
'
'Label2
'
Me.OutputFileLabel.AutoSize = True
Me.OutputFileLabel.Location = New System.Drawing.Point(5, 75)
Me.OutputFileLabel.Name = "Label2"
Me.OutputFileLabel.Size = New System.Drawing.Size(57, 13)
Me.OutputFileLabel.TabIndex = 3
Me.OutputFileLabel.Text = "C&redentials:"
'
'TaskCancelButton
'
Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
Me.CancelButton.Location = New System.Drawing.Point(276, 296)
Me.CancelButton.Name = "TaskCancelButton"
Me.CancelButton.Size = New System.Drawing.Size(75, 23)
Me.CancelButton.TabIndex = 19
Me.CancelButton.Text = "Close"
Me.CancelButton.UseVisualStyleBackColor = True
'
'FileOpenCheckBox
'
Me.FileOpenCheckBox.AutoSize = True
Me.FileOpenCheckBox.Checked = True
Me.FileOpenCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
Me.FileOpenCheckBox.Location = New System.Drawing.Point(76, 273)
Me.FileOpenCheckBox.Name = "FileOpenCheckBox"
Me.FileOpenCheckBox.Size = New System.Drawing.Size(256, 17)
Me.FileOpenCheckBox.TabIndex = 17
Me.FileOpenCheckBox.Text = "Launch CSV file &automatically when finished."
Me.FileOpenCheckBox.UseVisualStyleBackColor = True
'
'FieldNameComboBox
'
Me.FieldNameComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.FieldNameComboBox.Enabled = False
Me.FieldNameComboBox.FormattingEnabled = True
Me.FieldNameComboBox.Location = New System.Drawing.Point(76, 246)
Me.FieldNameComboBox.Name = "FieldNameComboBox"
Me.FieldNameComboBox.Size = New System.Drawing.Size(246, 21)
Me.FieldNameComboBox.Sorted = True
Me.FieldNameComboBox.TabIndex = 15
'
'TraversalDescriptionLabel
'
Me.TraversalDescriptionLabel.BackColor = System.Drawing.SystemColors.Info
Me.TraversalDescriptionLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.TraversalDescriptionLabel.ForeColor = System.Drawing.SystemColors.WindowText
Me.TraversalDescriptionLabel.Location = New System.Drawing.Point(77, 124)
Me.TraversalDescriptionLabel.Name = "TraversalDescriptionLabel"
Me.TraversalDescriptionLabel.Size = New System.Drawing.Size(246, 32)
Me.TraversalDescriptionLabel.TabIndex = 7
'
'BackgroundWorker1
'
Me.ExportWorker.WorkerReportsProgress = True
Me.ExportWorker.WorkerSupportsCancellation = True
'
'StopExportButton
'
Me.StopExportButton.DialogResult = System.Windows.Forms.DialogResult.OK
Me.StopExportButton.Enabled = False
Me.StopExportButton.Location = New System.Drawing.Point(164, 295)
Me.StopExportButton.Name = "StopExportButton"
Me.StopExportButton.Size = New System.Drawing.Size(107, 23)
Me.StopExportButton.TabIndex = 22
Me.StopExportButton.Text = "Stop Export"
Me.StopExportButton.UseVisualStyleBackColor = True
Me.StopExportButton.Visible = False
'
'NotifyIcon1
'
Me.NotifyIcon1.ContextMenuStrip = Me.NotifyMenuStrip
Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
Me.NotifyIcon1.Visible = True
'
'NotifytMenuStrip
'
Me.NotifyMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenInterfaceMenuItem, Me.ToolStripSeparator1, Me.ViewExportFileMenuItem})
Me.NotifyMenuStrip.Name = "NotifytMenuStrip"
Me.NotifyMenuStrip.ShowImageMargin = False
Me.NotifyMenuStrip.Size = New System.Drawing.Size(240, 54)
'
'OpenInterfaceToolStripMenuItem
'
Me.OpenInterfaceMenuItem.Enabled = False
Me.OpenInterfaceMenuItem.Name = "OpenInterfaceToolStripMenuItem"
Me.OpenInterfaceMenuItem.Size = New System.Drawing.Size(239, 22)
Me.OpenInterfaceMenuItem.Text = "Open Interface"
'
'ToolStripSeparator1
'
Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
Me.ToolStripSeparator1.Size = New System.Drawing.Size(236, 6)
'
'ViewExportFileToolStripMenuItem
'
Me.ViewExportFileMenuItem.Enabled = False
Me.ViewExportFileMenuItem.Name = "ViewExportFileToolStripMenuItem"
Me.ViewExportFileMenuItem.Size = New System.Drawing.Size(239, 22)
Me.ViewExportFileMenuItem.Text = "View Export File.."
'
'ProcessStatusStrip
'
Me.ProcessStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportProcessLabel, Me.ExportProgressBar})
Me.ProcessStatusStrip.Location = New System.Drawing.Point(0, 332)
Me.ProcessStatusStrip.Name = "ProcessStatusStrip"
Me.ProcessStatusStrip.Size = New System.Drawing.Size(364, 22)
Me.ProcessStatusStrip.SizingGrip = False
Me.ProcessStatusStrip.TabIndex = 23
Me.ProcessStatusStrip.Text = "StatusStrip1"
'
'ExportProcessLabel
'
Me.ExportProcessLabel.AutoSize = False
Me.ExportProcessLabel.Name = "ExportProcessLabel"
Me.ExportProcessLabel.Size = New System.Drawing.Size(205, 17)
Me.ExportProcessLabel.Text = "Ready..."
Me.ExportProcessLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
'
'ExportProgressBar
'
Me.ExportProgressBar.AutoSize = False
Me.ExportProgressBar.Name = "ExportProgressBar"
Me.ExportProgressBar.Size = New System.Drawing.Size(150, 16)
Me.ExportProgressBar.Visible = False
'
'LoadButton
'
Me.LoadButton.BackColor = System.Drawing.Color.Transparent
Me.LoadButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
Me.LoadButton.ForeColor = System.Drawing.SystemColors.ControlText
Me.LoadButton.Image = My.Resources.Resources.Load
Me.LoadButton.Location = New System.Drawing.Point(323, 246)
Me.LoadButton.Name = "LoadButton"
Me.LoadButton.Size = New System.Drawing.Size(28, 21)
Me.LoadButton.TabIndex = 16
Me.LoadButton.UseVisualStyleBackColor = False
'
'ExportSettings
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.AutoSize = True
Me.ClientSize = New System.Drawing.Size(364, 354)
Me.Controls.Add(Me.ProcessStatusStrip)
Me.Controls.Add(Me.StopExportButton)
Me.Controls.Add(Me.TraversalDescriptionLabel)
Me.Controls.Add(Me.OutputFileLabel)
Me.Controls.Add(Me.TraversalOptionComboBox)
Me.Controls.Add(Me.TraversalOptionsLabel)
Me.Controls.Add(Me.FieldNameComboBox)
Me.Controls.Add(Me.LoadButton)
Me.Controls.Add(Me.FieldNameLabel)
Me.Controls.Add(Me.CredentialsToolStrip)
Me.Controls.Add(Me.BannerPanel)
Me.Controls.Add(Me.FileOpenCheckBox)
Me.Controls.Add(Me.BaseUrlRadioButton)
Me.Controls.Add(Me.CancelButton)
Me.Controls.Add(Me.AbsoluteUrlRadioButton)
Me.Controls.Add(Me.SourceUrlTextBox)
Me.Controls.Add(Me.SourceUrlLabel)
Me.Controls.Add(Me.ExportButton)
Me.Controls.Add(Me.ExportOptionLabel)
Me.Controls.Add(Me.ExportAsTextBox)
Me.Controls.Add(Me.BrowseButton)
Me.Controls.Add(Me.ExportAsLabel)
Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.MaximizeBox = False
Me.Name = "ExportSettings"
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "Export Settings"
Me.BannerPanel.ResumeLayout(False)
Me.CredentialsToolStrip.ResumeLayout(False)
Me.CredentialsToolStrip.PerformLayout()
Me.NotifyMenuStrip.ResumeLayout(False)
Me.ProcessStatusStrip.ResumeLayout(False)
Me.ProcessStatusStrip.PerformLayout()
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
    Friend WithEvents FieldNameLabel As System.Windows.Forms.Label
    Friend WithEvents AbsoluteUrlRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents BaseUrlRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ExportOptionLabel As System.Windows.Forms.Label
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents ExportAsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExportAsLabel As System.Windows.Forms.Label
    Friend WithEvents ExportButton As System.Windows.Forms.Button
    Friend WithEvents ExportSaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TraversalOptionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TraversalOptionsLabel As System.Windows.Forms.Label
    Friend WithEvents SourceUrlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SourceUrlLabel As System.Windows.Forms.Label
    Friend WithEvents BannerPanel As System.Windows.Forms.Panel
    Friend WithEvents BannerLabel As System.Windows.Forms.Label
    Friend WithEvents CredentialDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents CurrentUserMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DifferentUserMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CredentialsToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents OutputFileLabel As System.Windows.Forms.Label
    Friend WithEvents LoadButton As System.Windows.Forms.Button
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents FileOpenCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FieldNameComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TraversalDescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents ExportWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents StopExportButton As System.Windows.Forms.Button
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ProcessStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ExportProcessLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ExportProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents NotifyMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenInterfaceMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewExportFileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
