Imports App.Localization

Namespace BdcSearch
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RuleEditorForm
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
        Dim ImportColumnLabel As System.Windows.Forms.Label
        Dim ToLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RuleEditorForm))
        Me.OrToFilterButton = New System.Windows.Forms.Button
        Me.AndToFilterButton = New System.Windows.Forms.Button
        Me.OpenBracketButton = New System.Windows.Forms.Button
        Me.AdvancedFilterImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ValueTextBox = New System.Windows.Forms.TextBox
        Me.CloseBracketButton = New System.Windows.Forms.Button
        Me.ValuePanel = New System.Windows.Forms.Panel
        Me.ValueComboBox = New System.Windows.Forms.ComboBox
        Me.ValueDatePicker = New System.Windows.Forms.DateTimePicker
        Me.RulesPanel = New System.Windows.Forms.Panel
        Me.BottomPanel = New System.Windows.Forms.Panel
        Me.ImportLabel = New System.Windows.Forms.Label
        Me.ImportRadioButton = New System.Windows.Forms.RadioButton
        Me.DontImportRadioButton = New System.Windows.Forms.RadioButton
        Me.NavigatorSeperatorGroupBox = New System.Windows.Forms.GroupBox
        Me.RulesList = New System.Windows.Forms.ListBox
        Me.RulesLabel = New System.Windows.Forms.Label
        Me.ClearAllButton = New System.Windows.Forms.Button
        Me.DeleteRuleButton = New System.Windows.Forms.Button
        Me.DeleteCloseBracketButton = New System.Windows.Forms.Button
        Me.DeleteOpenBracketButton = New System.Windows.Forms.Button
        Me.FieldComboBox = New System.Windows.Forms.ComboBox
        Me.OperatorComboBox = New System.Windows.Forms.ComboBox
        Me.ValueLabel = New System.Windows.Forms.Label
        Me.OkButton = New System.Windows.Forms.Button
        Me.CancelButton = New System.Windows.Forms.Button
        Me.BannerPanel = New System.Windows.Forms.Panel
        Me.BannerLabel = New System.Windows.Forms.Label
        Me.Sep1 = New System.Windows.Forms.GroupBox
        Me.RefreshButton = New System.Windows.Forms.Button
        ToLabel = New System.Windows.Forms.Label
        ImportColumnLabel = New System.Windows.Forms.Label
        Me.ValuePanel.SuspendLayout()
        Me.RulesPanel.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.BannerPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToLabel
        '
        ToLabel.AutoSize = True
        ToLabel.Location = New System.Drawing.Point(3, 42)
        ToLabel.Name = StringTable.TextAt43510Len12()
        ToLabel.Size = New System.Drawing.Size(51, 13)
        ToLabel.TabIndex = 2
        ToLabel.Text = StringTable.TextAt25472Len18()
        '
        'ImportColumnLabel
        '
        ImportColumnLabel.AutoSize = True
        ImportColumnLabel.Location = New System.Drawing.Point(4, 13)
        ImportColumnLabel.Name = StringTable.TextAt3840Len12()
        ImportColumnLabel.Size = New System.Drawing.Size(79, 13)
        ImportColumnLabel.TabIndex = 0
        ImportColumnLabel.Text = StringTable.TextAt58858Len28()
        '
        'OrToFilterButton
        '
        Me.OrToFilterButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OrToFilterButton.Location = New System.Drawing.Point(203, 95)
        Me.OrToFilterButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.OrToFilterButton.Name = StringTable.TextAt24808Len32()
        Me.OrToFilterButton.Size = New System.Drawing.Size(111, 23)
        Me.OrToFilterButton.TabIndex = 47
        Me.OrToFilterButton.Text = StringTable.TextAt57894Len30()
        Me.OrToFilterButton.UseVisualStyleBackColor = True
        '
        'AndToFilterButton
        '
        Me.AndToFilterButton.Location = New System.Drawing.Point(86, 95)
        Me.AndToFilterButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.AndToFilterButton.Name = StringTable.TextAt23658Len34()
        Me.AndToFilterButton.Size = New System.Drawing.Size(111, 23)
        Me.AndToFilterButton.TabIndex = 46
        Me.AndToFilterButton.Text = StringTable.TextAt23048Len28()
        Me.AndToFilterButton.UseVisualStyleBackColor = True
        '
        'OpenBracketButton
        '
        Me.OpenBracketButton.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.OpenBracketButton.ImageIndex = 0
        Me.OpenBracketButton.ImageList = Me.AdvancedFilterImageList
        Me.OpenBracketButton.Location = New System.Drawing.Point(226, 133)
        Me.OpenBracketButton.Name = StringTable.TextAt8744Len34()
        Me.OpenBracketButton.Size = New System.Drawing.Size(32, 23)
        Me.OpenBracketButton.TabIndex = 48
        Me.OpenBracketButton.UseVisualStyleBackColor = True
        '
        'AdvancedFilterImageList
        '
        Me.AdvancedFilterImageList.ImageStream = CType(resources.GetObject(StringTable.TextAt22138Len70()), System.Windows.Forms.ImageListStreamer)
        Me.AdvancedFilterImageList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.AdvancedFilterImageList.Images.SetKeyName(0, StringTable.TextAt18920Len30())
        Me.AdvancedFilterImageList.Images.SetKeyName(1, StringTable.TextAt19628Len32())
        Me.AdvancedFilterImageList.Images.SetKeyName(2, StringTable.TextAt19626Len34())
        Me.AdvancedFilterImageList.Images.SetKeyName(3, StringTable.TextAt53004Len20())
        Me.AdvancedFilterImageList.Images.SetKeyName(4, StringTable.TextAt18918Len32())
        Me.AdvancedFilterImageList.Images.SetKeyName(5, StringTable.TextAt18292Len24())
        '
        'ValueTextBox
        '
        Me.ValueTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ValueTextBox.Location = New System.Drawing.Point(0, 0)
        Me.ValueTextBox.Margin = New System.Windows.Forms.Padding(0)
        Me.ValueTextBox.Name = StringTable.TextAt8188Len18()
        Me.ValueTextBox.Size = New System.Drawing.Size(229, 21)
        Me.ValueTextBox.TabIndex = 5
        '
        'CloseBracketButton
        '
        Me.CloseBracketButton.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.CloseBracketButton.ImageIndex = 1
        Me.CloseBracketButton.ImageList = Me.AdvancedFilterImageList
        Me.CloseBracketButton.Location = New System.Drawing.Point(257, 133)
        Me.CloseBracketButton.Name = StringTable.TextAt9560Len36()
        Me.CloseBracketButton.Size = New System.Drawing.Size(32, 23)
        Me.CloseBracketButton.TabIndex = 49
        Me.CloseBracketButton.UseVisualStyleBackColor = True
        '
        'ValuePanel
        '
        Me.ValuePanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ValuePanel.Controls.Add(Me.ValueComboBox)
        Me.ValuePanel.Controls.Add(Me.ValueTextBox)
        Me.ValuePanel.Controls.Add(Me.ValueDatePicker)
        Me.ValuePanel.Location = New System.Drawing.Point(85, 68)
        Me.ValuePanel.Name = StringTable.TextAt7478Len20()
        Me.ValuePanel.Size = New System.Drawing.Size(229, 21)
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
        Me.ValueComboBox.Size = New System.Drawing.Size(229, 21)
        Me.ValueComboBox.TabIndex = 58
        '
        'ValueDatePicker
        '
        Me.ValueDatePicker.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ValueDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.ValueDatePicker.Location = New System.Drawing.Point(0, 0)
        Me.ValueDatePicker.Name = StringTable.TextAt12174Len18()
        Me.ValueDatePicker.Size = New System.Drawing.Size(229, 21)
        Me.ValueDatePicker.TabIndex = 6
        Me.ValueDatePicker.Visible = False
        '
        'RulesPanel
        '
        Me.RulesPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RulesPanel.Controls.Add(Me.RefreshButton)
        Me.RulesPanel.Controls.Add(Me.ValuePanel)
        Me.RulesPanel.Controls.Add(Me.BottomPanel)
        Me.RulesPanel.Controls.Add(Me.NavigatorSeperatorGroupBox)
        Me.RulesPanel.Controls.Add(Me.RulesList)
        Me.RulesPanel.Controls.Add(Me.RulesLabel)
        Me.RulesPanel.Controls.Add(Me.ClearAllButton)
        Me.RulesPanel.Controls.Add(Me.DeleteRuleButton)
        Me.RulesPanel.Controls.Add(Me.DeleteCloseBracketButton)
        Me.RulesPanel.Controls.Add(Me.DeleteOpenBracketButton)
        Me.RulesPanel.Controls.Add(Me.CloseBracketButton)
        Me.RulesPanel.Controls.Add(Me.OpenBracketButton)
        Me.RulesPanel.Controls.Add(Me.OrToFilterButton)
        Me.RulesPanel.Controls.Add(Me.AndToFilterButton)
        Me.RulesPanel.Controls.Add(Me.FieldComboBox)
        Me.RulesPanel.Controls.Add(Me.OperatorComboBox)
        Me.RulesPanel.Controls.Add(ToLabel)
        Me.RulesPanel.Controls.Add(Me.ValueLabel)
        Me.RulesPanel.Controls.Add(ImportColumnLabel)
        Me.RulesPanel.Location = New System.Drawing.Point(8, 39)
        Me.RulesPanel.Name = StringTable.TextAt16238Len20()
        Me.RulesPanel.Size = New System.Drawing.Size(422, 423)
        Me.RulesPanel.TabIndex = 8
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.ImportLabel)
        Me.BottomPanel.Controls.Add(Me.ImportRadioButton)
        Me.BottomPanel.Controls.Add(Me.DontImportRadioButton)
        Me.BottomPanel.Location = New System.Drawing.Point(0, 396)
        Me.BottomPanel.Name = StringTable.TextAt54Len12()
        Me.BottomPanel.Size = New System.Drawing.Size(422, 24)
        Me.BottomPanel.TabIndex = 57
        '
        'ImportLabel
        '
        Me.ImportLabel.AutoSize = True
        Me.ImportLabel.Location = New System.Drawing.Point(4, 5)
        Me.ImportLabel.Name = StringTable.TextAt16002Len22()
        Me.ImportLabel.Size = New System.Drawing.Size(207, 13)
        Me.ImportLabel.TabIndex = 24
        Me.ImportLabel.Text = StringTable.TextAt49716Len88()
        '
        'ImportRadioButton
        '
        Me.ImportRadioButton.AutoSize = True
        Me.ImportRadioButton.Checked = True
        Me.ImportRadioButton.Location = New System.Drawing.Point(243, 3)
        Me.ImportRadioButton.Name = StringTable.TextAt6126Len34()
        Me.ImportRadioButton.Size = New System.Drawing.Size(65, 17)
        Me.ImportRadioButton.TabIndex = 22
        Me.ImportRadioButton.TabStop = True
        Me.ImportRadioButton.Text = StringTable.TextAt6508Len18()
        Me.ImportRadioButton.UseVisualStyleBackColor = True
        '
        'DontImportRadioButton
        '
        Me.DontImportRadioButton.AutoSize = True
        Me.DontImportRadioButton.Location = New System.Drawing.Point(312, 3)
        Me.DontImportRadioButton.Name = StringTable.TextAt6118Len42()
        Me.DontImportRadioButton.Size = New System.Drawing.Size(84, 17)
        Me.DontImportRadioButton.TabIndex = 23
        Me.DontImportRadioButton.Text = StringTable.TextAt20932Len26()
        Me.DontImportRadioButton.UseVisualStyleBackColor = True
        '
        'NavigatorSeperatorGroupBox
        '
        Me.NavigatorSeperatorGroupBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NavigatorSeperatorGroupBox.Location = New System.Drawing.Point(6, 123)
        Me.NavigatorSeperatorGroupBox.Name = StringTable.TextAt12426Len52()
        Me.NavigatorSeperatorGroupBox.Size = New System.Drawing.Size(413, 3)
        Me.NavigatorSeperatorGroupBox.TabIndex = 56
        Me.NavigatorSeperatorGroupBox.TabStop = False
        '
        'RulesList
        '
        Me.RulesList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RulesList.FormattingEnabled = True
        Me.RulesList.IntegralHeight = False
        Me.RulesList.Location = New System.Drawing.Point(7, 159)
        Me.RulesList.Name = StringTable.TextAt11632Len18()
        Me.RulesList.Size = New System.Drawing.Size(408, 231)
        Me.RulesList.TabIndex = 55
        '
        'RulesLabel
        '
        Me.RulesLabel.AutoSize = True
        Me.RulesLabel.Location = New System.Drawing.Point(4, 143)
        Me.RulesLabel.Name = StringTable.TextAt11062Len12()
        Me.RulesLabel.Size = New System.Drawing.Size(61, 13)
        Me.RulesLabel.TabIndex = 54
        Me.RulesLabel.Text = StringTable.TextAt10962Len22()
        Me.RulesLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ClearAllButton
        '
        Me.ClearAllButton.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.ClearAllButton.ImageIndex = 5
        Me.ClearAllButton.ImageList = Me.AdvancedFilterImageList
        Me.ClearAllButton.Location = New System.Drawing.Point(382, 133)
        Me.ClearAllButton.Name = StringTable.TextAt10620Len28()
        Me.ClearAllButton.Size = New System.Drawing.Size(32, 23)
        Me.ClearAllButton.TabIndex = 53
        Me.ClearAllButton.UseVisualStyleBackColor = True
        '
        'DeleteRuleButton
        '
        Me.DeleteRuleButton.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.DeleteRuleButton.ImageIndex = 3
        Me.DeleteRuleButton.ImageList = Me.AdvancedFilterImageList
        Me.DeleteRuleButton.Location = New System.Drawing.Point(351, 133)
        Me.DeleteRuleButton.Name = StringTable.TextAt10056Len32()
        Me.DeleteRuleButton.Size = New System.Drawing.Size(32, 23)
        Me.DeleteRuleButton.TabIndex = 52
        Me.DeleteRuleButton.UseVisualStyleBackColor = True
        '
        'DeleteCloseBracketButton
        '
        Me.DeleteCloseBracketButton.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.DeleteCloseBracketButton.ImageIndex = 2
        Me.DeleteCloseBracketButton.ImageList = Me.AdvancedFilterImageList
        Me.DeleteCloseBracketButton.Location = New System.Drawing.Point(319, 133)
        Me.DeleteCloseBracketButton.Name = StringTable.TextAt9548Len48()
        Me.DeleteCloseBracketButton.Size = New System.Drawing.Size(32, 23)
        Me.DeleteCloseBracketButton.TabIndex = 51
        Me.DeleteCloseBracketButton.UseVisualStyleBackColor = True
        '
        'DeleteOpenBracketButton
        '
        Me.DeleteOpenBracketButton.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.DeleteOpenBracketButton.ImageIndex = 4
        Me.DeleteOpenBracketButton.ImageList = Me.AdvancedFilterImageList
        Me.DeleteOpenBracketButton.Location = New System.Drawing.Point(288, 133)
        Me.DeleteOpenBracketButton.Name = StringTable.TextAt8732Len46()
        Me.DeleteOpenBracketButton.Size = New System.Drawing.Size(32, 23)
        Me.DeleteOpenBracketButton.TabIndex = 50
        Me.DeleteOpenBracketButton.UseVisualStyleBackColor = True
        '
        'FieldComboBox
        '
        Me.FieldComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FieldComboBox.FormattingEnabled = True
        Me.FieldComboBox.Location = New System.Drawing.Point(85, 10)
        Me.FieldComboBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.FieldComboBox.Name = StringTable.TextAt41462Len20()
        Me.FieldComboBox.Size = New System.Drawing.Size(229, 21)
        Me.FieldComboBox.Sorted = True
        Me.FieldComboBox.TabIndex = 1
        '
        'OperatorComboBox
        '
        Me.OperatorComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OperatorComboBox.FormattingEnabled = True
        Me.OperatorComboBox.Location = New System.Drawing.Point(85, 39)
        Me.OperatorComboBox.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.OperatorComboBox.Name = StringTable.TextAt7520Len26()
        Me.OperatorComboBox.Size = New System.Drawing.Size(112, 21)
        Me.OperatorComboBox.TabIndex = 3
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.Location = New System.Drawing.Point(4, 71)
        Me.ValueLabel.Name = StringTable.TextAt26308Len12()
        Me.ValueLabel.Size = New System.Drawing.Size(33, 13)
        Me.ValueLabel.TabIndex = 4
        Me.ValueLabel.Text = StringTable.TextAt5698Len12()
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(274, 468)
        Me.OkButton.Name = StringTable.TextAt18086Len16()
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 10
        Me.OkButton.Text = StringTable.TextAt40924Len6()
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Location = New System.Drawing.Point(355, 468)
        Me.CancelButton.Name = StringTable.EncodedText001()
        Me.CancelButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton.TabIndex = 11
        Me.CancelButton.Text = StringTable.ReadText40622Of14()
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'BannerPanel
        '
        Me.BannerPanel.Controls.Add(Me.BannerLabel)
        Me.BannerPanel.Controls.Add(Me.Sep1)
        Me.BannerPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BannerPanel.Location = New System.Drawing.Point(0, 0)
        Me.BannerPanel.Name = StringTable.ReadText37948Of22()
        Me.BannerPanel.Size = New System.Drawing.Size(439, 37)
        Me.BannerPanel.TabIndex = 75
        '
        'BannerLabel
        '
        Me.BannerLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BannerLabel.Location = New System.Drawing.Point(6, 0)
        Me.BannerLabel.Name = StringTable.EncodedText002()
        Me.BannerLabel.Size = New System.Drawing.Size(422, 31)
        Me.BannerLabel.TabIndex = 0
        Me.BannerLabel.Text = StringTable.EncodedText003()
        Me.BannerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Sep1
        '
        Me.Sep1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Sep1.Location = New System.Drawing.Point(0, 33)
        Me.Sep1.Name = StringTable.EncodedText004()
        Me.Sep1.Size = New System.Drawing.Size(439, 4)
        Me.Sep1.TabIndex = 1
        Me.Sep1.TabStop = False
        Me.Sep1.Text = StringTable.ReadText30464Of18()
        '
        'RefreshButton
        '
        Me.RefreshButton.Image = CType(resources.GetObject(StringTable.EncodedText005()), System.Drawing.Image)
        Me.RefreshButton.Location = New System.Drawing.Point(319, 9)
        Me.RefreshButton.Name = StringTable.EncodedText006()
        Me.RefreshButton.Size = New System.Drawing.Size(29, 23)
        Me.RefreshButton.TabIndex = 76
        Me.RefreshButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RefreshButton.UseVisualStyleBackColor = True
        '
        'RuleEditorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(439, 501)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.BannerPanel)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.RulesPanel)
        Me.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.TextAt732Len44()
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringTable.EncodedText007()
        Me.ValuePanel.ResumeLayout(False)
        Me.ValuePanel.PerformLayout()
        Me.RulesPanel.ResumeLayout(False)
        Me.RulesPanel.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.BannerPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OrToFilterButton As System.Windows.Forms.Button
    Friend WithEvents AndToFilterButton As System.Windows.Forms.Button
    Friend WithEvents OpenBracketButton As System.Windows.Forms.Button
    Friend WithEvents AdvancedFilterImageList As System.Windows.Forms.ImageList
    Friend WithEvents ValueTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CloseBracketButton As System.Windows.Forms.Button
    Friend WithEvents ValuePanel As System.Windows.Forms.Panel
    Friend WithEvents ValueComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ValueDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents RulesPanel As System.Windows.Forms.Panel
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents ImportLabel As System.Windows.Forms.Label
    Friend WithEvents ImportRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents DontImportRadioButton As System.Windows.Forms.RadioButton
    Private WithEvents NavigatorSeperatorGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents RulesList As System.Windows.Forms.ListBox
    Friend WithEvents RulesLabel As System.Windows.Forms.Label
    Friend WithEvents ClearAllButton As System.Windows.Forms.Button
    Friend WithEvents DeleteRuleButton As System.Windows.Forms.Button
    Friend WithEvents DeleteCloseBracketButton As System.Windows.Forms.Button
    Friend WithEvents DeleteOpenBracketButton As System.Windows.Forms.Button
    Friend WithEvents FieldComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents OperatorComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Private WithEvents BannerPanel As System.Windows.Forms.Panel
    Private WithEvents BannerLabel As System.Windows.Forms.Label
    Private WithEvents Sep1 As System.Windows.Forms.GroupBox
    Friend WithEvents RefreshButton As System.Windows.Forms.Button
End Class
End Namespace
