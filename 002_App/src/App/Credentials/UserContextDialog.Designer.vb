Namespace App.Credentials
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserContextDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (Me.components Is Nothing) Then
            Me.components.Dispose()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserContextDialog))
        Me.Sep1 = New System.Windows.Forms.GroupBox
        Me.Seperator1 = New System.Windows.Forms.GroupBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.BannerLabel = New System.Windows.Forms.Label
        Me.BannerPanel = New System.Windows.Forms.Panel
        Me.ActionPanel = New System.Windows.Forms.Panel
        Me.DetailPanel = New System.Windows.Forms.Panel
        Me.RememberMeCheck = New System.Windows.Forms.CheckBox
        Me.ProfileBrowseButton = New System.Windows.Forms.Button
        Me.ProfileListCombo = New System.Windows.Forms.ComboBox
        Me.ExampleLabel = New System.Windows.Forms.Label
        Me.UseUserCredentialLabel = New System.Windows.Forms.Label
        Me.DefaultUseCurrentlyLoggedLabel = New System.Windows.Forms.Label
        Me.PasswordTextBox = New System.Windows.Forms.TextBox
        Me.PasswordLabel = New System.Windows.Forms.Label
        Me.UserNameLabel = New System.Windows.Forms.Label
        Me.UseUserContextRadio = New System.Windows.Forms.RadioButton
        Me.CurrentUserContextRadio = New System.Windows.Forms.RadioButton
        Me.BannerPanel.SuspendLayout()
        Me.ActionPanel.SuspendLayout()
        Me.DetailPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Sep1
        '
        Me.Sep1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Sep1.Location = New System.Drawing.Point(0, 24)
        Me.Sep1.Name = "Sep1"
        Me.Sep1.Size = New System.Drawing.Size(364, 4)
        Me.Sep1.TabIndex = 1
        Me.Sep1.TabStop = False
        Me.Sep1.Text = "GroupBox1"
        '
        'Seperator1
        '
        Me.Seperator1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Seperator1.Location = New System.Drawing.Point(0, 0)
        Me.Seperator1.Name = "Seperator1"
        Me.Seperator1.Size = New System.Drawing.Size(364, 4)
        Me.Seperator1.TabIndex = 0
        Me.Seperator1.TabStop = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(282, 8)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(202, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        '
        'BannerLabel
        '
        Me.BannerLabel.Location = New System.Drawing.Point(6, 6)
        Me.BannerLabel.Name = "BannerLabel"
        Me.BannerLabel.Size = New System.Drawing.Size(355, 20)
        Me.BannerLabel.TabIndex = 0
        Me.BannerLabel.Text = "Specify the User Context for this Site."
        '
        'BannerPanel
        '
        Me.BannerPanel.Controls.Add(Me.BannerLabel)
        Me.BannerPanel.Controls.Add(Me.Sep1)
        Me.BannerPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BannerPanel.Location = New System.Drawing.Point(0, 0)
        Me.BannerPanel.Name = "BannerPanel"
        Me.BannerPanel.Size = New System.Drawing.Size(364, 28)
        Me.BannerPanel.TabIndex = 1
        '
        'ActionPanel
        '
        Me.ActionPanel.Controls.Add(Me.Seperator1)
        Me.ActionPanel.Controls.Add(Me.cmdCancel)
        Me.ActionPanel.Controls.Add(Me.cmdOK)
        Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ActionPanel.Location = New System.Drawing.Point(0, 257)
        Me.ActionPanel.Name = "ActionPanel"
        Me.ActionPanel.Size = New System.Drawing.Size(364, 36)
        Me.ActionPanel.TabIndex = 0
        '
        'DetailPanel
        '
        Me.DetailPanel.Controls.Add(Me.RememberMeCheck)
        Me.DetailPanel.Controls.Add(Me.ProfileBrowseButton)
        Me.DetailPanel.Controls.Add(Me.ProfileListCombo)
        Me.DetailPanel.Controls.Add(Me.ExampleLabel)
        Me.DetailPanel.Controls.Add(Me.UseUserCredentialLabel)
        Me.DetailPanel.Controls.Add(Me.DefaultUseCurrentlyLoggedLabel)
        Me.DetailPanel.Controls.Add(Me.PasswordTextBox)
        Me.DetailPanel.Controls.Add(Me.PasswordLabel)
        Me.DetailPanel.Controls.Add(Me.UserNameLabel)
        Me.DetailPanel.Controls.Add(Me.UseUserContextRadio)
        Me.DetailPanel.Controls.Add(Me.CurrentUserContextRadio)
        Me.DetailPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailPanel.Location = New System.Drawing.Point(0, 28)
        Me.DetailPanel.Name = "DetailPanel"
        Me.DetailPanel.Size = New System.Drawing.Size(364, 229)
        Me.DetailPanel.TabIndex = 2
        '
        'chkRememberMe
        '
        Me.RememberMeCheck.AutoSize = True
        Me.RememberMeCheck.Enabled = False
        Me.RememberMeCheck.Location = New System.Drawing.Point(98, 207)
        Me.RememberMeCheck.Name = "chkRememberMe"
        Me.RememberMeCheck.Size = New System.Drawing.Size(94, 17)
        Me.RememberMeCheck.TabIndex = 10
        Me.RememberMeCheck.Text = "Remember Me"
        Me.RememberMeCheck.UseVisualStyleBackColor = True
        '
        'ProfileBrowseButton
        '
        Me.ProfileBrowseButton.Location = New System.Drawing.Point(324, 132)
        Me.ProfileBrowseButton.Name = "ProfileBrowseButton"
        Me.ProfileBrowseButton.Size = New System.Drawing.Size(28, 21)
        Me.ProfileBrowseButton.TabIndex = 6
        Me.ProfileBrowseButton.TabStop = False
        Me.ProfileBrowseButton.Text = "..."
        Me.ProfileBrowseButton.UseVisualStyleBackColor = True
        '
        'profileListCombo
        '
        Me.ProfileListCombo.Enabled = False
        Me.ProfileListCombo.FormattingEnabled = True
        Me.ProfileListCombo.Location = New System.Drawing.Point(98, 133)
        Me.ProfileListCombo.Name = "profileListCombo"
        Me.ProfileListCombo.Size = New System.Drawing.Size(220, 21)
        Me.ProfileListCombo.TabIndex = 5
        '
        'ExampleLabel
        '
        Me.ExampleLabel.AutoSize = True
        Me.ExampleLabel.Enabled = False
        Me.ExampleLabel.Location = New System.Drawing.Point(95, 157)
        Me.ExampleLabel.Name = "ExampleLabel"
        Me.ExampleLabel.Size = New System.Drawing.Size(259, 13)
        Me.ExampleLabel.TabIndex = 7
        Me.ExampleLabel.Text = "Ex : servername\username (or) username"
        '
        'UseUserCredentialLabel
        '
        Me.UseUserCredentialLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UseUserCredentialLabel.Location = New System.Drawing.Point(16, 80)
        Me.UseUserCredentialLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.UseUserCredentialLabel.Name = "UseUserCredentialLabel"
        Me.UseUserCredentialLabel.Size = New System.Drawing.Size(345, 52)
        Me.UseUserCredentialLabel.TabIndex = 3
        Me.UseUserCredentialLabel.Text = "Specify a Windows user name and password to execute under their security context " & _
            "on this site."
        '
        'DefaultUseCurrentlyLoggedLabel
        '
        Me.DefaultUseCurrentlyLoggedLabel.Location = New System.Drawing.Point(16, 31)
        Me.DefaultUseCurrentlyLoggedLabel.Name = "DefaultUseCurrentlyLoggedLabel"
        Me.DefaultUseCurrentlyLoggedLabel.Size = New System.Drawing.Size(325, 21)
        Me.DefaultUseCurrentlyLoggedLabel.TabIndex = 1
        Me.DefaultUseCurrentlyLoggedLabel.Text = "The current user's security context will be used."
        '
        'txtPassword
        '
        Me.PasswordTextBox.Enabled = False
        Me.PasswordTextBox.Location = New System.Drawing.Point(98, 180)
        Me.PasswordTextBox.Name = "txtPassword"
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.Size = New System.Drawing.Size(217, 21)
        Me.PasswordTextBox.TabIndex = 9
        Me.PasswordTextBox.UseSystemPasswordChar = True
        '
        'PasswordLabel
        '
        Me.PasswordLabel.Enabled = False
        Me.PasswordLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PasswordLabel.Location = New System.Drawing.Point(35, 180)
        Me.PasswordLabel.Name = "PasswordLabel"
        Me.PasswordLabel.Size = New System.Drawing.Size(60, 20)
        Me.PasswordLabel.TabIndex = 8
        Me.PasswordLabel.Text = "Password:"
        '
        'UserNameLabel
        '
        Me.UserNameLabel.Enabled = False
        Me.UserNameLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UserNameLabel.Location = New System.Drawing.Point(35, 133)
        Me.UserNameLabel.Name = "UserNameLabel"
        Me.UserNameLabel.Size = New System.Drawing.Size(60, 20)
        Me.UserNameLabel.TabIndex = 4
        Me.UserNameLabel.Text = "User Name:"
        '
        'optUseUserContext
        '
        Me.UseUserContextRadio.AutoSize = True
        Me.UseUserContextRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UseUserContextRadio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UseUserContextRadio.Location = New System.Drawing.Point(10, 60)
        Me.UseUserContextRadio.Name = "optUseUserContext"
        Me.UseUserContextRadio.Size = New System.Drawing.Size(187, 18)
        Me.UseUserContextRadio.TabIndex = 2
        Me.UseUserContextRadio.Text = "Use specific user credentials:"
        '
        'optCurrentUserContext
        '
        Me.CurrentUserContextRadio.AutoSize = True
        Me.CurrentUserContextRadio.Checked = True
        Me.CurrentUserContextRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CurrentUserContextRadio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrentUserContextRadio.Location = New System.Drawing.Point(10, 11)
        Me.CurrentUserContextRadio.Name = "optCurrentUserContext"
        Me.CurrentUserContextRadio.Size = New System.Drawing.Size(240, 18)
        Me.CurrentUserContextRadio.TabIndex = 0
        Me.CurrentUserContextRadio.TabStop = True
        Me.CurrentUserContextRadio.Text = "Use current logged in user's context:"
        '
        'UserLoginForm
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(364, 293)
        Me.Controls.Add(Me.DetailPanel)
        Me.Controls.Add(Me.BannerPanel)
        Me.Controls.Add(Me.ActionPanel)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UserLoginForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "User Identity"
        Me.BannerPanel.ResumeLayout(False)
        Me.ActionPanel.ResumeLayout(False)
        Me.DetailPanel.ResumeLayout(False)
        Me.DetailPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents Sep1 As System.Windows.Forms.GroupBox
    Private WithEvents Seperator1 As System.Windows.Forms.GroupBox
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents BannerLabel As System.Windows.Forms.Label
    Private WithEvents BannerPanel As System.Windows.Forms.Panel
    Private WithEvents ActionPanel As System.Windows.Forms.Panel
    Friend WithEvents DetailPanel As System.Windows.Forms.Panel
    Friend WithEvents ExampleLabel As System.Windows.Forms.Label
    Friend WithEvents UseUserCredentialLabel As System.Windows.Forms.Label
    Friend WithEvents DefaultUseCurrentlyLoggedLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents UserNameLabel As System.Windows.Forms.Label
    Friend WithEvents UseUserContextRadio As System.Windows.Forms.RadioButton
    Friend WithEvents CurrentUserContextRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ProfileBrowseButton As System.Windows.Forms.Button
    Friend WithEvents ProfileListCombo As System.Windows.Forms.ComboBox
    Friend WithEvents RememberMeCheck As System.Windows.Forms.CheckBox
End Class
End Namespace
