Namespace Menus
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RequestEditorControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.MainLayout = New System.Windows.Forms.TableLayoutPanel
        Me.RuleTree = New System.Windows.Forms.TreeView
        Me.SourceCombo = New System.Windows.Forms.ComboBox
        Me.ButtonPanel = New System.Windows.Forms.Panel
        Me.AddButton = New System.Windows.Forms.Button
        Me.RemoveButton = New System.Windows.Forms.Button
        Me.OperatorCombo = New System.Windows.Forms.ComboBox
        Me.ValuePanel = New System.Windows.Forms.Panel
        Me.ValueDatePicker = New System.Windows.Forms.DateTimePicker
        Me.ValueTextBox = New System.Windows.Forms.TextBox
        Me.ValueComboBox = New System.Windows.Forms.ComboBox
        Dim label1 As System.Windows.Forms.Label = New System.Windows.Forms.Label
        Dim label3 As System.Windows.Forms.Label = New System.Windows.Forms.Label
        Dim label2 As System.Windows.Forms.Label = New System.Windows.Forms.Label
        Me.MainLayout.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.ValuePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'label1
        '
        label1.AutoSize = True
        label1.Location = New System.Drawing.Point(3, 0)
        label1.Name = Login.Strings.FieldLabelName()
        label1.Size = New System.Drawing.Size(60, 13)
        label1.TabIndex = 1
        label1.Text = Login.Strings.FieldLabelText()
        '
        'label3
        '
        label3.AutoSize = True
        label3.Location = New System.Drawing.Point(160, 0)
        label3.Name = Login.Strings.ConditionLabelName()
        label3.Size = New System.Drawing.Size(48, 13)
        label3.TabIndex = 2
        label3.Text = Login.Strings.ConditionText()
        '
        'label2
        '
        label2.AutoSize = True
        label2.Location = New System.Drawing.Point(278, 0)
        label2.Name = Login.Strings.ValueLabelName()
        label2.Size = New System.Drawing.Size(34, 13)
        label2.TabIndex = 3
        label2.Text = Login.Strings.ValueLabelText()
        '
        'MainLayout
        '
        Me.MainLayout.ColumnCount = 3
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MainLayout.Controls.Add(Me.RuleTree, 0, 3)
        Me.MainLayout.Controls.Add(label3, 1, 0)
        Me.MainLayout.Controls.Add(label2, 2, 0)
        Me.MainLayout.Controls.Add(Me.SourceCombo, 0, 1)
        Me.MainLayout.Controls.Add(Me.ButtonPanel, 2, 2)
        Me.MainLayout.Controls.Add(Me.OperatorCombo, 1, 1)
        Me.MainLayout.Controls.Add(label1, 0, 0)
        Me.MainLayout.Controls.Add(Me.ValuePanel, 2, 1)
        Me.MainLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainLayout.Location = New System.Drawing.Point(0, 0)
        Me.MainLayout.Name = Login.Strings.MainLayoutName()
        Me.MainLayout.RowCount = 4
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainLayout.Size = New System.Drawing.Size(433, 233)
        Me.MainLayout.TabIndex = 0
        '
        'RuleTree
        '
        Me.MainLayout.SetColumnSpan(Me.RuleTree, 3)
        Me.RuleTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RuleTree.HideSelection = False
        Me.RuleTree.Location = New System.Drawing.Point(3, 67)
        Me.RuleTree.Name = Login.Strings.RuleTreeName()
        Me.RuleTree.Size = New System.Drawing.Size(427, 163)
        Me.RuleTree.TabIndex = 10
        '
        'SourceCombo
        '
        Me.SourceCombo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SourceCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SourceCombo.FormattingEnabled = True
        Me.SourceCombo.Location = New System.Drawing.Point(3, 16)
        Me.SourceCombo.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.SourceCombo.Name = Login.Strings.SourceComboName()
        Me.SourceCombo.Size = New System.Drawing.Size(151, 21)
        Me.SourceCombo.TabIndex = 6
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonPanel.AutoSize = True
        Me.ButtonPanel.Controls.Add(Me.AddButton)
        Me.ButtonPanel.Controls.Add(Me.RemoveButton)
        Me.ButtonPanel.Location = New System.Drawing.Point(275, 39)
        Me.ButtonPanel.Margin = New System.Windows.Forms.Padding(0, 1, 3, 1)
        Me.ButtonPanel.Name = Login.Strings.ButtonPanelName()
        Me.ButtonPanel.Size = New System.Drawing.Size(155, 24)
        Me.ButtonPanel.TabIndex = 9
        '
        'AddButton
        '
        Me.AddButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddButton.Location = New System.Drawing.Point(82, 1)
        Me.AddButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.AddButton.Name = Login.Strings.AddButtonName()
        Me.AddButton.Size = New System.Drawing.Size(73, 23)
        Me.AddButton.TabIndex = 9
        Me.AddButton.Text = Login.Strings.AddButtonText()
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'RemoveButton
        '
        Me.RemoveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RemoveButton.Location = New System.Drawing.Point(3, 1)
        Me.RemoveButton.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.RemoveButton.Name = Login.Strings.RemoveButtonName()
        Me.RemoveButton.Size = New System.Drawing.Size(73, 23)
        Me.RemoveButton.TabIndex = 8
        Me.RemoveButton.Text = Login.Strings.RemoveButtonText()
        Me.RemoveButton.UseVisualStyleBackColor = True
        '
        'OperatorCombo
        '
        Me.OperatorCombo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OperatorCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OperatorCombo.FormattingEnabled = True
        Me.OperatorCombo.Location = New System.Drawing.Point(160, 16)
        Me.OperatorCombo.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.OperatorCombo.Name = Login.Strings.OperatorComboName()
        Me.OperatorCombo.Size = New System.Drawing.Size(112, 21)
        Me.OperatorCombo.TabIndex = 7
        '
        'ValuePanel
        '
        Me.ValuePanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ValuePanel.Controls.Add(Me.ValueComboBox)
        Me.ValuePanel.Controls.Add(Me.ValueDatePicker)
        Me.ValuePanel.Controls.Add(Me.ValueTextBox)
        Me.ValuePanel.Location = New System.Drawing.Point(278, 16)
        Me.ValuePanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.ValuePanel.Name = Login.Strings.ValuePanelName()
        Me.ValuePanel.Size = New System.Drawing.Size(152, 21)
        Me.ValuePanel.TabIndex = 11
        '
        'ValueDatePicker
        '
        Me.ValueDatePicker.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ValueDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.ValueDatePicker.Location = New System.Drawing.Point(0, 0)
        Me.ValueDatePicker.Name = Login.Strings.ValueDatePickerName()
        Me.ValueDatePicker.Size = New System.Drawing.Size(152, 20)
        Me.ValueDatePicker.TabIndex = 10
        Me.ValueDatePicker.Visible = False
        '
        'ValueTextBox
        '
        Me.ValueTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ValueTextBox.Location = New System.Drawing.Point(0, 0)
        Me.ValueTextBox.Margin = New System.Windows.Forms.Padding(0)
        Me.ValueTextBox.Name = Login.Strings.ValueTextBoxName()
        Me.ValueTextBox.Size = New System.Drawing.Size(152, 20)
        Me.ValueTextBox.TabIndex = 9
        '
        'ValueComboBox
        '
        Me.ValueComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ValueComboBox.FormattingEnabled = True
        Me.ValueComboBox.Items.AddRange(New Object() {Login.Strings.TrueText(), Login.Strings.FalseText()})
        Me.ValueComboBox.Location = New System.Drawing.Point(0, 0)
        Me.ValueComboBox.Name = Login.Strings.ValueComboBoxName()
        Me.ValueComboBox.Size = New System.Drawing.Size(152, 21)
        Me.ValueComboBox.TabIndex = 11
        Me.ValueComboBox.Visible = False
        '
        'RequestEditorControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MainLayout)
        Me.Name = Login.Strings.ControlName()
        Me.Size = New System.Drawing.Size(433, 233)
        Me.MainLayout.ResumeLayout(False)
        Me.MainLayout.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ValuePanel.ResumeLayout(False)
        Me.ValuePanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MainLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OperatorCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SourceCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents RemoveButton As System.Windows.Forms.Button
    Friend WithEvents RuleTree As System.Windows.Forms.TreeView
    Friend WithEvents ValuePanel As System.Windows.Forms.Panel
    Friend WithEvents ValueTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ValueDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ValueComboBox As System.Windows.Forms.ComboBox

End Class
End Namespace
