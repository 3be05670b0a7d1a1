Namespace ActivityLogViewer

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class CleanupForm
        Inherits System.Windows.Forms.Form

        'Form overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
            Me.StatusLabel = New System.Windows.Forms.Label
            Me.DaysLabel = New System.Windows.Forms.Label
            Me.CountLabel = New System.Windows.Forms.Label
            Me.DaysCheckBox = New System.Windows.Forms.CheckBox
            Me.CountCheckBox = New System.Windows.Forms.CheckBox
            Me.OptionsGroup = New System.Windows.Forms.GroupBox
            Me.Progress = New System.Windows.Forms.ProgressBar
            Me.DaysTextBox = New System.Windows.Forms.TextBox
            Me.RunButton = New System.Windows.Forms.Button
            Me.Separator = New System.Windows.Forms.GroupBox
            Me.CloseButton = New System.Windows.Forms.Button
            Me.CountTextBox = New System.Windows.Forms.TextBox
            Me.DescriptionLabel = New System.Windows.Forms.Label
            Me.ButtonPanel = New System.Windows.Forms.Panel
            Me.ButtonPanel.SuspendLayout()
            Me.SuspendLayout()
            '
            'StatusLabel
            '
            Me.StatusLabel.Location = New System.Drawing.Point(8, 110)
            Me.StatusLabel.Name = "StatusLabel"
            Me.StatusLabel.Size = New System.Drawing.Size(304, 16)
            Me.StatusLabel.TabIndex = 21
            '
            'DaysLabel
            '
            Me.DaysLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.DaysLabel.Location = New System.Drawing.Point(220, 82)
            Me.DaysLabel.Name = "DaysLabel"
            Me.DaysLabel.Size = New System.Drawing.Size(72, 16)
            Me.DaysLabel.TabIndex = 17
            Me.DaysLabel.Text = "before today"
            '
            'CountLabel
            '
            Me.CountLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.CountLabel.Location = New System.Drawing.Point(220, 54)
            Me.CountLabel.Name = "CountLabel"
            Me.CountLabel.Size = New System.Drawing.Size(72, 16)
            Me.CountLabel.TabIndex = 14
            Me.CountLabel.Text = "older than"
            '
            'DaysCheckBox
            '
            Me.DaysCheckBox.Checked = True
            Me.DaysCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
            Me.DaysCheckBox.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.DaysCheckBox.Location = New System.Drawing.Point(8, 78)
            Me.DaysCheckBox.Name = "DaysCheckBox"
            Me.DaysCheckBox.Size = New System.Drawing.Size(148, 24)
            Me.DaysCheckBox.TabIndex = 16
            Me.DaysCheckBox.Text = "List item created the"
            '
            'CountCheckBox
            '
            Me.CountCheckBox.Checked = True
            Me.CountCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
            Me.CountCheckBox.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.CountCheckBox.Location = New System.Drawing.Point(8, 50)
            Me.CountCheckBox.Name = "CountCheckBox"
            Me.CountCheckBox.Size = New System.Drawing.Size(148, 24)
            Me.CountCheckBox.TabIndex = 13
            Me.CountCheckBox.Text = "List item last modified"
            '
            'OptionsGroup
            '
            Me.OptionsGroup.Location = New System.Drawing.Point(0, 38)
            Me.OptionsGroup.Name = "OptionsGroup"
            Me.OptionsGroup.Size = New System.Drawing.Size(324, 4)
            Me.OptionsGroup.TabIndex = 12
            Me.OptionsGroup.TabStop = False
            '
            'Progress
            '
            Me.Progress.Location = New System.Drawing.Point(8, 126)
            Me.Progress.Name = "Progress"
            Me.Progress.Size = New System.Drawing.Size(304, 16)
            Me.Progress.TabIndex = 19
            Me.Progress.Visible = False
            '
            'DaysTextBox
            '
            Me.DaysTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.DaysTextBox.Location = New System.Drawing.Point(160, 78)
            Me.DaysTextBox.Name = "DaysTextBox"
            Me.DaysTextBox.Size = New System.Drawing.Size(56, 21)
            Me.DaysTextBox.TabIndex = 18
            Me.DaysTextBox.Text = "0"
            '
            'RunButton
            '
            Me.RunButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.RunButton.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.RunButton.Location = New System.Drawing.Point(156, 8)
            Me.RunButton.Name = "RunButton"
            Me.RunButton.Size = New System.Drawing.Size(75, 23)
            Me.RunButton.TabIndex = 1
            Me.RunButton.Text = "OK"
            '
            'Separator
            '
            Me.Separator.Dock = System.Windows.Forms.DockStyle.Top
            Me.Separator.Location = New System.Drawing.Point(0, 0)
            Me.Separator.Name = "Separator"
            Me.Separator.Size = New System.Drawing.Size(324, 4)
            Me.Separator.TabIndex = 0
            Me.Separator.TabStop = False
            '
            'CloseButton
            '
            Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.CloseButton.Location = New System.Drawing.Point(240, 8)
            Me.CloseButton.Name = "CloseButton"
            Me.CloseButton.Size = New System.Drawing.Size(75, 23)
            Me.CloseButton.TabIndex = 2
            Me.CloseButton.Text = "Cancel"
            '
            'CountTextBox
            '
            Me.CountTextBox.Location = New System.Drawing.Point(160, 50)
            Me.CountTextBox.Name = "CountTextBox"
            Me.CountTextBox.Size = New System.Drawing.Size(56, 21)
            Me.CountTextBox.TabIndex = 15
            Me.CountTextBox.Text = "0"
            '
            'DescriptionLabel
            '
            Me.DescriptionLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.DescriptionLabel.Location = New System.Drawing.Point(4, 4)
            Me.DescriptionLabel.Name = "DescriptionLabel"
            Me.DescriptionLabel.Size = New System.Drawing.Size(315, 40)
            Me.DescriptionLabel.TabIndex = 11
            Me.DescriptionLabel.Text = "This option finds all list items in each of the selected lists, which were create" & _
                "d or modified X or more days ago and replaces their content with the text of the" & _
                " tracking field value."
            '
            'ButtonPanel
            '
            Me.ButtonPanel.Controls.Add(Me.RunButton)
            Me.ButtonPanel.Controls.Add(Me.Separator)
            Me.ButtonPanel.Controls.Add(Me.CloseButton)
            Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.ButtonPanel.Location = New System.Drawing.Point(0, 152)
            Me.ButtonPanel.Name = "ButtonPanel"
            Me.ButtonPanel.Size = New System.Drawing.Size(324, 36)
            Me.ButtonPanel.TabIndex = 20
            '
            'CleanupForm
            '
            Me.AcceptButton = Me.RunButton
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.CloseButton
            Me.ClientSize = New System.Drawing.Size(324, 188)
            Me.Controls.Add(Me.StatusLabel)
            Me.Controls.Add(Me.DaysLabel)
            Me.Controls.Add(Me.CountLabel)
            Me.Controls.Add(Me.DaysCheckBox)
            Me.Controls.Add(Me.CountCheckBox)
            Me.Controls.Add(Me.OptionsGroup)
            Me.Controls.Add(Me.Progress)
            Me.Controls.Add(Me.DaysTextBox)
            Me.Controls.Add(Me.CountTextBox)
            Me.Controls.Add(Me.DescriptionLabel)
            Me.Controls.Add(Me.ButtonPanel)
            Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "CleanupForm"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Clean Up List"
            Me.ButtonPanel.ResumeLayout(False)
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents StatusLabel As System.Windows.Forms.Label
        Friend WithEvents DaysLabel As System.Windows.Forms.Label
        Friend WithEvents CountLabel As System.Windows.Forms.Label
        Friend WithEvents DaysCheckBox As System.Windows.Forms.CheckBox
        Friend WithEvents CountCheckBox As System.Windows.Forms.CheckBox
        Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
        Friend WithEvents Progress As System.Windows.Forms.ProgressBar
        Friend WithEvents DaysTextBox As System.Windows.Forms.TextBox
        Friend WithEvents RunButton As System.Windows.Forms.Button
        Friend WithEvents Separator As System.Windows.Forms.GroupBox
        Friend WithEvents CloseButton As System.Windows.Forms.Button
        Friend WithEvents CountTextBox As System.Windows.Forms.TextBox
        Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
        Friend WithEvents ButtonPanel As System.Windows.Forms.Panel

    End Class
End Namespace
