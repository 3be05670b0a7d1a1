Imports App.Localization

Namespace SetupWizard
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TaskWizardForm2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If Not (Me.Navigator Is Nothing) Then
                Me.Navigator.Dispose()
                Me.Navigator = Nothing
            End If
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
        Me.BannerSeperatorGroupBox = New System.Windows.Forms.GroupBox()
        Me.ContainerPanel = New System.Windows.Forms.Panel()
        Me.BannerDescriptionLabel = New System.Windows.Forms.Label()
        Me.BannerTitleLabel = New System.Windows.Forms.Label()
        Me.BannerPanel = New System.Windows.Forms.Panel()
        Me.TaskLogo = New System.Windows.Forms.PictureBox()
        Me.TaskCancelButton = New System.Windows.Forms.Button()
        Me.FinishButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.NavigatorSeperatorGroupBox = New System.Windows.Forms.GroupBox()
        Me.BackButton = New System.Windows.Forms.Button()
        Me.NavigationPanel = New System.Windows.Forms.Panel()
        Me.BannerPanel.SuspendLayout()
        CType(Me.TaskLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavigationPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'BannerSeperatorGroupBox
        '
        Me.BannerSeperatorGroupBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BannerSeperatorGroupBox.Location = New System.Drawing.Point(0, 66)
        Me.BannerSeperatorGroupBox.Name = StringTable.ReadText59348Of46()
        Me.BannerSeperatorGroupBox.Size = New System.Drawing.Size(644, 3)
        Me.BannerSeperatorGroupBox.TabIndex = 2
        Me.BannerSeperatorGroupBox.TabStop = False
        '
        'ContainerPanel
        '
        Me.ContainerPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContainerPanel.Location = New System.Drawing.Point(0, 69)
        Me.ContainerPanel.Name = StringTable.ReadText52406Of28()
        Me.ContainerPanel.Padding = New System.Windows.Forms.Padding(5)
        Me.ContainerPanel.Size = New System.Drawing.Size(644, 309)
        Me.ContainerPanel.TabIndex = 9
        '
        'BannerDescriptionLabel
        '
        Me.BannerDescriptionLabel.Location = New System.Drawing.Point(21, 27)
        Me.BannerDescriptionLabel.Name = StringTable.ReadText58386Of44()
        Me.BannerDescriptionLabel.Size = New System.Drawing.Size(484, 33)
        Me.BannerDescriptionLabel.TabIndex = 1
        Me.BannerDescriptionLabel.Text = StringTable.ReadText57766Of108()
        '
        'BannerTitleLabel
        '
        Me.BannerTitleLabel.AutoSize = True
        Me.BannerTitleLabel.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BannerTitleLabel.Location = New System.Drawing.Point(6, 6)
        Me.BannerTitleLabel.Name = StringTable.ReadText56124Of32()
        Me.BannerTitleLabel.Size = New System.Drawing.Size(234, 17)
        Me.BannerTitleLabel.TabIndex = 0
        Me.BannerTitleLabel.Text = StringTable.ReadText55728Of60()
        '
        'BannerPanel
        '
        Me.BannerPanel.BackColor = System.Drawing.SystemColors.Window
        Me.BannerPanel.Controls.Add(Me.TaskLogo)
        Me.BannerPanel.Controls.Add(Me.BannerSeperatorGroupBox)
        Me.BannerPanel.Controls.Add(Me.BannerDescriptionLabel)
        Me.BannerPanel.Controls.Add(Me.BannerTitleLabel)
        Me.BannerPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BannerPanel.Location = New System.Drawing.Point(0, 0)
        Me.BannerPanel.Name = StringTable.ReadText37948Of22()
        Me.BannerPanel.Size = New System.Drawing.Size(644, 69)
        Me.BannerPanel.TabIndex = 8
        '
        'TaskLogo
        '
        Me.TaskLogo.Image = Global.My.Resources.Resources.AdvancedMode
        Me.TaskLogo.Location = New System.Drawing.Point(584, 12)
        Me.TaskLogo.Name = StringTable.ReadText54822Of16()
        Me.TaskLogo.Size = New System.Drawing.Size(48, 48)
        Me.TaskLogo.TabIndex = 0
        Me.TaskLogo.TabStop = False
        '
        'TaskCancelButton
        '
        Me.TaskCancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TaskCancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.TaskCancelButton.Location = New System.Drawing.Point(557, 9)
        Me.TaskCancelButton.Name = StringTable.ReadText54526Of32()
        Me.TaskCancelButton.Size = New System.Drawing.Size(75, 23)
        Me.TaskCancelButton.TabIndex = 4
        Me.TaskCancelButton.Text = StringTable.ReadText40622Of14()
        Me.TaskCancelButton.UseVisualStyleBackColor = True
        '
        'FinishButton
        '
        Me.FinishButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FinishButton.Enabled = False
        Me.FinishButton.Location = New System.Drawing.Point(478, 9)
        Me.FinishButton.Name = StringTable.ReadText53982Of24()
        Me.FinishButton.Size = New System.Drawing.Size(75, 23)
        Me.FinishButton.TabIndex = 3
        Me.FinishButton.Text = StringTable.ReadText53474Of14()
        Me.FinishButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(399, 9)
        Me.NextButton.Name = StringTable.ReadText15366Of20()
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 2
        Me.NextButton.Text = StringTable.ReadText53142Of14()
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'NavigatorSeperatorGroupBox
        '
        Me.NavigatorSeperatorGroupBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.NavigatorSeperatorGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.NavigatorSeperatorGroupBox.Name = StringTable.TextAt12426Len52()
        Me.NavigatorSeperatorGroupBox.Size = New System.Drawing.Size(644, 3)
        Me.NavigatorSeperatorGroupBox.TabIndex = 0
        Me.NavigatorSeperatorGroupBox.TabStop = False
        '
        'BackButton
        '
        Me.BackButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BackButton.Enabled = False
        Me.BackButton.Location = New System.Drawing.Point(324, 9)
        Me.BackButton.Name = StringTable.ReadText45392Of20()
        Me.BackButton.Size = New System.Drawing.Size(75, 23)
        Me.BackButton.TabIndex = 1
        Me.BackButton.Text = StringTable.ReadText52870Of14()
        Me.BackButton.UseVisualStyleBackColor = True
        '
        'NavigationPanel
        '
        Me.NavigationPanel.Controls.Add(Me.TaskCancelButton)
        Me.NavigationPanel.Controls.Add(Me.FinishButton)
        Me.NavigationPanel.Controls.Add(Me.NextButton)
        Me.NavigationPanel.Controls.Add(Me.BackButton)
        Me.NavigationPanel.Controls.Add(Me.NavigatorSeperatorGroupBox)
        Me.NavigationPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.NavigationPanel.Location = New System.Drawing.Point(0, 378)
        Me.NavigationPanel.Name = StringTable.ReadText52556Of30()
        Me.NavigationPanel.Size = New System.Drawing.Size(644, 40)
        Me.NavigationPanel.TabIndex = 10
        '
        'TaskWizardForm2
        '
        Me.AcceptButton = Me.NextButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.TaskCancelButton
        Me.ClientSize = New System.Drawing.Size(644, 418)
        Me.Controls.Add(Me.ContainerPanel)
        Me.Controls.Add(Me.BannerPanel)
        Me.Controls.Add(Me.NavigationPanel)
        Me.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.ReadText52136Of34()
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringTable.TextAt51128Len38()
        Me.BannerPanel.ResumeLayout(False)
        Me.BannerPanel.PerformLayout()
        CType(Me.TaskLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavigationPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents BannerSeperatorGroupBox As System.Windows.Forms.GroupBox
    Private WithEvents ContainerPanel As System.Windows.Forms.Panel
    Private WithEvents BannerDescriptionLabel As System.Windows.Forms.Label
    Private WithEvents BannerTitleLabel As System.Windows.Forms.Label
    Private WithEvents BannerPanel As System.Windows.Forms.Panel
    Private WithEvents TaskCancelButton As System.Windows.Forms.Button
    Private WithEvents FinishButton As System.Windows.Forms.Button
    Private WithEvents NextButton As System.Windows.Forms.Button
    Private WithEvents NavigatorSeperatorGroupBox As System.Windows.Forms.GroupBox
    Private WithEvents BackButton As System.Windows.Forms.Button
    Private WithEvents NavigationPanel As System.Windows.Forms.Panel
    Friend WithEvents TaskLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Navigator As Wizard.WizardNavigator
End Class
End Namespace
