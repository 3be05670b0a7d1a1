Imports App.Localization

Namespace App.Credentials
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CredentialsDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CredentialsDialog))
        Me.ProfileCombo = New System.Windows.Forms.ComboBox
        Me.ExampleLabel = New System.Windows.Forms.Label
        Me.UseUserCredentialLabel = New System.Windows.Forms.Label
        Me.DefaultUseCurrentLabel = New System.Windows.Forms.Label
        Me.PasswordTextBox = New System.Windows.Forms.TextBox
        Me.PasswordLabel = New System.Windows.Forms.Label
        Me.UserNameLabel = New System.Windows.Forms.Label
        Me.UseUserContextRadio = New System.Windows.Forms.RadioButton
        Me.CurrentUserContextRadio = New System.Windows.Forms.RadioButton
        Me.Seperator1 = New System.Windows.Forms.GroupBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.BannerLabel = New System.Windows.Forms.Label
        Me.Sep1 = New System.Windows.Forms.GroupBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.DetailPanel = New System.Windows.Forms.Panel
        Me.UserCredentialPanel = New System.Windows.Forms.Panel
        Me.HelpPictureBox = New System.Windows.Forms.PictureBox
        Me.UseSpecifiedCredentialsCheck = New System.Windows.Forms.CheckBox
        Me.ProfileBrowseButton = New System.Windows.Forms.Button
        Me.BannerPanel = New System.Windows.Forms.Panel
        Me.ActionPanel = New System.Windows.Forms.Panel
        Me.DetailPanel.SuspendLayout()
        Me.UserCredentialPanel.SuspendLayout()
        CType(Me.HelpPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BannerPanel.SuspendLayout()
        Me.ActionPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProfileCombo
        '
        Me.ProfileCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProfileCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ProfileCombo.FormattingEnabled = True
        Me.ProfileCombo.Location = New System.Drawing.Point(69, 0)
        Me.ProfileCombo.Name = StringTable.ReadText16206Of32()
        Me.ProfileCombo.Size = New System.Drawing.Size(269, 21)
        Me.ProfileCombo.TabIndex = 0
        '
        'ExampleLabel
        '
        Me.ExampleLabel.AutoSize = True
        Me.ExampleLabel.Location = New System.Drawing.Point(66, 24)
        Me.ExampleLabel.Name = StringTable.ReadText16670Of24()
        Me.ExampleLabel.Size = New System.Drawing.Size(259, 13)
        Me.ExampleLabel.TabIndex = 5
        Me.ExampleLabel.Text = StringTable.ReadText16100Of94()
        '
        'UseUserCredentialLabel
        '
        Me.UseUserCredentialLabel.Location = New System.Drawing.Point(27, 80)
        Me.UseUserCredentialLabel.Name = StringTable.EncodedText339()
        Me.UseUserCredentialLabel.Size = New System.Drawing.Size(458, 29)
        Me.UseUserCredentialLabel.TabIndex = 3
        Me.UseUserCredentialLabel.Text = StringTable.EncodedText340()
        '
        'DefaultUseCurrentLabel
        '
        Me.DefaultUseCurrentLabel.Location = New System.Drawing.Point(27, 32)
        Me.DefaultUseCurrentLabel.Name = StringTable.ReadText15134Of60()
        Me.DefaultUseCurrentLabel.Size = New System.Drawing.Size(385, 21)
        Me.DefaultUseCurrentLabel.TabIndex = 0
        Me.DefaultUseCurrentLabel.Text = StringTable.EncodedText341()
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.Location = New System.Drawing.Point(69, 47)
        Me.PasswordTextBox.Name = StringTable.EncodedText182()
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.Size = New System.Drawing.Size(266, 21)
        Me.PasswordTextBox.TabIndex = 3
        Me.PasswordTextBox.UseSystemPasswordChar = True
        '
        'PasswordLabel
        '
        Me.PasswordLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PasswordLabel.Location = New System.Drawing.Point(3, 47)
        Me.PasswordLabel.Name = StringTable.ReadText30376Of26()
        Me.PasswordLabel.Size = New System.Drawing.Size(60, 20)
        Me.PasswordLabel.TabIndex = 8
        Me.PasswordLabel.Text = StringTable.EncodedText184()
        '
        'UserNameLabel
        '
        Me.UserNameLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UserNameLabel.Location = New System.Drawing.Point(3, 0)
        Me.UserNameLabel.Name = StringTable.EncodedText342()
        Me.UserNameLabel.Size = New System.Drawing.Size(60, 20)
        Me.UserNameLabel.TabIndex = 1
        Me.UserNameLabel.Text = StringTable.EncodedText343()
        '
        'UseUserContextRadio
        '
        Me.UseUserContextRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UseUserContextRadio.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UseUserContextRadio.Location = New System.Drawing.Point(12, 59)
        Me.UseUserContextRadio.Name = StringTable.EncodedText344()
        Me.UseUserContextRadio.Size = New System.Drawing.Size(371, 20)
        Me.UseUserContextRadio.TabIndex = 1
        Me.UseUserContextRadio.Text = StringTable.EncodedText345()
        '
        'CurrentUserContextRadio
        '
        Me.CurrentUserContextRadio.Checked = True
        Me.CurrentUserContextRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CurrentUserContextRadio.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrentUserContextRadio.Location = New System.Drawing.Point(12, 11)
        Me.CurrentUserContextRadio.Name = StringTable.EncodedText346()
        Me.CurrentUserContextRadio.Size = New System.Drawing.Size(379, 20)
        Me.CurrentUserContextRadio.TabIndex = 0
        Me.CurrentUserContextRadio.TabStop = True
        Me.CurrentUserContextRadio.Text = StringTable.EncodedText347()
        '
        'Seperator1
        '
        Me.Seperator1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Seperator1.Location = New System.Drawing.Point(0, 0)
        Me.Seperator1.Name = StringTable.EncodedText187()
        Me.Seperator1.Size = New System.Drawing.Size(491, 4)
        Me.Seperator1.TabIndex = 0
        Me.Seperator1.TabStop = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(409, 8)
        Me.cmdCancel.Name = StringTable.EncodedText188()
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = StringTable.ReadText40622Of14()
        '
        'BannerLabel
        '
        Me.BannerLabel.Location = New System.Drawing.Point(6, 6)
        Me.BannerLabel.Name = StringTable.EncodedText002()
        Me.BannerLabel.Size = New System.Drawing.Size(415, 20)
        Me.BannerLabel.TabIndex = 0
        Me.BannerLabel.Text = StringTable.EncodedText348()
        '
        'Sep1
        '
        Me.Sep1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Sep1.Location = New System.Drawing.Point(0, 24)
        Me.Sep1.Name = StringTable.EncodedText004()
        Me.Sep1.Size = New System.Drawing.Size(491, 4)
        Me.Sep1.TabIndex = 1
        Me.Sep1.TabStop = False
        Me.Sep1.Text = StringTable.ReadText30464Of18()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(329, 8)
        Me.cmdOK.Name = StringTable.EncodedText190()
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = StringTable.TextAt40924Len6()
        '
        'DetailPanel
        '
        Me.DetailPanel.Controls.Add(Me.UserCredentialPanel)
        Me.DetailPanel.Controls.Add(Me.UseUserCredentialLabel)
        Me.DetailPanel.Controls.Add(Me.DefaultUseCurrentLabel)
        Me.DetailPanel.Controls.Add(Me.UseUserContextRadio)
        Me.DetailPanel.Controls.Add(Me.CurrentUserContextRadio)
        Me.DetailPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailPanel.Location = New System.Drawing.Point(0, 28)
        Me.DetailPanel.Name = StringTable.ReadText25160Of22()
        Me.DetailPanel.Size = New System.Drawing.Size(491, 254)
        Me.DetailPanel.TabIndex = 0
        '
        'UserCredentialPanel
        '
        Me.UserCredentialPanel.Controls.Add(Me.UserNameLabel)
        Me.UserCredentialPanel.Controls.Add(Me.HelpPictureBox)
        Me.UserCredentialPanel.Controls.Add(Me.PasswordLabel)
        Me.UserCredentialPanel.Controls.Add(Me.UseSpecifiedCredentialsCheck)
        Me.UserCredentialPanel.Controls.Add(Me.PasswordTextBox)
        Me.UserCredentialPanel.Controls.Add(Me.ProfileBrowseButton)
        Me.UserCredentialPanel.Controls.Add(Me.ExampleLabel)
        Me.UserCredentialPanel.Controls.Add(Me.ProfileCombo)
        Me.UserCredentialPanel.Enabled = False
        Me.UserCredentialPanel.Location = New System.Drawing.Point(48, 118)
        Me.UserCredentialPanel.Name = StringTable.EncodedText349()
        Me.UserCredentialPanel.Size = New System.Drawing.Size(437, 130)
        Me.UserCredentialPanel.TabIndex = 2
        '
        'HelpPictureBox
        '
        Me.HelpPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.HelpPictureBox.Image = CType(resources.GetObject(StringTable.ReadText206Of108()), System.Drawing.Image)
        Me.HelpPictureBox.Location = New System.Drawing.Point(114, 115)
        Me.HelpPictureBox.Name = StringTable.ReadText206Of96()
        Me.HelpPictureBox.Size = New System.Drawing.Size(16, 16)
        Me.HelpPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.HelpPictureBox.TabIndex = 48
        Me.HelpPictureBox.TabStop = False
        Me.HelpPictureBox.Visible = False
        '
        'UseSpecifiedCredentialsCheck
        '
        Me.UseSpecifiedCredentialsCheck.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.UseSpecifiedCredentialsCheck.Location = New System.Drawing.Point(3, 75)
        Me.UseSpecifiedCredentialsCheck.Name = StringTable.EncodedText350()
        Me.UseSpecifiedCredentialsCheck.Size = New System.Drawing.Size(423, 60)
        Me.UseSpecifiedCredentialsCheck.TabIndex = 47
        Me.UseSpecifiedCredentialsCheck.Text = resources.GetString(StringTable.EncodedText351())
        Me.UseSpecifiedCredentialsCheck.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.UseSpecifiedCredentialsCheck.UseVisualStyleBackColor = True
        '
        'ProfileBrowseButton
        '
        Me.ProfileBrowseButton.Location = New System.Drawing.Point(342, 0)
        Me.ProfileBrowseButton.Name = StringTable.EncodedText352()
        Me.ProfileBrowseButton.Size = New System.Drawing.Size(28, 21)
        Me.ProfileBrowseButton.TabIndex = 4
        Me.ProfileBrowseButton.TabStop = False
        Me.ProfileBrowseButton.Text = StringTable.ReadText59520Of8()
        Me.ProfileBrowseButton.UseVisualStyleBackColor = True
        '
        'BannerPanel
        '
        Me.BannerPanel.Controls.Add(Me.BannerLabel)
        Me.BannerPanel.Controls.Add(Me.Sep1)
        Me.BannerPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BannerPanel.Location = New System.Drawing.Point(0, 0)
        Me.BannerPanel.Name = StringTable.ReadText37948Of22()
        Me.BannerPanel.Size = New System.Drawing.Size(491, 28)
        Me.BannerPanel.TabIndex = 4
        '
        'ActionPanel
        '
        Me.ActionPanel.Controls.Add(Me.Seperator1)
        Me.ActionPanel.Controls.Add(Me.cmdCancel)
        Me.ActionPanel.Controls.Add(Me.cmdOK)
        Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ActionPanel.Location = New System.Drawing.Point(0, 282)
        Me.ActionPanel.Name = StringTable.TextAt18270Len22()
        Me.ActionPanel.Size = New System.Drawing.Size(491, 36)
        Me.ActionPanel.TabIndex = 3
        '
        'CredentialsDialog
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(491, 318)
        Me.Controls.Add(Me.DetailPanel)
        Me.Controls.Add(Me.BannerPanel)
        Me.Controls.Add(Me.ActionPanel)
        Me.Font = New System.Drawing.Font(StringTable.TextAt39488Len12(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject(StringTable.EncodedText353()), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.EncodedText354()
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringTable.EncodedText334()
        Me.DetailPanel.ResumeLayout(False)
        Me.UserCredentialPanel.ResumeLayout(False)
        Me.UserCredentialPanel.PerformLayout()
        CType(Me.HelpPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BannerPanel.ResumeLayout(False)
        Me.ActionPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ProfileCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ExampleLabel As System.Windows.Forms.Label
    Friend WithEvents UseUserCredentialLabel As System.Windows.Forms.Label
    Friend WithEvents DefaultUseCurrentLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents UserNameLabel As System.Windows.Forms.Label
    Friend WithEvents UseUserContextRadio As System.Windows.Forms.RadioButton
    Friend WithEvents CurrentUserContextRadio As System.Windows.Forms.RadioButton
    Private WithEvents Seperator1 As System.Windows.Forms.GroupBox
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Private WithEvents BannerLabel As System.Windows.Forms.Label
    Private WithEvents Sep1 As System.Windows.Forms.GroupBox
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents DetailPanel As System.Windows.Forms.Panel
    Friend WithEvents ProfileBrowseButton As System.Windows.Forms.Button
    Private WithEvents BannerPanel As System.Windows.Forms.Panel
    Private WithEvents ActionPanel As System.Windows.Forms.Panel
    Friend WithEvents UseSpecifiedCredentialsCheck As System.Windows.Forms.CheckBox
    Friend WithEvents HelpPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents UserCredentialPanel As System.Windows.Forms.Panel

End Class
End Namespace
