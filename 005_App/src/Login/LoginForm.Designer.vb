Namespace Login

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Public Class LoginForm
        Inherits System.Windows.Forms.Form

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

        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.BannerLabel = New System.Windows.Forms.Label()
            Me.PasswordBox = New System.Windows.Forms.TextBox()
            Me.UserNameBox = New System.Windows.Forms.TextBox()
            Me.PasswordLabel = New System.Windows.Forms.Label()
            Me.UserNameLabel = New System.Windows.Forms.Label()
            Me.cmdCancel = New System.Windows.Forms.Button()
            Me.Seperator1 = New System.Windows.Forms.GroupBox()
            Me.Sep1 = New System.Windows.Forms.GroupBox()
            Me.cmdOK = New System.Windows.Forms.Button()
            Me.OptionsPanel = New System.Windows.Forms.Panel()
            Me.ExampleLabel = New System.Windows.Forms.Label()
            Me.UseCredentialLabel = New System.Windows.Forms.Label()
            Me.UseSpecifiedUserRadio = New System.Windows.Forms.RadioButton()
            Me.DefaultUserLabel = New System.Windows.Forms.Label()
            Me.CurrentUserRadio = New System.Windows.Forms.RadioButton()
            Me.BannerPanel = New System.Windows.Forms.Panel()
            Me.ActionPanel = New System.Windows.Forms.Panel()
            Me.OptionsPanel.SuspendLayout()
            Me.BannerPanel.SuspendLayout()
            Me.ActionPanel.SuspendLayout()
            Me.SuspendLayout()
            '
            'BannerLabel
            '
            Me.BannerLabel.Location = New System.Drawing.Point(6, 6)
            Me.BannerLabel.Name = Strings.sm()
            Me.BannerLabel.Size = New System.Drawing.Size(348, 19)
            Me.BannerLabel.TabIndex = 0
            Me.BannerLabel.Text = Strings.uk()
            '
            'PasswordBox
            '
            Me.PasswordBox.Enabled = False
            Me.PasswordBox.Location = New System.Drawing.Point(108, 177)
            Me.PasswordBox.Name = Strings.ul()
            Me.PasswordBox.PasswordChar = "*"c
            Me.PasswordBox.Size = New System.Drawing.Size(244, 21)
            Me.PasswordBox.TabIndex = 38
            Me.PasswordBox.UseSystemPasswordChar = True
            '
            'UserNameBox
            '
            Me.UserNameBox.Enabled = False
            Me.UserNameBox.Location = New System.Drawing.Point(108, 133)
            Me.UserNameBox.Name = Strings.um()
            Me.UserNameBox.Size = New System.Drawing.Size(244, 21)
            Me.UserNameBox.TabIndex = 36
            '
            'PasswordLabel
            '
            Me.PasswordLabel.Enabled = False
            Me.PasswordLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.PasswordLabel.Location = New System.Drawing.Point(42, 177)
            Me.PasswordLabel.Name = Strings.un()
            Me.PasswordLabel.Size = New System.Drawing.Size(60, 20)
            Me.PasswordLabel.TabIndex = 37
            Me.PasswordLabel.Text = Strings.uo()
            '
            'UserNameLabel
            '
            Me.UserNameLabel.Enabled = False
            Me.UserNameLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.UserNameLabel.Location = New System.Drawing.Point(42, 133)
            Me.UserNameLabel.Name = Strings.up()
            Me.UserNameLabel.Size = New System.Drawing.Size(60, 20)
            Me.UserNameLabel.TabIndex = 35
            Me.UserNameLabel.Text = Strings.uq()
            '
            'cmdCancel
            '
            Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.cmdCancel.Location = New System.Drawing.Point(282, 8)
            Me.cmdCancel.Name = Strings.ur()
            Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
            Me.cmdCancel.TabIndex = 2
            Me.cmdCancel.Text = Strings.us()
            '
            'Seperator1
            '
            Me.Seperator1.Dock = System.Windows.Forms.DockStyle.Top
            Me.Seperator1.Location = New System.Drawing.Point(0, 0)
            Me.Seperator1.Name = Strings.ut()
            Me.Seperator1.Size = New System.Drawing.Size(364, 4)
            Me.Seperator1.TabIndex = 0
            Me.Seperator1.TabStop = False
            '
            'Sep1
            '
            Me.Sep1.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.Sep1.Location = New System.Drawing.Point(0, 24)
            Me.Sep1.Name = Strings.uu()
            Me.Sep1.Size = New System.Drawing.Size(364, 4)
            Me.Sep1.TabIndex = 1
            Me.Sep1.TabStop = False
            Me.Sep1.Text = Strings.uv()
            '
            'cmdOK
            '
            Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.cmdOK.Location = New System.Drawing.Point(202, 8)
            Me.cmdOK.Name = Strings.uw()
            Me.cmdOK.Size = New System.Drawing.Size(75, 23)
            Me.cmdOK.TabIndex = 1
            Me.cmdOK.Text = Strings.ux()
            '
            'OptionsPanel
            '
            Me.OptionsPanel.Controls.Add(Me.ExampleLabel)
            Me.OptionsPanel.Controls.Add(Me.UseCredentialLabel)
            Me.OptionsPanel.Controls.Add(Me.UseSpecifiedUserRadio)
            Me.OptionsPanel.Controls.Add(Me.DefaultUserLabel)
            Me.OptionsPanel.Controls.Add(Me.CurrentUserRadio)
            Me.OptionsPanel.Controls.Add(Me.PasswordBox)
            Me.OptionsPanel.Controls.Add(Me.UserNameBox)
            Me.OptionsPanel.Controls.Add(Me.PasswordLabel)
            Me.OptionsPanel.Controls.Add(Me.UserNameLabel)
            Me.OptionsPanel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.OptionsPanel.Location = New System.Drawing.Point(0, 28)
            Me.OptionsPanel.Name = Strings.uy()
            Me.OptionsPanel.Size = New System.Drawing.Size(364, 212)
            Me.OptionsPanel.TabIndex = 5
            '
            'ExampleLabel
            '
            Me.ExampleLabel.AutoSize = True
            Me.ExampleLabel.Enabled = False
            Me.ExampleLabel.Location = New System.Drawing.Point(102, 157)
            Me.ExampleLabel.Name = Strings.uz()
            Me.ExampleLabel.Size = New System.Drawing.Size(259, 13)
            Me.ExampleLabel.TabIndex = 43
            Me.ExampleLabel.Text = Strings.va()
            '
            'UseCredentialLabel
            '
            Me.UseCredentialLabel.Location = New System.Drawing.Point(27, 79)
            Me.UseCredentialLabel.Name = Strings.vb()
            Me.UseCredentialLabel.Size = New System.Drawing.Size(325, 39)
            Me.UseCredentialLabel.TabIndex = 42
            Me.UseCredentialLabel.Text = Strings.vc()
            '
            'UseSpecifiedUserRadio
            '
            Me.UseSpecifiedUserRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.UseSpecifiedUserRadio.Font = New System.Drawing.Font(Strings.rs(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.UseSpecifiedUserRadio.Location = New System.Drawing.Point(12, 58)
            Me.UseSpecifiedUserRadio.Name = Strings.vd()
            Me.UseSpecifiedUserRadio.Size = New System.Drawing.Size(371, 20)
            Me.UseSpecifiedUserRadio.TabIndex = 41
            Me.UseSpecifiedUserRadio.Text = Strings.ve()
            '
            'DefaultUserLabel
            '
            Me.DefaultUserLabel.Location = New System.Drawing.Point(27, 32)
            Me.DefaultUserLabel.Name = Strings.vf()
            Me.DefaultUserLabel.Size = New System.Drawing.Size(385, 21)
            Me.DefaultUserLabel.TabIndex = 40
            Me.DefaultUserLabel.Text = Strings.vg()
            '
            'CurrentUserRadio
            '
            Me.CurrentUserRadio.Checked = True
            Me.CurrentUserRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.CurrentUserRadio.Font = New System.Drawing.Font(Strings.rs(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.CurrentUserRadio.Location = New System.Drawing.Point(12, 11)
            Me.CurrentUserRadio.Name = Strings.vh()
            Me.CurrentUserRadio.Size = New System.Drawing.Size(379, 20)
            Me.CurrentUserRadio.TabIndex = 39
            Me.CurrentUserRadio.TabStop = True
            Me.CurrentUserRadio.Text = Strings.akb()
            '
            'BannerPanel
            '
            Me.BannerPanel.Controls.Add(Me.BannerLabel)
            Me.BannerPanel.Controls.Add(Me.Sep1)
            Me.BannerPanel.Dock = System.Windows.Forms.DockStyle.Top
            Me.BannerPanel.Location = New System.Drawing.Point(0, 0)
            Me.BannerPanel.Name = Strings.sl()
            Me.BannerPanel.Size = New System.Drawing.Size(364, 28)
            Me.BannerPanel.TabIndex = 4
            '
            'ActionPanel
            '
            Me.ActionPanel.Controls.Add(Me.Seperator1)
            Me.ActionPanel.Controls.Add(Me.cmdCancel)
            Me.ActionPanel.Controls.Add(Me.cmdOK)
            Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.ActionPanel.Location = New System.Drawing.Point(0, 240)
            Me.ActionPanel.Name = Strings.vi()
            Me.ActionPanel.Size = New System.Drawing.Size(364, 36)
            Me.ActionPanel.TabIndex = 3
            '
            'LoginForm
            '
            Me.AcceptButton = Me.cmdOK
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.cmdCancel
            Me.ClientSize = New System.Drawing.Size(364, 276)
            Me.Controls.Add(Me.OptionsPanel)
            Me.Controls.Add(Me.BannerPanel)
            Me.Controls.Add(Me.ActionPanel)
            Me.Font = New System.Drawing.Font(Strings.rs(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = Strings.vj()
            Me.ShowIcon = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = Strings.vk()
            Me.OptionsPanel.ResumeLayout(False)
            Me.OptionsPanel.PerformLayout()
            Me.BannerPanel.ResumeLayout(False)
            Me.ActionPanel.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

        Private WithEvents BannerLabel As System.Windows.Forms.Label
        Friend WithEvents PasswordBox As System.Windows.Forms.TextBox
        Friend WithEvents UserNameBox As System.Windows.Forms.TextBox
        Friend WithEvents PasswordLabel As System.Windows.Forms.Label
        Friend WithEvents UserNameLabel As System.Windows.Forms.Label
        Private WithEvents cmdCancel As System.Windows.Forms.Button
        Private WithEvents Seperator1 As System.Windows.Forms.GroupBox
        Private WithEvents Sep1 As System.Windows.Forms.GroupBox
        Private WithEvents cmdOK As System.Windows.Forms.Button
        Friend WithEvents OptionsPanel As System.Windows.Forms.Panel
        Private WithEvents BannerPanel As System.Windows.Forms.Panel
        Private WithEvents ActionPanel As System.Windows.Forms.Panel
        Friend WithEvents UseSpecifiedUserRadio As System.Windows.Forms.RadioButton
        Friend WithEvents DefaultUserLabel As System.Windows.Forms.Label
        Friend WithEvents CurrentUserRadio As System.Windows.Forms.RadioButton
        Friend WithEvents UseCredentialLabel As System.Windows.Forms.Label
        Friend WithEvents ExampleLabel As System.Windows.Forms.Label
    End Class

End Namespace
