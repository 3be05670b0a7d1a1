Imports App.Localization

Namespace BdcSearch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MetadataUpdateForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MetadataUpdateForm))
        Me.OkButton = New System.Windows.Forms.Button
        Me.CancelMetadataButton = New System.Windows.Forms.Button
        Me.MetadataTabs = New System.Windows.Forms.TabControl
        Me.ItemMetadataTab = New System.Windows.Forms.TabPage
        Me.UpdateTopItemsOption = New System.Windows.Forms.RadioButton
        Me.UpdateAllItemsOption = New System.Windows.Forms.RadioButton
        Me.RemoveFileMetadataButton = New System.Windows.Forms.Button
        Me.AssignValueToFileButton = New System.Windows.Forms.Button
        Me.FileMetadataView = New System.Windows.Forms.DataGridView
        Me.OptionsPanel = New System.Windows.Forms.Panel
        Me.CreateNewVersionLabel = New System.Windows.Forms.Label
        Me.VersionYesOption = New System.Windows.Forms.RadioButton
        Me.VersionNoOption = New System.Windows.Forms.RadioButton
        Me.FolderMetadataTab = New System.Windows.Forms.TabPage
        Me.UpdateAllFoldersOption = New System.Windows.Forms.RadioButton
        Me.UpdateTopFolderOption = New System.Windows.Forms.RadioButton
        Me.RemoveFolderMetadataButton = New System.Windows.Forms.Button
        Me.AssignValueToFolderButton = New System.Windows.Forms.Button
        Me.FolderMetadataView = New System.Windows.Forms.DataGridView
        Me.SelectValuesButton = New System.Windows.Forms.Button
        Me.FieldValueDatePicker = New System.Windows.Forms.DateTimePicker
        Me.FieldValueComboBox = New System.Windows.Forms.ComboBox
        Me.ValueTextBox = New System.Windows.Forms.TextBox
        Me.ValueLabel = New System.Windows.Forms.Label
        Me.UpdateColumnLabel = New System.Windows.Forms.Label
        Me.FieldNameComboBox = New System.Windows.Forms.ComboBox
        Me.SpecifyValueTextBox = New System.Windows.Forms.TextBox
        Me.SpecifyLabel = New System.Windows.Forms.Label
        Me.BannerPanel = New System.Windows.Forms.Panel
        Me.WebServiceStatusBox = New System.Windows.Forms.PictureBox
        Me.BannerLabel = New System.Windows.Forms.Label
        Me.BannerSeparator = New System.Windows.Forms.GroupBox
        Me.MetadataOptionsComboBox = New System.Windows.Forms.ComboBox
        Me.SpecifyPanel = New System.Windows.Forms.Panel
        Me.SpecifyDatePicker = New System.Windows.Forms.DateTimePicker
        Me.PropertyPanel = New System.Windows.Forms.Panel
        Me.ValuePanel = New System.Windows.Forms.Panel
        Me.StatusToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.RefreshButton = New System.Windows.Forms.Button
        Me.FileColumnName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FileDisplayValue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FileInternalName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FileProcessValue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FolderColumnName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FolderDisplayValue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FolderInternalName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FolderProcessValue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MetadataTabs.SuspendLayout()
        Me.ItemMetadataTab.SuspendLayout()
        CType(Me.FileMetadataView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OptionsPanel.SuspendLayout()
        Me.FolderMetadataTab.SuspendLayout()
        CType(Me.FolderMetadataView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BannerPanel.SuspendLayout()
        CType(Me.WebServiceStatusBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SpecifyPanel.SuspendLayout()
        Me.PropertyPanel.SuspendLayout()
        Me.ValuePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'OkButton
        '
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Location = New System.Drawing.Point(268, 468)
        Me.OkButton.Name = StringTable.TextAt18086Len16()
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 10
        Me.OkButton.Text = StringTable.TextAt40924Len6()
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CancelMetadataButton
        '
        Me.CancelMetadataButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelMetadataButton.Location = New System.Drawing.Point(346, 468)
        Me.CancelMetadataButton.Name = StringTable.EncodedText248()
        Me.CancelMetadataButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelMetadataButton.TabIndex = 11
        Me.CancelMetadataButton.Text = StringTable.ReadText40622Of14()
        Me.CancelMetadataButton.UseVisualStyleBackColor = True
        '
        'MetadataTabs
        '
        Me.MetadataTabs.Controls.Add(Me.ItemMetadataTab)
        Me.MetadataTabs.Controls.Add(Me.FolderMetadataTab)
        Me.MetadataTabs.Location = New System.Drawing.Point(12, 141)
        Me.MetadataTabs.Name = StringTable.EncodedText249()
        Me.MetadataTabs.SelectedIndex = 0
        Me.MetadataTabs.Size = New System.Drawing.Size(413, 321)
        Me.MetadataTabs.TabIndex = 5
        '
        'ItemMetadataTab
        '
        Me.ItemMetadataTab.BackColor = System.Drawing.SystemColors.Control
        Me.ItemMetadataTab.Controls.Add(Me.UpdateTopItemsOption)
        Me.ItemMetadataTab.Controls.Add(Me.UpdateAllItemsOption)
        Me.ItemMetadataTab.Controls.Add(Me.RemoveFileMetadataButton)
        Me.ItemMetadataTab.Controls.Add(Me.AssignValueToFileButton)
        Me.ItemMetadataTab.Controls.Add(Me.FileMetadataView)
        Me.ItemMetadataTab.Controls.Add(Me.OptionsPanel)
        Me.ItemMetadataTab.Location = New System.Drawing.Point(4, 22)
        Me.ItemMetadataTab.Name = StringTable.EncodedText250()
        Me.ItemMetadataTab.Padding = New System.Windows.Forms.Padding(3)
        Me.ItemMetadataTab.Size = New System.Drawing.Size(405, 295)
        Me.ItemMetadataTab.TabIndex = 0
        Me.ItemMetadataTab.Text = StringTable.EncodedText197()
        '
        'UpdateTopItemsOption
        '
        Me.UpdateTopItemsOption.AutoSize = True
        Me.UpdateTopItemsOption.Location = New System.Drawing.Point(5, 242)
        Me.UpdateTopItemsOption.Name = StringTable.EncodedText251()
        Me.UpdateTopItemsOption.Size = New System.Drawing.Size(378, 17)
        Me.UpdateTopItemsOption.TabIndex = 6
        Me.UpdateTopItemsOption.Text = StringTable.TextAt36106Len150()
        Me.UpdateTopItemsOption.UseVisualStyleBackColor = True
        '
        'UpdateAllItemsOption
        '
        Me.UpdateAllItemsOption.AutoSize = True
        Me.UpdateAllItemsOption.Checked = True
        Me.UpdateAllItemsOption.Location = New System.Drawing.Point(5, 221)
        Me.UpdateAllItemsOption.Name = StringTable.EncodedText252()
        Me.UpdateAllItemsOption.Size = New System.Drawing.Size(308, 17)
        Me.UpdateAllItemsOption.TabIndex = 5
        Me.UpdateAllItemsOption.TabStop = True
        Me.UpdateAllItemsOption.Text = StringTable.TextAt32516Len122()
        Me.UpdateAllItemsOption.UseVisualStyleBackColor = True
        '
        'RemoveFileMetadataButton
        '
        Me.RemoveFileMetadataButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RemoveFileMetadataButton.Image = CType(resources.GetObject(StringTable.EncodedText253()), System.Drawing.Image)
        Me.RemoveFileMetadataButton.Location = New System.Drawing.Point(371, 42)
        Me.RemoveFileMetadataButton.Name = StringTable.EncodedText254()
        Me.RemoveFileMetadataButton.Size = New System.Drawing.Size(29, 30)
        Me.RemoveFileMetadataButton.TabIndex = 2
        Me.RemoveFileMetadataButton.UseVisualStyleBackColor = True
        '
        'AssignValueToFileButton
        '
        Me.AssignValueToFileButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AssignValueToFileButton.Image = CType(resources.GetObject(StringTable.EncodedText255()), System.Drawing.Image)
        Me.AssignValueToFileButton.Location = New System.Drawing.Point(371, 5)
        Me.AssignValueToFileButton.Name = StringTable.EncodedText256()
        Me.AssignValueToFileButton.Size = New System.Drawing.Size(29, 30)
        Me.AssignValueToFileButton.TabIndex = 1
        Me.AssignValueToFileButton.UseVisualStyleBackColor = True
        '
        'FileMetadataView
        '
        Me.FileMetadataView.AllowUserToAddRows = False
        Me.FileMetadataView.AllowUserToDeleteRows = False
        Me.FileMetadataView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FileMetadataView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FileMetadataView.ColumnHeadersVisible = False
        Me.FileMetadataView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FileColumnName, Me.FileDisplayValue, Me.FileInternalName, Me.FileProcessValue})
        Me.FileMetadataView.Location = New System.Drawing.Point(3, 5)
        Me.FileMetadataView.Name = StringTable.EncodedText257()
        Me.FileMetadataView.ReadOnly = True
        Me.FileMetadataView.RowHeadersVisible = False
        Me.FileMetadataView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FileMetadataView.Size = New System.Drawing.Size(362, 210)
        Me.FileMetadataView.TabIndex = 0
        '
        'OptionsPanel
        '
        Me.OptionsPanel.Controls.Add(Me.CreateNewVersionLabel)
        Me.OptionsPanel.Controls.Add(Me.VersionYesOption)
        Me.OptionsPanel.Controls.Add(Me.VersionNoOption)
        Me.OptionsPanel.Location = New System.Drawing.Point(8, 264)
        Me.OptionsPanel.Name = StringTable.TextAt26538Len12()
        Me.OptionsPanel.Size = New System.Drawing.Size(324, 27)
        Me.OptionsPanel.TabIndex = 78
        '
        'CreateNewVersionLabel
        '
        Me.CreateNewVersionLabel.AutoSize = True
        Me.CreateNewVersionLabel.Location = New System.Drawing.Point(8, 5)
        Me.CreateNewVersionLabel.Name = StringTable.EncodedText258()
        Me.CreateNewVersionLabel.Size = New System.Drawing.Size(181, 13)
        Me.CreateNewVersionLabel.TabIndex = 77
        Me.CreateNewVersionLabel.Text = StringTable.EncodedText259()
        '
        'VersionYesOption
        '
        Me.VersionYesOption.AutoSize = True
        Me.VersionYesOption.Checked = True
        Me.VersionYesOption.Location = New System.Drawing.Point(195, 5)
        Me.VersionYesOption.Name = StringTable.EncodedText260()
        Me.VersionYesOption.Size = New System.Drawing.Size(42, 17)
        Me.VersionYesOption.TabIndex = 8
        Me.VersionYesOption.TabStop = True
        Me.VersionYesOption.Text = StringTable.TextAt7268Len6()
        Me.VersionYesOption.UseVisualStyleBackColor = True
        '
        'VersionNoOption
        '
        Me.VersionNoOption.AutoSize = True
        Me.VersionNoOption.Location = New System.Drawing.Point(256, 5)
        Me.VersionNoOption.Name = StringTable.EncodedText261()
        Me.VersionNoOption.Size = New System.Drawing.Size(38, 17)
        Me.VersionNoOption.TabIndex = 9
        Me.VersionNoOption.Text = StringTable.ReadText406Of4()
        Me.VersionNoOption.UseVisualStyleBackColor = True
        '
        'FolderMetadataTab
        '
        Me.FolderMetadataTab.BackColor = System.Drawing.SystemColors.Control
        Me.FolderMetadataTab.Controls.Add(Me.UpdateAllFoldersOption)
        Me.FolderMetadataTab.Controls.Add(Me.UpdateTopFolderOption)
        Me.FolderMetadataTab.Controls.Add(Me.RemoveFolderMetadataButton)
        Me.FolderMetadataTab.Controls.Add(Me.AssignValueToFolderButton)
        Me.FolderMetadataTab.Controls.Add(Me.FolderMetadataView)
        Me.FolderMetadataTab.Location = New System.Drawing.Point(4, 22)
        Me.FolderMetadataTab.Name = StringTable.EncodedText262()
        Me.FolderMetadataTab.Padding = New System.Windows.Forms.Padding(3)
        Me.FolderMetadataTab.Size = New System.Drawing.Size(405, 295)
        Me.FolderMetadataTab.TabIndex = 1
        Me.FolderMetadataTab.Text = StringTable.EncodedText195()
        '
        'UpdateAllFoldersOption
        '
        Me.UpdateAllFoldersOption.AutoSize = True
        Me.UpdateAllFoldersOption.Checked = True
        Me.UpdateAllFoldersOption.Location = New System.Drawing.Point(5, 222)
        Me.UpdateAllFoldersOption.Name = StringTable.EncodedText263()
        Me.UpdateAllFoldersOption.Size = New System.Drawing.Size(320, 17)
        Me.UpdateAllFoldersOption.TabIndex = 28
        Me.UpdateAllFoldersOption.TabStop = True
        Me.UpdateAllFoldersOption.Text = StringTable.TextAt22382Len130()
        Me.UpdateAllFoldersOption.UseVisualStyleBackColor = True
        '
        'UpdateTopFolderOption
        '
        Me.UpdateTopFolderOption.AutoSize = True
        Me.UpdateTopFolderOption.Location = New System.Drawing.Point(5, 243)
        Me.UpdateTopFolderOption.Name = StringTable.EncodedText264()
        Me.UpdateTopFolderOption.Size = New System.Drawing.Size(335, 17)
        Me.UpdateTopFolderOption.TabIndex = 27
        Me.UpdateTopFolderOption.Text = StringTable.TextAt19006Len132()
        Me.UpdateTopFolderOption.UseVisualStyleBackColor = True
        '
        'RemoveFolderMetadataButton
        '
        Me.RemoveFolderMetadataButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RemoveFolderMetadataButton.Image = CType(resources.GetObject(StringTable.EncodedText265()), System.Drawing.Image)
        Me.RemoveFolderMetadataButton.Location = New System.Drawing.Point(371, 42)
        Me.RemoveFolderMetadataButton.Name = StringTable.EncodedText266()
        Me.RemoveFolderMetadataButton.Size = New System.Drawing.Size(29, 30)
        Me.RemoveFolderMetadataButton.TabIndex = 7
        Me.RemoveFolderMetadataButton.UseVisualStyleBackColor = True
        '
        'AssignValueToFolderButton
        '
        Me.AssignValueToFolderButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AssignValueToFolderButton.Image = CType(resources.GetObject(StringTable.EncodedText267()), System.Drawing.Image)
        Me.AssignValueToFolderButton.Location = New System.Drawing.Point(371, 5)
        Me.AssignValueToFolderButton.Name = StringTable.EncodedText268()
        Me.AssignValueToFolderButton.Size = New System.Drawing.Size(29, 30)
        Me.AssignValueToFolderButton.TabIndex = 6
        Me.AssignValueToFolderButton.UseVisualStyleBackColor = True
        '
        'FolderMetadataView
        '
        Me.FolderMetadataView.AllowUserToAddRows = False
        Me.FolderMetadataView.AllowUserToDeleteRows = False
        Me.FolderMetadataView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FolderMetadataView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FolderMetadataView.ColumnHeadersVisible = False
        Me.FolderMetadataView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FolderColumnName, Me.FolderDisplayValue, Me.FolderInternalName, Me.FolderProcessValue})
        Me.FolderMetadataView.Location = New System.Drawing.Point(3, 5)
        Me.FolderMetadataView.Name = StringTable.EncodedText269()
        Me.FolderMetadataView.ReadOnly = True
        Me.FolderMetadataView.RowHeadersVisible = False
        Me.FolderMetadataView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FolderMetadataView.Size = New System.Drawing.Size(362, 210)
        Me.FolderMetadataView.TabIndex = 26
        '
        'SelectValuesButton
        '
        Me.SelectValuesButton.Location = New System.Drawing.Point(350, 79)
        Me.SelectValuesButton.Name = StringTable.EncodedText270()
        Me.SelectValuesButton.Size = New System.Drawing.Size(29, 23)
        Me.SelectValuesButton.TabIndex = 2
        Me.SelectValuesButton.Text = StringTable.TextAt4596Len6()
        Me.SelectValuesButton.UseVisualStyleBackColor = True
        '
        'FieldValueDatePicker
        '
        Me.FieldValueDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.FieldValueDatePicker.Location = New System.Drawing.Point(0, 0)
        Me.FieldValueDatePicker.Name = StringTable.EncodedText271()
        Me.FieldValueDatePicker.Size = New System.Drawing.Size(238, 21)
        Me.FieldValueDatePicker.TabIndex = 1
        Me.FieldValueDatePicker.Visible = False
        '
        'FieldValueComboBox
        '
        Me.FieldValueComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldValueComboBox.FormattingEnabled = True
        Me.FieldValueComboBox.Location = New System.Drawing.Point(0, 0)
        Me.FieldValueComboBox.Name = StringTable.EncodedText272()
        Me.FieldValueComboBox.Size = New System.Drawing.Size(238, 21)
        Me.FieldValueComboBox.TabIndex = 73
        Me.FieldValueComboBox.Visible = False
        '
        'ValueTextBox
        '
        Me.ValueTextBox.Location = New System.Drawing.Point(0, 0)
        Me.ValueTextBox.Name = StringTable.EncodedText273()
        Me.ValueTextBox.Size = New System.Drawing.Size(238, 21)
        Me.ValueTextBox.TabIndex = 0
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLabel.Location = New System.Drawing.Point(13, 83)
        Me.ValueLabel.Name = StringTable.EncodedText274()
        Me.ValueLabel.Size = New System.Drawing.Size(37, 13)
        Me.ValueLabel.TabIndex = 71
        Me.ValueLabel.Text = StringTable.EncodedText275()
        '
        'UpdateColumnLabel
        '
        Me.UpdateColumnLabel.AutoSize = True
        Me.UpdateColumnLabel.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpdateColumnLabel.Location = New System.Drawing.Point(13, 53)
        Me.UpdateColumnLabel.Name = StringTable.EncodedText276()
        Me.UpdateColumnLabel.Size = New System.Drawing.Size(83, 13)
        Me.UpdateColumnLabel.TabIndex = 70
        Me.UpdateColumnLabel.Text = StringTable.EncodedText277()
        '
        'FieldNameComboBox
        '
        Me.FieldNameComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldNameComboBox.FormattingEnabled = True
        Me.FieldNameComboBox.Location = New System.Drawing.Point(0, 0)
        Me.FieldNameComboBox.Name = StringTable.EncodedText278()
        Me.FieldNameComboBox.Size = New System.Drawing.Size(238, 21)
        Me.FieldNameComboBox.Sorted = True
        Me.FieldNameComboBox.TabIndex = 0
        '
        'SpecifyValueTextBox
        '
        Me.SpecifyValueTextBox.Location = New System.Drawing.Point(92, 3)
        Me.SpecifyValueTextBox.Name = StringTable.EncodedText279()
        Me.SpecifyValueTextBox.Size = New System.Drawing.Size(240, 21)
        Me.SpecifyValueTextBox.TabIndex = 66
        '
        'SpecifyLabel
        '
        Me.SpecifyLabel.AutoSize = True
        Me.SpecifyLabel.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpecifyLabel.Location = New System.Drawing.Point(1, 6)
        Me.SpecifyLabel.Name = StringTable.EncodedText280()
        Me.SpecifyLabel.Size = New System.Drawing.Size(46, 13)
        Me.SpecifyLabel.TabIndex = 65
        Me.SpecifyLabel.Text = StringTable.EncodedText281()
        '
        'BannerPanel
        '
        Me.BannerPanel.Controls.Add(Me.WebServiceStatusBox)
        Me.BannerPanel.Controls.Add(Me.BannerLabel)
        Me.BannerPanel.Controls.Add(Me.BannerSeparator)
        Me.BannerPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BannerPanel.Location = New System.Drawing.Point(0, 0)
        Me.BannerPanel.Name = StringTable.ReadText37948Of22()
        Me.BannerPanel.Size = New System.Drawing.Size(427, 44)
        Me.BannerPanel.TabIndex = 74
        '
        'WebServiceStatusBox
        '
        Me.WebServiceStatusBox.Image = My.Resources.WS_Blue
        Me.WebServiceStatusBox.Location = New System.Drawing.Point(386, 2)
        Me.WebServiceStatusBox.Name = StringTable.EncodedText282()
        Me.WebServiceStatusBox.Size = New System.Drawing.Size(40, 40)
        Me.WebServiceStatusBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.WebServiceStatusBox.TabIndex = 1
        Me.WebServiceStatusBox.TabStop = False
        '
        'BannerLabel
        '
        Me.BannerLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BannerLabel.Location = New System.Drawing.Point(6, 6)
        Me.BannerLabel.Name = StringTable.EncodedText002()
        Me.BannerLabel.Size = New System.Drawing.Size(365, 30)
        Me.BannerLabel.TabIndex = 0
        Me.BannerLabel.Text = StringTable.EncodedText283()
        '
        'BannerSeparator
        '
        Me.BannerSeparator.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BannerSeparator.Location = New System.Drawing.Point(0, 40)
        Me.BannerSeparator.Name = StringTable.EncodedText004()
        Me.BannerSeparator.Size = New System.Drawing.Size(427, 4)
        Me.BannerSeparator.TabIndex = 0
        Me.BannerSeparator.TabStop = False
        Me.BannerSeparator.Text = StringTable.ReadText30464Of18()
        '
        'MetadataOptionsComboBox
        '
        Me.MetadataOptionsComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MetadataOptionsComboBox.FormattingEnabled = True
        Me.MetadataOptionsComboBox.Location = New System.Drawing.Point(0, 0)
        Me.MetadataOptionsComboBox.Name = StringTable.EncodedText284()
        Me.MetadataOptionsComboBox.Size = New System.Drawing.Size(238, 21)
        Me.MetadataOptionsComboBox.TabIndex = 75
        '
        'SpecifyPanel
        '
        Me.SpecifyPanel.Controls.Add(Me.SpecifyDatePicker)
        Me.SpecifyPanel.Controls.Add(Me.SpecifyLabel)
        Me.SpecifyPanel.Controls.Add(Me.SpecifyValueTextBox)
        Me.SpecifyPanel.Enabled = False
        Me.SpecifyPanel.Location = New System.Drawing.Point(12, 106)
        Me.SpecifyPanel.Name = StringTable.EncodedText285()
        Me.SpecifyPanel.Size = New System.Drawing.Size(335, 27)
        Me.SpecifyPanel.TabIndex = 2
        '
        'SpecifyDatePicker
        '
        Me.SpecifyDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.SpecifyDatePicker.Location = New System.Drawing.Point(92, 3)
        Me.SpecifyDatePicker.Name = StringTable.ReadText586Of42()
        Me.SpecifyDatePicker.Size = New System.Drawing.Size(240, 21)
        Me.SpecifyDatePicker.TabIndex = 0
        Me.SpecifyDatePicker.Visible = False
        '
        'PropertyPanel
        '
        Me.PropertyPanel.Controls.Add(Me.FieldNameComboBox)
        Me.PropertyPanel.Location = New System.Drawing.Point(105, 50)
        Me.PropertyPanel.Name = StringTable.EncodedText286()
        Me.PropertyPanel.Size = New System.Drawing.Size(238, 21)
        Me.PropertyPanel.TabIndex = 0
        '
        'ValuePanel
        '
        Me.ValuePanel.Controls.Add(Me.MetadataOptionsComboBox)
        Me.ValuePanel.Controls.Add(Me.FieldValueComboBox)
        Me.ValuePanel.Controls.Add(Me.ValueTextBox)
        Me.ValuePanel.Controls.Add(Me.FieldValueDatePicker)
        Me.ValuePanel.Location = New System.Drawing.Point(105, 79)
        Me.ValuePanel.Name = StringTable.TextAt7478Len20()
        Me.ValuePanel.Size = New System.Drawing.Size(238, 21)
        Me.ValuePanel.TabIndex = 1
        '
        'StatusToolTip
        '
        Me.StatusToolTip.IsBalloon = True
        '
        'RefreshButton
        '
        Me.RefreshButton.Image = CType(resources.GetObject(StringTable.EncodedText005()), System.Drawing.Image)
        Me.RefreshButton.Location = New System.Drawing.Point(350, 49)
        Me.RefreshButton.Name = StringTable.EncodedText006()
        Me.RefreshButton.Size = New System.Drawing.Size(29, 23)
        Me.RefreshButton.TabIndex = 75
        Me.RefreshButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RefreshButton.UseVisualStyleBackColor = True
        '
        'FileColumnName
        '
        Me.FileColumnName.HeaderText = StringTable.ReadText1176Of8()
        Me.FileColumnName.Name = StringTable.EncodedText287()
        Me.FileColumnName.ReadOnly = True
        Me.FileColumnName.Width = 160
        '
        'FileDisplayValue
        '
        Me.FileDisplayValue.HeaderText = StringTable.ReadText5112Of10()
        Me.FileDisplayValue.Name = StringTable.EncodedText288()
        Me.FileDisplayValue.ReadOnly = True
        '
        'FileInternalName
        '
        Me.FileInternalName.HeaderText = StringTable.EncodedText289()
        Me.FileInternalName.Name = StringTable.EncodedText289()
        Me.FileInternalName.ReadOnly = True
        Me.FileInternalName.Visible = False
        '
        'FileProcessValue
        '
        Me.FileProcessValue.HeaderText = StringTable.EncodedText290()
        Me.FileProcessValue.Name = StringTable.EncodedText291()
        Me.FileProcessValue.ReadOnly = True
        Me.FileProcessValue.Visible = False
        '
        'FolderColumnName
        '
        Me.FolderColumnName.HeaderText = StringTable.ReadText1176Of8()
        Me.FolderColumnName.Name = StringTable.EncodedText292()
        Me.FolderColumnName.ReadOnly = True
        Me.FolderColumnName.Width = 160
        '
        'FolderDisplayValue
        '
        Me.FolderDisplayValue.HeaderText = StringTable.ReadText5112Of10()
        Me.FolderDisplayValue.Name = StringTable.EncodedText293()
        Me.FolderDisplayValue.ReadOnly = True
        '
        'FolderInternalName
        '
        Me.FolderInternalName.HeaderText = StringTable.EncodedText289()
        Me.FolderInternalName.Name = StringTable.ReadText69788Of52()
        Me.FolderInternalName.ReadOnly = True
        Me.FolderInternalName.Visible = False
        '
        'FolderProcessValue
        '
        Me.FolderProcessValue.HeaderText = StringTable.EncodedText294()
        Me.FolderProcessValue.Name = StringTable.EncodedText295()
        Me.FolderProcessValue.ReadOnly = True
        Me.FolderProcessValue.Visible = False
        '
        'MetadataUpdateForm
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelMetadataButton
        Me.ClientSize = New System.Drawing.Size(427, 495)
        Me.Controls.Add(Me.RefreshButton)
        Me.Controls.Add(Me.BannerPanel)
        Me.Controls.Add(Me.SelectValuesButton)
        Me.Controls.Add(Me.ValueLabel)
        Me.Controls.Add(Me.UpdateColumnLabel)
        Me.Controls.Add(Me.MetadataTabs)
        Me.Controls.Add(Me.CancelMetadataButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.SpecifyPanel)
        Me.Controls.Add(Me.PropertyPanel)
        Me.Controls.Add(Me.ValuePanel)
        Me.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.TextAt3798Len42()
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringTable.EncodedText296()
        Me.MetadataTabs.ResumeLayout(False)
        Me.ItemMetadataTab.ResumeLayout(False)
        Me.ItemMetadataTab.PerformLayout()
        CType(Me.FileMetadataView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OptionsPanel.ResumeLayout(False)
        Me.OptionsPanel.PerformLayout()
        Me.FolderMetadataTab.ResumeLayout(False)
        Me.FolderMetadataTab.PerformLayout()
        CType(Me.FolderMetadataView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BannerPanel.ResumeLayout(False)
        CType(Me.WebServiceStatusBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SpecifyPanel.ResumeLayout(False)
        Me.SpecifyPanel.PerformLayout()
        Me.PropertyPanel.ResumeLayout(False)
        Me.ValuePanel.ResumeLayout(False)
        Me.ValuePanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CancelMetadataButton As System.Windows.Forms.Button
    Friend WithEvents MetadataTabs As System.Windows.Forms.TabControl
    Friend WithEvents ItemMetadataTab As System.Windows.Forms.TabPage
    Friend WithEvents FolderMetadataTab As System.Windows.Forms.TabPage
    Private WithEvents RemoveFileMetadataButton As System.Windows.Forms.Button
    Private WithEvents AssignValueToFileButton As System.Windows.Forms.Button
    Private WithEvents FileMetadataView As System.Windows.Forms.DataGridView
    Private WithEvents RemoveFolderMetadataButton As System.Windows.Forms.Button
    Private WithEvents AssignValueToFolderButton As System.Windows.Forms.Button
    Private WithEvents FolderMetadataView As System.Windows.Forms.DataGridView
    Friend WithEvents SelectValuesButton As System.Windows.Forms.Button
    Friend WithEvents FieldValueDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents FieldValueComboBox As System.Windows.Forms.ComboBox
    Private WithEvents ValueTextBox As System.Windows.Forms.TextBox
    Private WithEvents ValueLabel As System.Windows.Forms.Label
    Private WithEvents UpdateColumnLabel As System.Windows.Forms.Label
    Private WithEvents FieldNameComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SpecifyValueTextBox As System.Windows.Forms.TextBox
    Private WithEvents SpecifyLabel As System.Windows.Forms.Label
    Private WithEvents BannerPanel As System.Windows.Forms.Panel
    Private WithEvents BannerLabel As System.Windows.Forms.Label
    Private WithEvents BannerSeparator As System.Windows.Forms.GroupBox
    Friend WithEvents MetadataOptionsComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SpecifyPanel As System.Windows.Forms.Panel
    Friend WithEvents SpecifyDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents CreateNewVersionLabel As System.Windows.Forms.Label
    Friend WithEvents VersionYesOption As System.Windows.Forms.RadioButton
    Friend WithEvents VersionNoOption As System.Windows.Forms.RadioButton
    Friend WithEvents PropertyPanel As System.Windows.Forms.Panel
    Friend WithEvents ValuePanel As System.Windows.Forms.Panel
    Friend WithEvents UpdateAllFoldersOption As System.Windows.Forms.RadioButton
    Friend WithEvents UpdateTopFolderOption As System.Windows.Forms.RadioButton
    Friend WithEvents UpdateTopItemsOption As System.Windows.Forms.RadioButton
    Friend WithEvents UpdateAllItemsOption As System.Windows.Forms.RadioButton
    Friend WithEvents OptionsPanel As System.Windows.Forms.Panel
    Friend WithEvents StatusToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents WebServiceStatusBox As System.Windows.Forms.PictureBox
    Friend WithEvents RefreshButton As System.Windows.Forms.Button
    Friend WithEvents FileColumnName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FileDisplayValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FileInternalName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FileProcessValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FolderColumnName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FolderDisplayValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FolderInternalName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FolderProcessValue As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
