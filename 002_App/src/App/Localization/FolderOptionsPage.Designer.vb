Namespace App.Localization
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FolderOptionsPage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FolderOptionsPage))
        Me.UpdateModeGroup = New System.Windows.Forms.GroupBox
        Me.OptionsPanel = New System.Windows.Forms.Panel
        Me.UpdateWithStructureOption = New System.Windows.Forms.RadioButton
        Me.UpdateFlatOption = New System.Windows.Forms.RadioButton
        Me.UpdateTopLevelOption = New System.Windows.Forms.RadioButton
        Me.UpdateStructureOnlyOption = New System.Windows.Forms.RadioButton
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.CreateUnavailableCheck = New System.Windows.Forms.CheckBox
        Me.UpdateModeGroup.SuspendLayout()
        Me.OptionsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'UpdateModeGroup
        '
        Me.UpdateModeGroup.Controls.Add(Me.OptionsPanel)
        Me.UpdateModeGroup.Location = New System.Drawing.Point(24, 48)
        Me.UpdateModeGroup.Name = StringTable.ReadText14810Of44()
        Me.UpdateModeGroup.Size = New System.Drawing.Size(501, 126)
        Me.UpdateModeGroup.TabIndex = 4
        Me.UpdateModeGroup.TabStop = False
        Me.UpdateModeGroup.Text = StringTable.ReadText14000Of30()
        '
        'OptionsPanel
        '
        Me.OptionsPanel.Controls.Add(Me.UpdateWithStructureOption)
        Me.OptionsPanel.Controls.Add(Me.UpdateFlatOption)
        Me.OptionsPanel.Controls.Add(Me.UpdateTopLevelOption)
        Me.OptionsPanel.Controls.Add(Me.UpdateStructureOnlyOption)
        Me.OptionsPanel.Location = New System.Drawing.Point(15, 14)
        Me.OptionsPanel.Name = StringTable.ReadText13544Of38()
        Me.OptionsPanel.Size = New System.Drawing.Size(480, 104)
        Me.OptionsPanel.TabIndex = 0
        '
        'UpdateWithStructureOption
        '
        Me.UpdateWithStructureOption.AutoSize = True
        Me.UpdateWithStructureOption.Checked = True
        Me.UpdateWithStructureOption.Location = New System.Drawing.Point(3, 75)
        Me.UpdateWithStructureOption.Name = StringTable.ReadText12924Of50()
        Me.UpdateWithStructureOption.Size = New System.Drawing.Size(233, 17)
        Me.UpdateWithStructureOption.TabIndex = 4
        Me.UpdateWithStructureOption.TabStop = True
        Me.UpdateWithStructureOption.Text = StringTable.ReadText44728Of94()
        Me.UpdateWithStructureOption.UseVisualStyleBackColor = True
        '
        'UpdateFlatOption
        '
        Me.UpdateFlatOption.Location = New System.Drawing.Point(3, 51)
        Me.UpdateFlatOption.Name = StringTable.ReadText25348Of42()
        Me.UpdateFlatOption.Size = New System.Drawing.Size(459, 20)
        Me.UpdateFlatOption.TabIndex = 3
        Me.UpdateFlatOption.Text = StringTable.ReadText42666Of186()
        Me.UpdateFlatOption.UseVisualStyleBackColor = True
        '
        'UpdateTopLevelOption
        '
        Me.UpdateTopLevelOption.AutoSize = True
        Me.UpdateTopLevelOption.Location = New System.Drawing.Point(3, 27)
        Me.UpdateTopLevelOption.Name = StringTable.ReadText24746Of48()
        Me.UpdateTopLevelOption.Size = New System.Drawing.Size(374, 17)
        Me.UpdateTopLevelOption.TabIndex = 2
        Me.UpdateTopLevelOption.Text = StringTable.ReadText46884Of150()
        Me.UpdateTopLevelOption.UseVisualStyleBackColor = True
        '
        'UpdateStructureOnlyOption
        '
        Me.UpdateStructureOnlyOption.AutoSize = True
        Me.UpdateStructureOnlyOption.Location = New System.Drawing.Point(3, 4)
        Me.UpdateStructureOnlyOption.Name = StringTable.ReadText10568Of52()
        Me.UpdateStructureOnlyOption.Size = New System.Drawing.Size(397, 17)
        Me.UpdateStructureOnlyOption.TabIndex = 1
        Me.UpdateStructureOnlyOption.Text = StringTable.ReadText49052Of160()
        Me.UpdateStructureOnlyOption.UseVisualStyleBackColor = True
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Location = New System.Drawing.Point(3, 0)
        Me.DescriptionLabel.Name = StringTable.TextAt51236Len32()
        Me.DescriptionLabel.Size = New System.Drawing.Size(576, 42)
        Me.DescriptionLabel.TabIndex = 0
        Me.DescriptionLabel.Text = resources.GetString(StringTable.TextAt51236Len42())
        '
        'CreateUnavailableCheck
        '
        Me.CreateUnavailableCheck.AutoSize = True
        Me.CreateUnavailableCheck.Location = New System.Drawing.Point(24, 180)
        Me.CreateUnavailableCheck.Name = StringTable.ReadText9702Of62()
        Me.CreateUnavailableCheck.Size = New System.Drawing.Size(390, 17)
        Me.CreateUnavailableCheck.TabIndex = 5
        Me.CreateUnavailableCheck.Text = StringTable.ReadText8430Of156()
        Me.CreateUnavailableCheck.UseVisualStyleBackColor = True
        '
        'FolderOptionsPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CreateUnavailableCheck)
        Me.Controls.Add(Me.UpdateModeGroup)
        Me.Controls.Add(Me.DescriptionLabel)
        Description = StringTable.ReadText5248Of184()
        Me.Name = StringTable.ReadText1980Of34()
        Me.Size = New System.Drawing.Size(643, 308)
        Title = StringTable.ReadText49942Of28()
        Me.UpdateModeGroup.ResumeLayout(False)
        Me.OptionsPanel.ResumeLayout(False)
        Me.OptionsPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UpdateModeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents OptionsPanel As System.Windows.Forms.Panel
    Friend WithEvents UpdateWithStructureOption As System.Windows.Forms.RadioButton
    Friend WithEvents UpdateFlatOption As System.Windows.Forms.RadioButton
    Friend WithEvents UpdateTopLevelOption As System.Windows.Forms.RadioButton
    Friend WithEvents UpdateStructureOnlyOption As System.Windows.Forms.RadioButton
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents CreateUnavailableCheck As System.Windows.Forms.CheckBox
End Class
End Namespace
