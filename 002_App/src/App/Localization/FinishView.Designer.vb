Namespace App.Localization
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FinishView
    Inherits Wizard.WizardPageBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FinishView))
        Me.SeparatorGroupBox = New System.Windows.Forms.GroupBox
        Me.RuleList = New System.Windows.Forms.ListBox
        Me.RulesLabel = New System.Windows.Forms.Label
        Me.ClearButton = New System.Windows.Forms.Button
        Me.ButtonImages = New System.Windows.Forms.ImageList(Me.components)
        Me.RemoveRuleButton = New System.Windows.Forms.Button
        Me.RemoveSuffixButton = New System.Windows.Forms.Button
        Me.RemovePrefixButton = New System.Windows.Forms.Button
        Me.RuleHintLabel = New System.Windows.Forms.Label
        Me.AddSuffixButton = New System.Windows.Forms.Button
        Me.AddPrefixButton = New System.Windows.Forms.Button
        Me.AddRuleButton = New System.Windows.Forms.Button
        Me.ReplaceRuleButton = New System.Windows.Forms.Button
        Me.FieldComboBox = New System.Windows.Forms.ComboBox
        Me.OperatorComboBox = New System.Windows.Forms.ComboBox
        Me.ApplyAllRadio = New System.Windows.Forms.RadioButton
        Me.ApplyConditionRadio = New System.Windows.Forms.RadioButton
        Me.ImportIfSatisfiedRadio = New System.Windows.Forms.RadioButton
        Me.ValueLabel = New System.Windows.Forms.Label
        Me.ConditionPanel = New System.Windows.Forms.Panel
        Me.SubRuleButton = New System.Windows.Forms.Button
        Me.ValuePanel = New System.Windows.Forms.Panel
        Me.ValueComboBox = New System.Windows.Forms.ComboBox
        Me.ValueTextBox = New System.Windows.Forms.TextBox
        Me.ValueDatePicker = New System.Windows.Forms.DateTimePicker
        Me.ImportModePanel = New System.Windows.Forms.Panel
        Me.ImportIfNotSatisfiedRadio = New System.Windows.Forms.RadioButton
        Dim OperatorCaptionLabel As System.Windows.Forms.Label
        Dim FieldCaptionLabel As System.Windows.Forms.Label
        OperatorCaptionLabel = New System.Windows.Forms.Label
        FieldCaptionLabel = New System.Windows.Forms.Label
        Me.ConditionPanel.SuspendLayout()
        Me.ValuePanel.SuspendLayout()
        Me.ImportModePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'OperatorCaptionLabel
        '
        OperatorCaptionLabel.AutoSize = True
        OperatorCaptionLabel.Location = New System.Drawing.Point(229, 9)
        OperatorCaptionLabel.Name = StringTable.TextAt43510Len12()
        OperatorCaptionLabel.Size = New System.Drawing.Size(51, 13)
        OperatorCaptionLabel.TabIndex = 2
        OperatorCaptionLabel.Text = StringTable.TextAt25472Len18()
        '
        'FieldCaptionLabel
        '
        FieldCaptionLabel.AutoSize = True
        FieldCaptionLabel.Location = New System.Drawing.Point(3, 9)
        FieldCaptionLabel.Name = StringTable.TextAt3840Len12()
        FieldCaptionLabel.Size = New System.Drawing.Size(59, 13)
        FieldCaptionLabel.TabIndex = 0
        FieldCaptionLabel.Text = StringTable.TextAt61660Len22()
        '
        'SeparatorGroupBox
        '
        Me.SeparatorGroupBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SeparatorGroupBox.Location = New System.Drawing.Point(5, 1)
        Me.SeparatorGroupBox.Name = StringTable.TextAt12426Len52()
        Me.SeparatorGroupBox.Size = New System.Drawing.Size(626, 3)
        Me.SeparatorGroupBox.TabIndex = 56
        Me.SeparatorGroupBox.TabStop = False
        '
        'RuleList
        '
        Me.RuleList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RuleList.FormattingEnabled = True
        Me.RuleList.IntegralHeight = False
        Me.RuleList.Location = New System.Drawing.Point(5, 98)
        Me.RuleList.Name = StringTable.TextAt11632Len18()
        Me.RuleList.Size = New System.Drawing.Size(626, 152)
        Me.RuleList.TabIndex = 55
        '
        'RulesLabel
        '
        Me.RulesLabel.AutoSize = True
        Me.RulesLabel.Location = New System.Drawing.Point(3, 84)
        Me.RulesLabel.Name = StringTable.TextAt11062Len12()
        Me.RulesLabel.Size = New System.Drawing.Size(61, 13)
        Me.RulesLabel.TabIndex = 54
        Me.RulesLabel.Text = StringTable.TextAt10962Len22()
        Me.RulesLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ClearButton
        '
        Me.ClearButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClearButton.ImageIndex = 5
        Me.ClearButton.ImageList = Me.ButtonImages
        Me.ClearButton.Location = New System.Drawing.Point(600, 72)
        Me.ClearButton.Name = StringTable.TextAt10620Len28()
        Me.ClearButton.Size = New System.Drawing.Size(32, 23)
        Me.ClearButton.TabIndex = 53
        Me.ClearButton.UseVisualStyleBackColor = True
        '
        'ButtonImages
        '
        Me.ButtonImages.ImageStream = CType(resources.GetObject(StringTable.TextAt22138Len70()), System.Windows.Forms.ImageListStreamer)
        Me.ButtonImages.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ButtonImages.Images.SetKeyName(0, StringTable.TextAt18920Len30())
        Me.ButtonImages.Images.SetKeyName(1, StringTable.TextAt19628Len32())
        Me.ButtonImages.Images.SetKeyName(2, StringTable.TextAt19626Len34())
        Me.ButtonImages.Images.SetKeyName(3, StringTable.TextAt53004Len20())
        Me.ButtonImages.Images.SetKeyName(4, StringTable.TextAt18918Len32())
        Me.ButtonImages.Images.SetKeyName(5, StringTable.TextAt18292Len24())
        '
        'RemoveRuleButton
        '
        Me.RemoveRuleButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RemoveRuleButton.ImageIndex = 3
        Me.RemoveRuleButton.ImageList = Me.ButtonImages
        Me.RemoveRuleButton.Location = New System.Drawing.Point(569, 72)
        Me.RemoveRuleButton.Name = StringTable.TextAt10056Len32()
        Me.RemoveRuleButton.Size = New System.Drawing.Size(32, 23)
        Me.RemoveRuleButton.TabIndex = 52
        Me.RemoveRuleButton.UseVisualStyleBackColor = True
        '
        'RemoveSuffixButton
        '
        Me.RemoveSuffixButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RemoveSuffixButton.ImageIndex = 2
        Me.RemoveSuffixButton.ImageList = Me.ButtonImages
        Me.RemoveSuffixButton.Location = New System.Drawing.Point(538, 72)
        Me.RemoveSuffixButton.Name = StringTable.TextAt9548Len48()
        Me.RemoveSuffixButton.Size = New System.Drawing.Size(32, 23)
        Me.RemoveSuffixButton.TabIndex = 51
        Me.RemoveSuffixButton.UseVisualStyleBackColor = True
        '
        'RemovePrefixButton
        '
        Me.RemovePrefixButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RemovePrefixButton.ImageIndex = 4
        Me.RemovePrefixButton.ImageList = Me.ButtonImages
        Me.RemovePrefixButton.Location = New System.Drawing.Point(507, 72)
        Me.RemovePrefixButton.Name = StringTable.TextAt8732Len46()
        Me.RemovePrefixButton.Size = New System.Drawing.Size(32, 23)
        Me.RemovePrefixButton.TabIndex = 50
        Me.RemovePrefixButton.UseVisualStyleBackColor = True
        '
        'RuleHintLabel
        '
        Me.RuleHintLabel.AutoSize = True
        Me.RuleHintLabel.Location = New System.Drawing.Point(4, 5)
        Me.RuleHintLabel.Name = StringTable.TextAt16002Len22()
        Me.RuleHintLabel.Size = New System.Drawing.Size(335, 13)
        Me.RuleHintLabel.TabIndex = 24
        Me.RuleHintLabel.Text = StringTable.TextAt61334Len144()
        '
        'AddSuffixButton
        '
        Me.AddSuffixButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddSuffixButton.ImageIndex = 1
        Me.AddSuffixButton.ImageList = Me.ButtonImages
        Me.AddSuffixButton.Location = New System.Drawing.Point(476, 72)
        Me.AddSuffixButton.Name = StringTable.TextAt9560Len36()
        Me.AddSuffixButton.Size = New System.Drawing.Size(32, 23)
        Me.AddSuffixButton.TabIndex = 49
        Me.AddSuffixButton.UseVisualStyleBackColor = True
        '
        'AddPrefixButton
        '
        Me.AddPrefixButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddPrefixButton.ImageIndex = 0
        Me.AddPrefixButton.ImageList = Me.ButtonImages
        Me.AddPrefixButton.Location = New System.Drawing.Point(445, 72)
        Me.AddPrefixButton.Name = StringTable.TextAt8744Len34()
        Me.AddPrefixButton.Size = New System.Drawing.Size(32, 23)
        Me.AddPrefixButton.TabIndex = 48
        Me.AddPrefixButton.UseVisualStyleBackColor = True
        '
        'AddRuleButton
        '
        Me.AddRuleButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddRuleButton.Location = New System.Drawing.Point(341, 48)
        Me.AddRuleButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.AddRuleButton.Name = StringTable.TextAt24808Len32()
        Me.AddRuleButton.Size = New System.Drawing.Size(291, 23)
        Me.AddRuleButton.TabIndex = 47
        Me.AddRuleButton.Text = StringTable.TextAt57894Len30()
        Me.AddRuleButton.UseVisualStyleBackColor = True
        '
        'ReplaceRuleButton
        '
        Me.ReplaceRuleButton.Location = New System.Drawing.Point(6, 48)
        Me.ReplaceRuleButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ReplaceRuleButton.Name = StringTable.TextAt23658Len34()
        Me.ReplaceRuleButton.Size = New System.Drawing.Size(221, 23)
        Me.ReplaceRuleButton.TabIndex = 46
        Me.ReplaceRuleButton.Text = StringTable.TextAt23048Len28()
        Me.ReplaceRuleButton.UseVisualStyleBackColor = True
        '
        'FieldComboBox
        '
        Me.FieldComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldComboBox.FormattingEnabled = True
        Me.FieldComboBox.Location = New System.Drawing.Point(6, 25)
        Me.FieldComboBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.FieldComboBox.Name = StringTable.TextAt41462Len20()
        Me.FieldComboBox.Size = New System.Drawing.Size(221, 21)
        Me.FieldComboBox.Sorted = True
        Me.FieldComboBox.TabIndex = 1
        '
        'OperatorComboBox
        '
        Me.OperatorComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OperatorComboBox.FormattingEnabled = True
        Me.OperatorComboBox.Location = New System.Drawing.Point(232, 25)
        Me.OperatorComboBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.OperatorComboBox.Name = StringTable.TextAt7520Len26()
        Me.OperatorComboBox.Size = New System.Drawing.Size(104, 21)
        Me.OperatorComboBox.TabIndex = 3
        '
        'ApplyAllRadio
        '
        Me.ApplyAllRadio.AutoSize = True
        Me.ApplyAllRadio.Checked = True
        Me.ApplyAllRadio.Location = New System.Drawing.Point(12, 10)
        Me.ApplyAllRadio.Name = StringTable.TextAt59480Len40()
        Me.ApplyAllRadio.Size = New System.Drawing.Size(158, 17)
        Me.ApplyAllRadio.TabIndex = 3
        Me.ApplyAllRadio.TabStop = True
        Me.ApplyAllRadio.Text = StringTable.TextAt58782Len54()
        Me.ApplyAllRadio.UseVisualStyleBackColor = True
        '
        'ApplyConditionRadio
        '
        Me.ApplyConditionRadio.AutoSize = True
        Me.ApplyConditionRadio.Location = New System.Drawing.Point(195, 10)
        Me.ApplyConditionRadio.Name = StringTable.TextAt58124Len32()
        Me.ApplyConditionRadio.Size = New System.Drawing.Size(167, 17)
        Me.ApplyConditionRadio.TabIndex = 4
        Me.ApplyConditionRadio.Text = StringTable.TextAt37018Len60()
        Me.ApplyConditionRadio.UseVisualStyleBackColor = True
        '
        'ImportIfSatisfiedRadio
        '
        Me.ImportIfSatisfiedRadio.AutoSize = True
        Me.ImportIfSatisfiedRadio.Checked = True
        Me.ImportIfSatisfiedRadio.Location = New System.Drawing.Point(346, 3)
        Me.ImportIfSatisfiedRadio.Name = StringTable.TextAt6126Len34()
        Me.ImportIfSatisfiedRadio.Size = New System.Drawing.Size(65, 17)
        Me.ImportIfSatisfiedRadio.TabIndex = 22
        Me.ImportIfSatisfiedRadio.TabStop = True
        Me.ImportIfSatisfiedRadio.Text = StringTable.TextAt6508Len18()
        Me.ImportIfSatisfiedRadio.UseVisualStyleBackColor = True
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.Location = New System.Drawing.Point(343, 9)
        Me.ValueLabel.Name = StringTable.TextAt26308Len12()
        Me.ValueLabel.Size = New System.Drawing.Size(33, 13)
        Me.ValueLabel.TabIndex = 4
        Me.ValueLabel.Text = StringTable.TextAt5698Len12()
        '
        'ConditionPanel
        '
        Me.ConditionPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConditionPanel.Controls.Add(Me.SubRuleButton)
        Me.ConditionPanel.Controls.Add(Me.ValuePanel)
        Me.ConditionPanel.Controls.Add(Me.ImportModePanel)
        Me.ConditionPanel.Controls.Add(Me.SeparatorGroupBox)
        Me.ConditionPanel.Controls.Add(Me.RuleList)
        Me.ConditionPanel.Controls.Add(Me.RulesLabel)
        Me.ConditionPanel.Controls.Add(Me.ClearButton)
        Me.ConditionPanel.Controls.Add(Me.RemoveRuleButton)
        Me.ConditionPanel.Controls.Add(Me.RemoveSuffixButton)
        Me.ConditionPanel.Controls.Add(Me.RemovePrefixButton)
        Me.ConditionPanel.Controls.Add(Me.AddSuffixButton)
        Me.ConditionPanel.Controls.Add(Me.AddPrefixButton)
        Me.ConditionPanel.Controls.Add(Me.AddRuleButton)
        Me.ConditionPanel.Controls.Add(Me.ReplaceRuleButton)
        Me.ConditionPanel.Controls.Add(Me.FieldComboBox)
        Me.ConditionPanel.Controls.Add(Me.OperatorComboBox)
        Me.ConditionPanel.Controls.Add(OperatorCaptionLabel)
        Me.ConditionPanel.Controls.Add(Me.ValueLabel)
        Me.ConditionPanel.Controls.Add(FieldCaptionLabel)
        Me.ConditionPanel.Location = New System.Drawing.Point(5, 27)
        Me.ConditionPanel.Name = StringTable.TextAt16238Len20()
        Me.ConditionPanel.Size = New System.Drawing.Size(635, 278)
        Me.ConditionPanel.TabIndex = 5
        '
        'SubRuleButton
        '
        Me.SubRuleButton.Location = New System.Drawing.Point(232, 48)
        Me.SubRuleButton.Name = StringTable.TextAt57510Len30()
        Me.SubRuleButton.Size = New System.Drawing.Size(104, 23)
        Me.SubRuleButton.TabIndex = 58
        Me.SubRuleButton.Text = StringTable.TextAt36376Len20()
        Me.SubRuleButton.UseVisualStyleBackColor = True
        '
        'ValuePanel
        '
        Me.ValuePanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ValuePanel.Controls.Add(Me.ValueComboBox)
        Me.ValuePanel.Controls.Add(Me.ValueTextBox)
        Me.ValuePanel.Controls.Add(Me.ValueDatePicker)
        Me.ValuePanel.Location = New System.Drawing.Point(341, 25)
        Me.ValuePanel.Name = StringTable.TextAt7478Len20()
        Me.ValuePanel.Size = New System.Drawing.Size(290, 21)
        Me.ValuePanel.TabIndex = 5
        '
        'ValueComboBox
        '
        Me.ValueComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ValueComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ValueComboBox.FormattingEnabled = True
        Me.ValueComboBox.Location = New System.Drawing.Point(0, 0)
        Me.ValueComboBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.ValueComboBox.Name = StringTable.TextAt11084Len20()
        Me.ValueComboBox.Size = New System.Drawing.Size(290, 21)
        Me.ValueComboBox.TabIndex = 58
        '
        'ValueTextBox
        '
        Me.ValueTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ValueTextBox.Location = New System.Drawing.Point(0, 0)
        Me.ValueTextBox.Margin = New System.Windows.Forms.Padding(0)
        Me.ValueTextBox.Name = StringTable.TextAt8188Len18()
        Me.ValueTextBox.Size = New System.Drawing.Size(290, 21)
        Me.ValueTextBox.TabIndex = 5
        '
        'ValueDatePicker
        '
        Me.ValueDatePicker.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ValueDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.ValueDatePicker.Location = New System.Drawing.Point(0, 0)
        Me.ValueDatePicker.Name = StringTable.TextAt12174Len18()
        Me.ValueDatePicker.Size = New System.Drawing.Size(290, 21)
        Me.ValueDatePicker.TabIndex = 6
        Me.ValueDatePicker.Visible = False
        '
        'ImportModePanel
        '
        Me.ImportModePanel.Controls.Add(Me.RuleHintLabel)
        Me.ImportModePanel.Controls.Add(Me.ImportIfSatisfiedRadio)
        Me.ImportModePanel.Controls.Add(Me.ImportIfNotSatisfiedRadio)
        Me.ImportModePanel.Location = New System.Drawing.Point(0, 252)
        Me.ImportModePanel.Name = StringTable.TextAt54Len12()
        Me.ImportModePanel.Size = New System.Drawing.Size(631, 22)
        Me.ImportModePanel.TabIndex = 57
        '
        'ImportIfNotSatisfiedRadio
        '
        Me.ImportIfNotSatisfiedRadio.AutoSize = True
        Me.ImportIfNotSatisfiedRadio.Location = New System.Drawing.Point(424, 3)
        Me.ImportIfNotSatisfiedRadio.Name = StringTable.TextAt6118Len42()
        Me.ImportIfNotSatisfiedRadio.Size = New System.Drawing.Size(84, 17)
        Me.ImportIfNotSatisfiedRadio.TabIndex = 23
        Me.ImportIfNotSatisfiedRadio.Text = StringTable.TextAt20932Len26()
        Me.ImportIfNotSatisfiedRadio.UseVisualStyleBackColor = True
        '
        'FinishView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ApplyAllRadio)
        Me.Controls.Add(Me.ApplyConditionRadio)
        Me.Controls.Add(Me.ConditionPanel)
        Me.Description = StringTable.TextAt56728Len202()
        Me.Name = StringTable.TextAt53488Len38()
        Me.Size = New System.Drawing.Size(643, 308)
        Me.Title = StringTable.TextAt37766Len36()
        Me.ConditionPanel.ResumeLayout(False)
        Me.ConditionPanel.PerformLayout()
        Me.ValuePanel.ResumeLayout(False)
        Me.ValuePanel.PerformLayout()
        Me.ImportModePanel.ResumeLayout(False)
        Me.ImportModePanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents SeparatorGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents RuleList As System.Windows.Forms.ListBox
    Friend WithEvents RulesLabel As System.Windows.Forms.Label
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents ButtonImages As System.Windows.Forms.ImageList
    Friend WithEvents RemoveRuleButton As System.Windows.Forms.Button
    Friend WithEvents RemoveSuffixButton As System.Windows.Forms.Button
    Friend WithEvents RemovePrefixButton As System.Windows.Forms.Button
    Friend WithEvents RuleHintLabel As System.Windows.Forms.Label
    Friend WithEvents AddSuffixButton As System.Windows.Forms.Button
    Friend WithEvents AddPrefixButton As System.Windows.Forms.Button
    Friend WithEvents AddRuleButton As System.Windows.Forms.Button
    Friend WithEvents ReplaceRuleButton As System.Windows.Forms.Button
    Friend WithEvents FieldComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents OperatorComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ApplyAllRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ApplyConditionRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ImportIfSatisfiedRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents ConditionPanel As System.Windows.Forms.Panel
    Friend WithEvents ValuePanel As System.Windows.Forms.Panel
    Friend WithEvents ValueComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ValueTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ValueDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ImportModePanel As System.Windows.Forms.Panel
    Friend WithEvents ImportIfNotSatisfiedRadio As System.Windows.Forms.RadioButton
    Friend WithEvents SubRuleButton As System.Windows.Forms.Button

End Class
End Namespace
