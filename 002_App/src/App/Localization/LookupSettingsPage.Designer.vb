Namespace App.Localization
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class LookupSettingsPage
        Inherits Wizard.WizardPageBase

        'Component overrides dispose to clean up the component list.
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
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LookupSettingsPage))
            Me.FileDialog = New System.Windows.Forms.OpenFileDialog
            Me.SheetPanel = New System.Windows.Forms.Panel
            Me.AddSheetButton = New System.Windows.Forms.Button
            Me.SheetComboBox = New System.Windows.Forms.ComboBox
            Me.SheetLabel = New System.Windows.Forms.Label
            Me.ButtonPanel = New System.Windows.Forms.Panel
            Me.CountLabel = New System.Windows.Forms.Label
            Me.ClearButton = New System.Windows.Forms.Button
            Me.DetailsButton = New System.Windows.Forms.Button
            Me.OptionsGroup = New System.Windows.Forms.GroupBox
            Me.TopPanel = New System.Windows.Forms.Panel
            Me.FileLabel = New System.Windows.Forms.Label
            Me.FilePathTextBox = New System.Windows.Forms.TextBox
            Me.FilePanel = New System.Windows.Forms.Panel
            Me.MenuButton = New System.Windows.Forms.Button
            Me.BrowseButton = New System.Windows.Forms.Button
            Me.BatchPanel = New System.Windows.Forms.Panel
            Me.BatchCheckBox = New System.Windows.Forms.CheckBox
            Me.ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.OpenTemplateItem = New System.Windows.Forms.ToolStripMenuItem
            Me.SaveTemplateItem = New System.Windows.Forms.ToolStripMenuItem
            Me.ActionPanel = New System.Windows.Forms.Panel
            Me.ErrorCountBox = New System.Windows.Forms.ComboBox
            Me.ErrorCountLabel = New System.Windows.Forms.Label
            Me.ContinueOnWarningCheckBox = New System.Windows.Forms.CheckBox
            Me.ContinueWarningLabel = New System.Windows.Forms.Label
            Me.ReferenceLabel = New System.Windows.Forms.Label
            Me.ReferenceColumnComboBox = New System.Windows.Forms.ComboBox
            Me.ReferenceHintLabel = New System.Windows.Forms.Label
            Me.ActionLabel = New System.Windows.Forms.Label
            Me.ActionOptionsPanel = New System.Windows.Forms.Panel
            Me.ReferenceActionRadio = New System.Windows.Forms.RadioButton
            Me.UpdateActionRadio = New System.Windows.Forms.RadioButton
            Me.ActionColumnBox = New System.Windows.Forms.ComboBox
            Me.MixedActionRadio = New System.Windows.Forms.RadioButton
            Me.DeleteActionRadio = New System.Windows.Forms.RadioButton
            Me.SkipActionRadio = New System.Windows.Forms.RadioButton
            Me.SheetPanel.SuspendLayout()
            Me.ButtonPanel.SuspendLayout()
            Me.TopPanel.SuspendLayout()
            Me.FilePanel.SuspendLayout()
            Me.BatchPanel.SuspendLayout()
            Me.ContextMenu.SuspendLayout()
            Me.ActionPanel.SuspendLayout()
            Me.ActionOptionsPanel.SuspendLayout()
            Me.SuspendLayout()
            '
            'FileDialog
            '
            Me.FileDialog.Filter = StringTable.TextAt45544Len186()
            Me.FileDialog.Title = StringTable.TextAt53856Len126()
            '
            'SheetPanel
            '
            Me.SheetPanel.Controls.Add(Me.AddSheetButton)
            Me.SheetPanel.Controls.Add(Me.SheetComboBox)
            Me.SheetPanel.Controls.Add(Me.SheetLabel)
            Me.SheetPanel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.SheetPanel.Enabled = False
            Me.SheetPanel.Location = New System.Drawing.Point(0, 0)
            Me.SheetPanel.Name = StringTable.TextAt40578Len28()
            Me.SheetPanel.Size = New System.Drawing.Size(477, 30)
            Me.SheetPanel.TabIndex = 0
            '
            'AddSheetButton
            '
            Me.AddSheetButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.AddSheetButton.Enabled = False
            Me.AddSheetButton.Location = New System.Drawing.Point(445, 2)
            Me.AddSheetButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
            Me.AddSheetButton.Name = StringTable.TextAt51278Len34()
            Me.AddSheetButton.Size = New System.Drawing.Size(27, 24)
            Me.AddSheetButton.TabIndex = 4
            Me.AddSheetButton.Text = StringTable.TextAt4596Len6()
            Me.AddSheetButton.UseVisualStyleBackColor = True
            '
            'SheetComboBox
            '
            Me.SheetComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.SheetComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.SheetComboBox.FormattingEnabled = True
            Me.SheetComboBox.Location = New System.Drawing.Point(111, 3)
            Me.SheetComboBox.Name = StringTable.TextAt39812Len24()
            Me.SheetComboBox.Size = New System.Drawing.Size(328, 21)
            Me.SheetComboBox.TabIndex = 1
            '
            'SheetLabel
            '
            Me.SheetLabel.AutoSize = True
            Me.SheetLabel.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.SheetLabel.Location = New System.Drawing.Point(3, 6)
            Me.SheetLabel.Name = StringTable.TextAt39530Len24()
            Me.SheetLabel.Size = New System.Drawing.Size(102, 13)
            Me.SheetLabel.TabIndex = 0
            Me.SheetLabel.Text = StringTable.TextAt39260Len36()
            '
            'ButtonPanel
            '
            Me.ButtonPanel.Controls.Add(Me.CountLabel)
            Me.ButtonPanel.Controls.Add(Me.ClearButton)
            Me.ButtonPanel.Controls.Add(Me.DetailsButton)
            Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Right
            Me.ButtonPanel.Location = New System.Drawing.Point(477, 0)
            Me.ButtonPanel.Name = StringTable.TextAt38678Len24()
            Me.ButtonPanel.Size = New System.Drawing.Size(166, 30)
            Me.ButtonPanel.TabIndex = 1
            '
            'CountLabel
            '
            Me.CountLabel.AutoSize = True
            Me.CountLabel.Location = New System.Drawing.Point(165, 8)
            Me.CountLabel.Name = StringTable.TextAt1184Len22()
            Me.CountLabel.Size = New System.Drawing.Size(0, 13)
            Me.CountLabel.TabIndex = 6
            '
            'ClearButton
            '
            Me.ClearButton.Enabled = False
            Me.ClearButton.Location = New System.Drawing.Point(84, 3)
            Me.ClearButton.Name = StringTable.TextAt49304Len16()
            Me.ClearButton.Size = New System.Drawing.Size(75, 23)
            Me.ClearButton.TabIndex = 3
            Me.ClearButton.Text = StringTable.TextAt60200Len12()
            Me.ClearButton.UseVisualStyleBackColor = True
            '
            'DetailsButton
            '
            Me.DetailsButton.Enabled = False
            Me.DetailsButton.Location = New System.Drawing.Point(3, 3)
            Me.DetailsButton.Name = StringTable.TextAt48618Len48()
            Me.DetailsButton.Size = New System.Drawing.Size(75, 23)
            Me.DetailsButton.TabIndex = 0
            Me.DetailsButton.Text = StringTable.TextAt37150Len16()
            Me.DetailsButton.UseVisualStyleBackColor = True
            '
            'OptionsGroup
            '
            Me.OptionsGroup.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.OptionsGroup.Location = New System.Drawing.Point(0, 30)
            Me.OptionsGroup.Name = StringTable.TextAt36954Len32()
            Me.OptionsGroup.Size = New System.Drawing.Size(643, 2)
            Me.OptionsGroup.TabIndex = 9
            Me.OptionsGroup.TabStop = False
            Me.OptionsGroup.Visible = False
            '
            'TopPanel
            '
            Me.TopPanel.Controls.Add(Me.SheetPanel)
            Me.TopPanel.Controls.Add(Me.ButtonPanel)
            Me.TopPanel.Controls.Add(Me.OptionsGroup)
            Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
            Me.TopPanel.Location = New System.Drawing.Point(0, 45)
            Me.TopPanel.Name = StringTable.TextAt18270Len22()
            Me.TopPanel.Size = New System.Drawing.Size(643, 32)
            Me.TopPanel.TabIndex = 2
            '
            'FileLabel
            '
            Me.FileLabel.AutoSize = True
            Me.FileLabel.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.FileLabel.Location = New System.Drawing.Point(3, 6)
            Me.FileLabel.Name = StringTable.TextAt36518Len22()
            Me.FileLabel.Size = New System.Drawing.Size(90, 13)
            Me.FileLabel.TabIndex = 0
            Me.FileLabel.Text = StringTable.TextAt36286Len34()
            '
            'FilePathTextBox
            '
            Me.FilePathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.FilePathTextBox.BackColor = System.Drawing.SystemColors.Window
            Me.FilePathTextBox.Location = New System.Drawing.Point(111, 3)
            Me.FilePathTextBox.Name = StringTable.TextAt35892Len22()
            Me.FilePathTextBox.ReadOnly = True
            Me.FilePathTextBox.Size = New System.Drawing.Size(451, 21)
            Me.FilePathTextBox.TabIndex = 1
            '
            'FilePanel
            '
            Me.FilePanel.Controls.Add(Me.MenuButton)
            Me.FilePanel.Controls.Add(Me.FileLabel)
            Me.FilePanel.Controls.Add(Me.FilePathTextBox)
            Me.FilePanel.Controls.Add(Me.BrowseButton)
            Me.FilePanel.Dock = System.Windows.Forms.DockStyle.Top
            Me.FilePanel.Location = New System.Drawing.Point(0, 0)
            Me.FilePanel.Name = StringTable.TextAt35400Len26()
            Me.FilePanel.Size = New System.Drawing.Size(643, 27)
            Me.FilePanel.TabIndex = 0
            '
            'MenuButton
            '
            Me.MenuButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.MenuButton.Image = CType(resources.GetObject(StringTable.TextAt34664Len60()), System.Drawing.Image)
            Me.MenuButton.Location = New System.Drawing.Point(600, 2)
            Me.MenuButton.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
            Me.MenuButton.Name = StringTable.TextAt34068Len48()
            Me.MenuButton.Size = New System.Drawing.Size(35, 24)
            Me.MenuButton.TabIndex = 6
            Me.MenuButton.UseVisualStyleBackColor = True
            '
            'BrowseButton
            '
            Me.BrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.BrowseButton.Location = New System.Drawing.Point(568, 3)
            Me.BrowseButton.Name = StringTable.TextAt43522Len18()
            Me.BrowseButton.Size = New System.Drawing.Size(27, 23)
            Me.BrowseButton.TabIndex = 2
            Me.BrowseButton.Text = StringTable.TextAt4596Len6()
            Me.BrowseButton.UseVisualStyleBackColor = True
            '
            'BatchPanel
            '
            Me.BatchPanel.Controls.Add(Me.BatchCheckBox)
            Me.BatchPanel.Dock = System.Windows.Forms.DockStyle.Top
            Me.BatchPanel.Location = New System.Drawing.Point(0, 27)
            Me.BatchPanel.Name = StringTable.TextAt32374Len20()
            Me.BatchPanel.Size = New System.Drawing.Size(643, 18)
            Me.BatchPanel.TabIndex = 1
            Me.BatchPanel.Visible = False
            '
            'BatchCheckBox
            '
            Me.BatchCheckBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Me.BatchCheckBox.AutoSize = True
            Me.BatchCheckBox.Location = New System.Drawing.Point(111, 1)
            Me.BatchCheckBox.Name = StringTable.TextAt3676Len60()
            Me.BatchCheckBox.Size = New System.Drawing.Size(215, 17)
            Me.BatchCheckBox.TabIndex = 50
            Me.BatchCheckBox.Text = StringTable.TextAt31450Len82()
            Me.BatchCheckBox.UseVisualStyleBackColor = True
            Me.BatchCheckBox.Visible = False
            '
            'ContextMenu
            '
            Me.ContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenTemplateItem, Me.SaveTemplateItem})
            Me.ContextMenu.Name = StringTable.TextAt30046Len34()
            Me.ContextMenu.Size = New System.Drawing.Size(111, 48)
            '
            'OpenTemplateItem
            '
            Me.OpenTemplateItem.Name = StringTable.TextAt29666Len40()
            Me.OpenTemplateItem.Size = New System.Drawing.Size(110, 22)
            Me.OpenTemplateItem.Text = StringTable.TextAt28506Len6()
            '
            'SaveTemplateItem
            '
            Me.SaveTemplateItem.Name = StringTable.TextAt28396Len44()
            Me.SaveTemplateItem.Size = New System.Drawing.Size(110, 22)
            Me.SaveTemplateItem.Text = StringTable.TextAt7240Len10()
            '
            'ActionPanel
            '
            Me.ActionPanel.Controls.Add(Me.ErrorCountBox)
            Me.ActionPanel.Controls.Add(Me.ErrorCountLabel)
            Me.ActionPanel.Controls.Add(Me.ContinueOnWarningCheckBox)
            Me.ActionPanel.Controls.Add(Me.ContinueWarningLabel)
            Me.ActionPanel.Controls.Add(Me.ReferenceLabel)
            Me.ActionPanel.Controls.Add(Me.ReferenceColumnComboBox)
            Me.ActionPanel.Controls.Add(Me.ReferenceHintLabel)
            Me.ActionPanel.Controls.Add(Me.ActionLabel)
            Me.ActionPanel.Controls.Add(Me.ActionOptionsPanel)
            Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.ActionPanel.Location = New System.Drawing.Point(0, 77)
            Me.ActionPanel.Name = StringTable.TextAt72316Len14()
            Me.ActionPanel.Size = New System.Drawing.Size(643, 231)
            Me.ActionPanel.TabIndex = 3
            '
            'ErrorCountBox
            '
            Me.ErrorCountBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.ErrorCountBox.FormattingEnabled = True
            Me.ErrorCountBox.Items.AddRange(New Object() {StringTable.TextAt12386Len10(), StringTable.TextAt27452Len14()})
            Me.ErrorCountBox.Location = New System.Drawing.Point(448, 205)
            Me.ErrorCountBox.Name = StringTable.TextAt27194Len38()
            Me.ErrorCountBox.Size = New System.Drawing.Size(136, 21)
            Me.ErrorCountBox.TabIndex = 70
            '
            'ErrorCountLabel
            '
            Me.ErrorCountLabel.AutoSize = True
            Me.ErrorCountLabel.Location = New System.Drawing.Point(111, 208)
            Me.ErrorCountLabel.Name = StringTable.TextAt26358Len20()
            Me.ErrorCountLabel.Size = New System.Drawing.Size(331, 13)
            Me.ErrorCountLabel.TabIndex = 69
            Me.ErrorCountLabel.Text = StringTable.TextAt26148Len146()
            '
            'ContinueOnWarningCheckBox
            '
            Me.ContinueOnWarningCheckBox.AutoSize = True
            Me.ContinueOnWarningCheckBox.Location = New System.Drawing.Point(114, 179)
            Me.ContinueOnWarningCheckBox.Name = StringTable.TextAt23728Len38()
            Me.ContinueOnWarningCheckBox.Size = New System.Drawing.Size(388, 17)
            Me.ContinueOnWarningCheckBox.TabIndex = 68
            Me.ContinueOnWarningCheckBox.Text = StringTable.TextAt23118Len148()
            Me.ContinueOnWarningCheckBox.UseVisualStyleBackColor = True
            '
            'ContinueWarningLabel
            '
            Me.ContinueWarningLabel.AutoSize = True
            Me.ContinueWarningLabel.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.ContinueWarningLabel.Location = New System.Drawing.Point(3, 179)
            Me.ContinueWarningLabel.Name = StringTable.TextAt11062Len12()
            Me.ContinueWarningLabel.Size = New System.Drawing.Size(95, 13)
            Me.ContinueWarningLabel.TabIndex = 62
            Me.ContinueWarningLabel.Text = StringTable.TextAt20606Len38()
            '
            'ReferenceLabel
            '
            Me.ReferenceLabel.AutoSize = True
            Me.ReferenceLabel.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.ReferenceLabel.Location = New System.Drawing.Point(3, 132)
            Me.ReferenceLabel.Name = StringTable.TextAt26308Len12()
            Me.ReferenceLabel.Size = New System.Drawing.Size(99, 13)
            Me.ReferenceLabel.TabIndex = 22
            Me.ReferenceLabel.Text = StringTable.TextAt20322Len34()
            '
            'ReferenceColumnComboBox
            '
            Me.ReferenceColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.ReferenceColumnComboBox.FormattingEnabled = True
            Me.ReferenceColumnComboBox.Location = New System.Drawing.Point(114, 129)
            Me.ReferenceColumnComboBox.Name = StringTable.TextAt30712Len34()
            Me.ReferenceColumnComboBox.Size = New System.Drawing.Size(207, 21)
            Me.ReferenceColumnComboBox.TabIndex = 21
            '
            'ReferenceHintLabel
            '
            Me.ReferenceHintLabel.AutoSize = True
            Me.ReferenceHintLabel.Location = New System.Drawing.Point(111, 153)
            Me.ReferenceHintLabel.Name = StringTable.TextAt18950Len28()
            Me.ReferenceHintLabel.Size = New System.Drawing.Size(256, 13)
            Me.ReferenceHintLabel.TabIndex = 20
            Me.ReferenceHintLabel.Text = StringTable.TextAt18316Len108()
            '
            'ActionLabel
            '
            Me.ActionLabel.AutoSize = True
            Me.ActionLabel.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.ActionLabel.Location = New System.Drawing.Point(3, 5)
            Me.ActionLabel.Name = StringTable.TextAt3840Len12()
            Me.ActionLabel.Size = New System.Drawing.Size(99, 13)
            Me.ActionLabel.TabIndex = 17
            Me.ActionLabel.Text = StringTable.TextAt16694Len38()
            '
            'ActionOptionsPanel
            '
            Me.ActionOptionsPanel.Controls.Add(Me.ReferenceActionRadio)
            Me.ActionOptionsPanel.Controls.Add(Me.UpdateActionRadio)
            Me.ActionOptionsPanel.Controls.Add(Me.ActionColumnBox)
            Me.ActionOptionsPanel.Controls.Add(Me.MixedActionRadio)
            Me.ActionOptionsPanel.Controls.Add(Me.DeleteActionRadio)
            Me.ActionOptionsPanel.Controls.Add(Me.SkipActionRadio)
            Me.ActionOptionsPanel.Location = New System.Drawing.Point(111, 4)
            Me.ActionOptionsPanel.Name = StringTable.TextAt26538Len12()
            Me.ActionOptionsPanel.Size = New System.Drawing.Size(503, 117)
            Me.ActionOptionsPanel.TabIndex = 15
            '
            'ReferenceActionRadio
            '
            Me.ReferenceActionRadio.AutoSize = True
            Me.ReferenceActionRadio.Location = New System.Drawing.Point(3, 2)
            Me.ReferenceActionRadio.Name = StringTable.TextAt16044Len30()
            Me.ReferenceActionRadio.Size = New System.Drawing.Size(125, 17)
            Me.ReferenceActionRadio.TabIndex = 5
            Me.ReferenceActionRadio.TabStop = True
            Me.ReferenceActionRadio.Text = StringTable.TextAt15536Len42()
            Me.ReferenceActionRadio.UseVisualStyleBackColor = True
            '
            'UpdateActionRadio
            '
            Me.UpdateActionRadio.AutoSize = True
            Me.UpdateActionRadio.Location = New System.Drawing.Point(3, 25)
            Me.UpdateActionRadio.Name = StringTable.TextAt15068Len24()
            Me.UpdateActionRadio.Size = New System.Drawing.Size(144, 17)
            Me.UpdateActionRadio.TabIndex = 4
            Me.UpdateActionRadio.TabStop = True
            Me.UpdateActionRadio.Text = StringTable.TextAt14758Len52()
            Me.UpdateActionRadio.UseVisualStyleBackColor = True
            '
            'ActionColumnBox
            '
            Me.ActionColumnBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.ActionColumnBox.Enabled = False
            Me.ActionColumnBox.FormattingEnabled = True
            Me.ActionColumnBox.Location = New System.Drawing.Point(266, 93)
            Me.ActionColumnBox.Name = StringTable.ReadText13758Of28()
            Me.ActionColumnBox.Size = New System.Drawing.Size(207, 21)
            Me.ActionColumnBox.TabIndex = 3
            '
            'MixedActionRadio
            '
            Me.MixedActionRadio.AutoSize = True
            Me.MixedActionRadio.Location = New System.Drawing.Point(3, 94)
            Me.MixedActionRadio.Name = StringTable.ReadText13390Of34()
            Me.MixedActionRadio.Size = New System.Drawing.Size(233, 17)
            Me.MixedActionRadio.TabIndex = 2
            Me.MixedActionRadio.TabStop = True
            Me.MixedActionRadio.Text = StringTable.ReadText12754Of90()
            Me.MixedActionRadio.UseVisualStyleBackColor = True
            '
            'DeleteActionRadio
            '
            Me.DeleteActionRadio.AutoSize = True
            Me.DeleteActionRadio.Location = New System.Drawing.Point(3, 71)
            Me.DeleteActionRadio.Name = StringTable.ReadText11336Of24()
            Me.DeleteActionRadio.Size = New System.Drawing.Size(100, 17)
            Me.DeleteActionRadio.TabIndex = 1
            Me.DeleteActionRadio.TabStop = True
            Me.DeleteActionRadio.Text = StringTable.ReadText10854Of34()
            Me.DeleteActionRadio.UseVisualStyleBackColor = True
            '
            'SkipActionRadio
            '
            Me.SkipActionRadio.AutoSize = True
            Me.SkipActionRadio.Checked = True
            Me.SkipActionRadio.Location = New System.Drawing.Point(3, 48)
            Me.SkipActionRadio.Name = StringTable.ReadText10230Of40()
            Me.SkipActionRadio.Size = New System.Drawing.Size(145, 17)
            Me.SkipActionRadio.TabIndex = 0
            Me.SkipActionRadio.TabStop = True
            Me.SkipActionRadio.Text = StringTable.ReadText9650Of52()
            Me.SkipActionRadio.UseVisualStyleBackColor = True
            '
            'LookupSettingsPage
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.ActionPanel)
            Me.Controls.Add(Me.TopPanel)
            Me.Controls.Add(Me.BatchPanel)
            Me.Controls.Add(Me.FilePanel)
            Me.Description = resources.GetString(StringTable.ReadText30482Of34())
            Me.Name = StringTable.TextAt8030Len28()
            Me.Size = New System.Drawing.Size(643, 308)
            Me.Title = StringTable.ReadText12574Of36()
            Me.SheetPanel.ResumeLayout(False)
            Me.SheetPanel.PerformLayout()
            Me.ButtonPanel.ResumeLayout(False)
            Me.ButtonPanel.PerformLayout()
            Me.TopPanel.ResumeLayout(False)
            Me.FilePanel.ResumeLayout(False)
            Me.FilePanel.PerformLayout()
            Me.BatchPanel.ResumeLayout(False)
            Me.BatchPanel.PerformLayout()
            Me.ContextMenu.ResumeLayout(False)
            Me.ActionPanel.ResumeLayout(False)
            Me.ActionPanel.PerformLayout()
            Me.ActionOptionsPanel.ResumeLayout(False)
            Me.ActionOptionsPanel.PerformLayout()
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents FileDialog As System.Windows.Forms.OpenFileDialog
        Friend WithEvents SheetPanel As System.Windows.Forms.Panel
        Friend WithEvents SheetComboBox As System.Windows.Forms.ComboBox
        Friend WithEvents SheetLabel As System.Windows.Forms.Label
        Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
        Friend WithEvents CountLabel As System.Windows.Forms.Label
        Friend WithEvents ClearButton As System.Windows.Forms.Button
        Friend WithEvents DetailsButton As System.Windows.Forms.Button
        Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
        Friend WithEvents TopPanel As System.Windows.Forms.Panel
        Friend WithEvents FileLabel As System.Windows.Forms.Label
        Friend WithEvents FilePathTextBox As System.Windows.Forms.TextBox
        Friend WithEvents FilePanel As System.Windows.Forms.Panel
        Friend WithEvents BrowseButton As System.Windows.Forms.Button
        Friend WithEvents BatchPanel As System.Windows.Forms.Panel
        Friend WithEvents BatchCheckBox As System.Windows.Forms.CheckBox
        Friend WithEvents MenuButton As System.Windows.Forms.Button
        Friend Shadows WithEvents ContextMenu As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents OpenTemplateItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SaveTemplateItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents AddSheetButton As System.Windows.Forms.Button
        Friend WithEvents ActionPanel As System.Windows.Forms.Panel
        Friend WithEvents ReferenceLabel As System.Windows.Forms.Label
        Friend WithEvents ReferenceColumnComboBox As System.Windows.Forms.ComboBox
        Friend WithEvents ReferenceHintLabel As System.Windows.Forms.Label
        Friend WithEvents ActionLabel As System.Windows.Forms.Label
        Friend WithEvents ActionOptionsPanel As System.Windows.Forms.Panel
        Friend WithEvents ReferenceActionRadio As System.Windows.Forms.RadioButton
        Friend WithEvents UpdateActionRadio As System.Windows.Forms.RadioButton
        Friend WithEvents ActionColumnBox As System.Windows.Forms.ComboBox
        Friend WithEvents MixedActionRadio As System.Windows.Forms.RadioButton
        Friend WithEvents DeleteActionRadio As System.Windows.Forms.RadioButton
        Friend WithEvents SkipActionRadio As System.Windows.Forms.RadioButton
        Friend WithEvents ContinueWarningLabel As System.Windows.Forms.Label
        Friend WithEvents ContinueOnWarningCheckBox As System.Windows.Forms.CheckBox
        Friend WithEvents ErrorCountBox As System.Windows.Forms.ComboBox
        Friend WithEvents ErrorCountLabel As System.Windows.Forms.Label
    End Class
End Namespace
