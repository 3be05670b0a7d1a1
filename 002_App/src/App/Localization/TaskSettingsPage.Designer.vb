Namespace App.Localization
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TaskSettingsPage
    Inherits Wizard.WizardPageBase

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
        Me.AttachmentPanel = New System.Windows.Forms.Panel
        Me.AttachmentTitleLabel = New System.Windows.Forms.Label
        Me.AttachmentComboBox = New System.Windows.Forms.ComboBox
        Me.AttachmentHintLabel = New System.Windows.Forms.Label
        Me.ColumnsPanel = New System.Windows.Forms.Panel
        Me.SelectAllCheckBox = New System.Windows.Forms.CheckBox
        Me.MetadataOptionsPanel = New System.Windows.Forms.Panel
        Me.NoMetadataRadio = New System.Windows.Forms.RadioButton
        Me.ExcludeColumnsRadio = New System.Windows.Forms.RadioButton
        Me.IncludeColumnsRadio = New System.Windows.Forms.RadioButton
        Me.AllColumnsRadio = New System.Windows.Forms.RadioButton
        Me.ColumnsHintLabel = New System.Windows.Forms.Label
        Me.ColumnsTitleLabel = New System.Windows.Forms.Label
        Me.ColumnsCheckedList = New System.Windows.Forms.CheckedListBox
        Me.SeparatorGroupBox = New System.Windows.Forms.GroupBox
        Me.FormatTitleLabel = New System.Windows.Forms.Label
        Me.TimeFormatComboBox = New System.Windows.Forms.ComboBox
        Me.DateFormatComboBox = New System.Windows.Forms.ComboBox
        Me.FormatPanel = New System.Windows.Forms.Panel
        Me.AttachmentPanel.SuspendLayout()
        Me.ColumnsPanel.SuspendLayout()
        Me.MetadataOptionsPanel.SuspendLayout()
        Me.FormatPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'AttachmentPanel
        '
        Me.AttachmentPanel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.AttachmentPanel.Controls.Add(Me.AttachmentTitleLabel)
        Me.AttachmentPanel.Controls.Add(Me.AttachmentComboBox)
        Me.AttachmentPanel.Controls.Add(Me.AttachmentHintLabel)
        Me.AttachmentPanel.Location = New System.Drawing.Point(0, 199)
        Me.AttachmentPanel.Name = StringTable.TextAt26538Len12()
        Me.AttachmentPanel.Size = New System.Drawing.Size(643, 54)
        Me.AttachmentPanel.TabIndex = 51
        '
        'AttachmentTitleLabel
        '
        Me.AttachmentTitleLabel.AutoSize = True
        Me.AttachmentTitleLabel.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AttachmentTitleLabel.Location = New System.Drawing.Point(3, 4)
        Me.AttachmentTitleLabel.Name = StringTable.TextAt43510Len12()
        Me.AttachmentTitleLabel.Size = New System.Drawing.Size(321, 13)
        Me.AttachmentTitleLabel.TabIndex = 53
        Me.AttachmentTitleLabel.Text = StringTable.ReadText28990Of114()
        '
        'AttachmentComboBox
        '
        Me.AttachmentComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AttachmentComboBox.FormattingEnabled = True
        Me.AttachmentComboBox.Items.AddRange(New Object() {StringTable.ReadText74680Of8()})
        Me.AttachmentComboBox.Location = New System.Drawing.Point(233, 27)
        Me.AttachmentComboBox.Name = StringTable.ReadText74604Of36()
        Me.AttachmentComboBox.Size = New System.Drawing.Size(207, 21)
        Me.AttachmentComboBox.TabIndex = 52
        '
        'AttachmentHintLabel
        '
        Me.AttachmentHintLabel.AutoSize = True
        Me.AttachmentHintLabel.Location = New System.Drawing.Point(19, 30)
        Me.AttachmentHintLabel.Name = StringTable.ReadText74054Of30()
        Me.AttachmentHintLabel.Size = New System.Drawing.Size(208, 13)
        Me.AttachmentHintLabel.TabIndex = 51
        Me.AttachmentHintLabel.Text = StringTable.ReadText12610Of84()
        '
        'ColumnsPanel
        '
        Me.ColumnsPanel.Controls.Add(Me.SelectAllCheckBox)
        Me.ColumnsPanel.Controls.Add(Me.AttachmentPanel)
        Me.ColumnsPanel.Controls.Add(Me.MetadataOptionsPanel)
        Me.ColumnsPanel.Controls.Add(Me.ColumnsHintLabel)
        Me.ColumnsPanel.Controls.Add(Me.ColumnsTitleLabel)
        Me.ColumnsPanel.Controls.Add(Me.ColumnsCheckedList)
        Me.ColumnsPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ColumnsPanel.Enabled = False
        Me.ColumnsPanel.Location = New System.Drawing.Point(0, 0)
        Me.ColumnsPanel.Name = StringTable.TextAt72316Len14()
        Me.ColumnsPanel.Size = New System.Drawing.Size(643, 252)
        Me.ColumnsPanel.TabIndex = 52
        '
        'SelectAllCheckBox
        '
        Me.SelectAllCheckBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SelectAllCheckBox.AutoSize = True
        Me.SelectAllCheckBox.Location = New System.Drawing.Point(233, 177)
        Me.SelectAllCheckBox.Name = StringTable.ReadText10888Of24()
        Me.SelectAllCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.SelectAllCheckBox.TabIndex = 4
        Me.SelectAllCheckBox.Text = StringTable.ReadText71926Of20()
        Me.SelectAllCheckBox.UseVisualStyleBackColor = True
        '
        'MetadataOptionsPanel
        '
        Me.MetadataOptionsPanel.Controls.Add(Me.NoMetadataRadio)
        Me.MetadataOptionsPanel.Controls.Add(Me.ExcludeColumnsRadio)
        Me.MetadataOptionsPanel.Controls.Add(Me.IncludeColumnsRadio)
        Me.MetadataOptionsPanel.Controls.Add(Me.AllColumnsRadio)
        Me.MetadataOptionsPanel.Location = New System.Drawing.Point(22, 22)
        Me.MetadataOptionsPanel.Name = StringTable.ReadText71762Of34()
        Me.MetadataOptionsPanel.Size = New System.Drawing.Size(186, 116)
        Me.MetadataOptionsPanel.TabIndex = 1
        '
        'NoMetadataRadio
        '
        Me.NoMetadataRadio.AutoSize = True
        Me.NoMetadataRadio.Dock = System.Windows.Forms.DockStyle.Top
        Me.NoMetadataRadio.Location = New System.Drawing.Point(0, 0)
        Me.NoMetadataRadio.Name = StringTable.ReadText71308Of28()
        Me.NoMetadataRadio.Padding = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.NoMetadataRadio.Size = New System.Drawing.Size(186, 25)
        Me.NoMetadataRadio.TabIndex = 4
        Me.NoMetadataRadio.Text = StringTable.ReadText5188Of60()
        Me.NoMetadataRadio.UseVisualStyleBackColor = True
        '
        'ExcludeColumnsRadio
        '
        Me.ExcludeColumnsRadio.AutoSize = True
        Me.ExcludeColumnsRadio.Location = New System.Drawing.Point(0, 72)
        Me.ExcludeColumnsRadio.Name = StringTable.ReadText70268Of34()
        Me.ExcludeColumnsRadio.Padding = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.ExcludeColumnsRadio.Size = New System.Drawing.Size(141, 25)
        Me.ExcludeColumnsRadio.TabIndex = 3
        Me.ExcludeColumnsRadio.Text = StringTable.ReadText69948Of46()
        Me.ExcludeColumnsRadio.UseVisualStyleBackColor = True
        '
        'IncludeColumnsRadio
        '
        Me.IncludeColumnsRadio.AutoSize = True
        Me.IncludeColumnsRadio.Location = New System.Drawing.Point(0, 47)
        Me.IncludeColumnsRadio.Name = StringTable.ReadText69226Of34()
        Me.IncludeColumnsRadio.Padding = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.IncludeColumnsRadio.Size = New System.Drawing.Size(167, 25)
        Me.IncludeColumnsRadio.TabIndex = 2
        Me.IncludeColumnsRadio.Text = StringTable.ReadText68484Of56()
        Me.IncludeColumnsRadio.UseVisualStyleBackColor = True
        '
        'AllColumnsRadio
        '
        Me.AllColumnsRadio.AutoSize = True
        Me.AllColumnsRadio.Checked = True
        Me.AllColumnsRadio.Location = New System.Drawing.Point(0, 24)
        Me.AllColumnsRadio.Name = StringTable.ReadText67652Of24()
        Me.AllColumnsRadio.Padding = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.AllColumnsRadio.Size = New System.Drawing.Size(114, 25)
        Me.AllColumnsRadio.TabIndex = 1
        Me.AllColumnsRadio.TabStop = True
        Me.AllColumnsRadio.Text = StringTable.ReadText67308Of36()
        Me.AllColumnsRadio.UseVisualStyleBackColor = True
        '
        'ColumnsHintLabel
        '
        Me.ColumnsHintLabel.AutoSize = True
        Me.ColumnsHintLabel.Location = New System.Drawing.Point(230, 6)
        Me.ColumnsHintLabel.Name = StringTable.ReadText66052Of20()
        Me.ColumnsHintLabel.Size = New System.Drawing.Size(197, 13)
        Me.ColumnsHintLabel.TabIndex = 2
        Me.ColumnsHintLabel.Text = StringTable.ReadText65626Of80()
        '
        'ColumnsTitleLabel
        '
        Me.ColumnsTitleLabel.AutoSize = True
        Me.ColumnsTitleLabel.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColumnsTitleLabel.Location = New System.Drawing.Point(3, 6)
        Me.ColumnsTitleLabel.Name = StringTable.ReadText64816Of32()
        Me.ColumnsTitleLabel.Size = New System.Drawing.Size(173, 13)
        Me.ColumnsTitleLabel.TabIndex = 0
        Me.ColumnsTitleLabel.Text = StringTable.ReadText64520Of54()
        '
        'ColumnsCheckedList
        '
        Me.ColumnsCheckedList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColumnsCheckedList.FormattingEnabled = True
        Me.ColumnsCheckedList.IntegralHeight = False
        Me.ColumnsCheckedList.Location = New System.Drawing.Point(233, 22)
        Me.ColumnsCheckedList.Name = StringTable.ReadText63912Of18()
        Me.ColumnsCheckedList.Size = New System.Drawing.Size(344, 149)
        Me.ColumnsCheckedList.TabIndex = 3
        '
        'SeparatorGroupBox
        '
        Me.SeparatorGroupBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SeparatorGroupBox.Location = New System.Drawing.Point(0, 3)
        Me.SeparatorGroupBox.Name = StringTable.ReadText36540Of18()
        Me.SeparatorGroupBox.Size = New System.Drawing.Size(643, 2)
        Me.SeparatorGroupBox.TabIndex = 49
        Me.SeparatorGroupBox.TabStop = False
        '
        'FormatTitleLabel
        '
        Me.FormatTitleLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FormatTitleLabel.AutoSize = True
        Me.FormatTitleLabel.Location = New System.Drawing.Point(19, 20)
        Me.FormatTitleLabel.Name = StringTable.TextAt3840Len12()
        Me.FormatTitleLabel.Size = New System.Drawing.Size(115, 13)
        Me.FormatTitleLabel.TabIndex = 5
        Me.FormatTitleLabel.Text = StringTable.ReadText364Of42()
        '
        'TimeFormatComboBox
        '
        Me.TimeFormatComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TimeFormatComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TimeFormatComboBox.FormattingEnabled = True
        Me.TimeFormatComboBox.Items.AddRange(New Object() {StringTable.ReadText62524Of18(), StringTable.ReadText62144Of6(), StringTable.ReadText62230Of10(), StringTable.ReadText62144Of20(), StringTable.ReadText37818Of6(), StringTable.ReadText61546Of10(), StringTable.ReadText61258Of6(), StringTable.ReadText61258Of10(), StringTable.ReadText61258Of16(), StringTable.ReadText11484Of6(), StringTable.ReadText11484Of10(), StringTable.ReadText60748Of16()})
        Me.TimeFormatComboBox.Location = New System.Drawing.Point(250, 17)
        Me.TimeFormatComboBox.Name = StringTable.ReadText60566Of26()
        Me.TimeFormatComboBox.Size = New System.Drawing.Size(84, 21)
        Me.TimeFormatComboBox.TabIndex = 7
        '
        'DateFormatComboBox
        '
        Me.DateFormatComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DateFormatComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DateFormatComboBox.FormattingEnabled = True
        Me.DateFormatComboBox.Items.AddRange(New Object() {StringTable.ReadText60268Of26(), StringTable.ReadText59528Of12(), StringTable.TextAt59528Len16(), StringTable.ReadText55186Of24(), StringTable.ReadText58370Of12(), StringTable.ReadText58342Of12(), StringTable.ReadText58370Of16(), StringTable.ReadText58342Of16(), StringTable.ReadText57684Of16(), StringTable.ReadText57684Of20(), StringTable.ReadText57464Of16(), StringTable.ReadText68942Of22(), StringTable.ReadText54078Of22(), StringTable.ReadText53450Of24(), StringTable.ReadText56102Of22(), StringTable.ReadText54590Of24(), StringTable.ReadText55174Of36(), StringTable.ReadText54578Of36(), StringTable.ReadText54066Of34(), StringTable.ReadText53438Of36(), StringTable.ReadText52632Of12(), StringTable.ReadText52468Of16(), StringTable.ReadText64164Of16()})
        Me.DateFormatComboBox.Location = New System.Drawing.Point(134, 17)
        Me.DateFormatComboBox.Name = StringTable.ReadText52018Of26()
        Me.DateFormatComboBox.Size = New System.Drawing.Size(110, 21)
        Me.DateFormatComboBox.TabIndex = 6
        '
        'FormatPanel
        '
        Me.FormatPanel.Controls.Add(Me.DateFormatComboBox)
        Me.FormatPanel.Controls.Add(Me.TimeFormatComboBox)
        Me.FormatPanel.Controls.Add(Me.SeparatorGroupBox)
        Me.FormatPanel.Controls.Add(Me.FormatTitleLabel)
        Me.FormatPanel.Location = New System.Drawing.Point(0, 255)
        Me.FormatPanel.Name = StringTable.ReadText51576Of30()
        Me.FormatPanel.Size = New System.Drawing.Size(643, 53)
        Me.FormatPanel.TabIndex = 53
        '
        'TaskSettingsPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FormatPanel)
        Me.Controls.Add(Me.ColumnsPanel)
        Me.Description = StringTable.ReadText62542Of200()
        Me.Name = StringTable.ReadText59896Of40()
        Me.Size = New System.Drawing.Size(643, 308)
        Me.Title = StringTable.ReadText6160Of34()
        Me.AttachmentPanel.ResumeLayout(False)
        Me.AttachmentPanel.PerformLayout()
        Me.ColumnsPanel.ResumeLayout(False)
        Me.ColumnsPanel.PerformLayout()
        Me.MetadataOptionsPanel.ResumeLayout(False)
        Me.MetadataOptionsPanel.PerformLayout()
        Me.FormatPanel.ResumeLayout(False)
        Me.FormatPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AttachmentPanel As System.Windows.Forms.Panel
    Friend WithEvents AttachmentTitleLabel As System.Windows.Forms.Label
    Friend WithEvents AttachmentComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents AttachmentHintLabel As System.Windows.Forms.Label
    Friend WithEvents ColumnsPanel As System.Windows.Forms.Panel
    Friend WithEvents SelectAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SeparatorGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents FormatTitleLabel As System.Windows.Forms.Label
    Friend WithEvents TimeFormatComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DateFormatComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents MetadataOptionsPanel As System.Windows.Forms.Panel
    Friend WithEvents NoMetadataRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ExcludeColumnsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents IncludeColumnsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AllColumnsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ColumnsHintLabel As System.Windows.Forms.Label
    Friend WithEvents ColumnsTitleLabel As System.Windows.Forms.Label
    Friend WithEvents ColumnsCheckedList As System.Windows.Forms.CheckedListBox
    Friend WithEvents FormatPanel As System.Windows.Forms.Panel
End Class
End Namespace
