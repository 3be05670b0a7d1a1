Namespace App.Modes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScheduleTaskPasswordForm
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
        Dim lblUsername As System.Windows.Forms.Label
        Dim lblPassword As System.Windows.Forms.Label
        Dim lblTaskname As System.Windows.Forms.Label
        Me.Sep1 = New System.Windows.Forms.GroupBox
        Me.Seperator1 = New System.Windows.Forms.GroupBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.BannerLabel = New System.Windows.Forms.Label
        Me.PasswordTextBox = New System.Windows.Forms.TextBox
        Me.RunAsTextBox = New System.Windows.Forms.TextBox
        Me.TaskNameTextBox = New System.Windows.Forms.TextBox
        Me.BannerPanel = New System.Windows.Forms.Panel
        Me.ActionPanel = New System.Windows.Forms.Panel
        lblUsername = New System.Windows.Forms.Label
        lblPassword = New System.Windows.Forms.Label
        lblTaskname = New System.Windows.Forms.Label
        Me.BannerPanel.SuspendLayout()
        Me.ActionPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblUsername
        '
        lblUsername.AutoSize = True
        lblUsername.FlatStyle = System.Windows.Forms.FlatStyle.System
        lblUsername.Location = New System.Drawing.Point(13, 116)
        lblUsername.Name = "lblUsername"
        lblUsername.Size = New System.Drawing.Size(57, 13)
        lblUsername.TabIndex = 5
        lblUsername.Text = "Password:"
        lblUsername.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblPassword
        '
        lblPassword.AutoSize = True
        lblPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        lblPassword.Location = New System.Drawing.Point(13, 88)
        lblPassword.Name = "lblPassword"
        lblPassword.Size = New System.Drawing.Size(45, 13)
        lblPassword.TabIndex = 3
        lblPassword.Text = "Run as:"
        lblPassword.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblTaskname
        '
        lblTaskname.AutoSize = True
        lblTaskname.FlatStyle = System.Windows.Forms.FlatStyle.System
        lblTaskname.Location = New System.Drawing.Point(13, 60)
        lblTaskname.Name = "lblTaskname"
        lblTaskname.Size = New System.Drawing.Size(63, 13)
        lblTaskname.TabIndex = 1
        lblTaskname.Text = "Taskname:"
        lblTaskname.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Sep1
        '
        Me.Sep1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Sep1.Location = New System.Drawing.Point(0, 40)
        Me.Sep1.Name = "Sep1"
        Me.Sep1.Size = New System.Drawing.Size(322, 4)
        Me.Sep1.TabIndex = 1
        Me.Sep1.TabStop = False
        Me.Sep1.Text = "GroupBox1"
        '
        'Seperator1
        '
        Me.Seperator1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Seperator1.Location = New System.Drawing.Point(0, 0)
        Me.Seperator1.Name = "Seperator1"
        Me.Seperator1.Size = New System.Drawing.Size(322, 4)
        Me.Seperator1.TabIndex = 0
        Me.Seperator1.TabStop = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(240, 8)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(160, 8)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        '
        'BannerLabel
        '
        Me.BannerLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BannerLabel.Location = New System.Drawing.Point(6, 6)
        Me.BannerLabel.Name = "BannerLabel"
        Me.BannerLabel.Size = New System.Drawing.Size(308, 30)
        Me.BannerLabel.TabIndex = 0
        Me.BannerLabel.Text = "Specify the identity that will be used to execute the scheduled task:"
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.Location = New System.Drawing.Point(79, 116)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.Size = New System.Drawing.Size(221, 21)
        Me.PasswordTextBox.TabIndex = 6
        Me.PasswordTextBox.UseSystemPasswordChar = True
        '
        'RunAsTextBox
        '
        Me.RunAsTextBox.Location = New System.Drawing.Point(79, 88)
        Me.RunAsTextBox.Name = "RunAsTextBox"
        Me.RunAsTextBox.Size = New System.Drawing.Size(221, 21)
        Me.RunAsTextBox.TabIndex = 4
        '
        'TaskNameTextBox
        '
        Me.TaskNameTextBox.Location = New System.Drawing.Point(79, 60)
        Me.TaskNameTextBox.Name = "TaskNameTextBox"
        Me.TaskNameTextBox.ReadOnly = True
        Me.TaskNameTextBox.Size = New System.Drawing.Size(221, 21)
        Me.TaskNameTextBox.TabIndex = 2
        '
        'BannerPanel
        '
        Me.BannerPanel.Controls.Add(Me.BannerLabel)
        Me.BannerPanel.Controls.Add(Me.Sep1)
        Me.BannerPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BannerPanel.Location = New System.Drawing.Point(0, 0)
        Me.BannerPanel.Name = "BannerPanel"
        Me.BannerPanel.Size = New System.Drawing.Size(322, 44)
        Me.BannerPanel.TabIndex = 0
        '
        'ActionPanel
        '
        Me.ActionPanel.Controls.Add(Me.Seperator1)
        Me.ActionPanel.Controls.Add(Me.cmdCancel)
        Me.ActionPanel.Controls.Add(Me.cmdOK)
        Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ActionPanel.Location = New System.Drawing.Point(0, 162)
        Me.ActionPanel.Name = "ActionPanel"
        Me.ActionPanel.Size = New System.Drawing.Size(322, 36)
        Me.ActionPanel.TabIndex = 7
        '
        'ScheduleTaskPasswordForm
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(322, 198)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.Controls.Add(lblUsername)
        Me.Controls.Add(Me.RunAsTextBox)
        Me.Controls.Add(lblPassword)
        Me.Controls.Add(Me.TaskNameTextBox)
        Me.Controls.Add(Me.BannerPanel)
        Me.Controls.Add(lblTaskname)
        Me.Controls.Add(Me.ActionPanel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ScheduleTaskIdentity"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Schedule Task Identity"
        Me.BannerPanel.ResumeLayout(False)
        Me.ActionPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Sep1 As System.Windows.Forms.GroupBox
    Private WithEvents Seperator1 As System.Windows.Forms.GroupBox
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents BannerLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RunAsTextBox As System.Windows.Forms.TextBox
    Private WithEvents TaskNameTextBox As System.Windows.Forms.TextBox
    Private WithEvents BannerPanel As System.Windows.Forms.Panel
    Private WithEvents ActionPanel As System.Windows.Forms.Panel
End Class
End Namespace
