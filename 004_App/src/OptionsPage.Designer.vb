<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsPage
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
        Me.SelectAllCheckBox = New System.Windows.Forms.CheckBox
        Me.SelectAllDescription = New System.Windows.Forms.Label
        Me.CleanTasksCheckBox = New System.Windows.Forms.CheckBox
        Me.EnableLabel = New System.Windows.Forms.Label
        Me.CleanCredentialsCheckBox = New System.Windows.Forms.CheckBox
        Me.CleanCredentialsDescription = New System.Windows.Forms.Label
        Me.CleanFilesCheckBox = New System.Windows.Forms.CheckBox
        Me.CleanFilesDescription = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'SelectAllCheckBox
        '
        Me.SelectAllCheckBox.AutoSize = True
        Me.SelectAllCheckBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SelectAllCheckBox.Font = New System.Drawing.Font(EmbeddedStrings.TextAt5658Len12(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectAllCheckBox.Location = New System.Drawing.Point(15, 3)
        Me.SelectAllCheckBox.Name = EmbeddedStrings.ΐ()
        Me.SelectAllCheckBox.Size = New System.Drawing.Size(308, 18)
        Me.SelectAllCheckBox.TabIndex = 0
        Me.SelectAllCheckBox.Text = EmbeddedStrings.Α()
        Me.SelectAllCheckBox.UseVisualStyleBackColor = True
        '
        'SelectAllDescription
        '
        Me.SelectAllDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SelectAllDescription.Location = New System.Drawing.Point(31, 23)
        Me.SelectAllDescription.Name = EmbeddedStrings.Β()
        Me.SelectAllDescription.Size = New System.Drawing.Size(497, 31)
        Me.SelectAllDescription.TabIndex = 1
        Me.SelectAllDescription.Text = EmbeddedStrings.Γ()
        '
        'CleanTasksCheckBox
        '
        Me.CleanTasksCheckBox.AutoSize = True
        Me.CleanTasksCheckBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CleanTasksCheckBox.Font = New System.Drawing.Font(EmbeddedStrings.TextAt5658Len12(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CleanTasksCheckBox.Location = New System.Drawing.Point(34, 66)
        Me.CleanTasksCheckBox.Name = EmbeddedStrings.Δ()
        Me.CleanTasksCheckBox.Size = New System.Drawing.Size(410, 18)
        Me.CleanTasksCheckBox.TabIndex = 2
        Me.CleanTasksCheckBox.Text = EmbeddedStrings.Ε()
        Me.CleanTasksCheckBox.UseVisualStyleBackColor = True
        '
        'EnableLabel
        '
        Me.EnableLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.EnableLabel.Location = New System.Drawing.Point(50, 86)
        Me.EnableLabel.Name = EmbeddedStrings.Ζ()
        Me.EnableLabel.Size = New System.Drawing.Size(497, 27)
        Me.EnableLabel.TabIndex = 3
        Me.EnableLabel.Text = EmbeddedStrings.Η()
        '
        'CleanCredentialsCheckBox
        '
        Me.CleanCredentialsCheckBox.AutoSize = True
        Me.CleanCredentialsCheckBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CleanCredentialsCheckBox.Font = New System.Drawing.Font(EmbeddedStrings.TextAt5658Len12(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CleanCredentialsCheckBox.Location = New System.Drawing.Point(15, 183)
        Me.CleanCredentialsCheckBox.Name = EmbeddedStrings.Θ()
        Me.CleanCredentialsCheckBox.Size = New System.Drawing.Size(193, 18)
        Me.CleanCredentialsCheckBox.TabIndex = 6
        Me.CleanCredentialsCheckBox.Text = EmbeddedStrings.Ι()
        Me.CleanCredentialsCheckBox.UseVisualStyleBackColor = True
        '
        'CleanCredentialsDescription
        '
        Me.CleanCredentialsDescription.AutoSize = True
        Me.CleanCredentialsDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CleanCredentialsDescription.Location = New System.Drawing.Point(31, 203)
        Me.CleanCredentialsDescription.Name = EmbeddedStrings.Κ()
        Me.CleanCredentialsDescription.Size = New System.Drawing.Size(381, 13)
        Me.CleanCredentialsDescription.TabIndex = 7
        Me.CleanCredentialsDescription.Text = EmbeddedStrings.Λ()
        '
        'CleanFilesCheckBox
        '
        Me.CleanFilesCheckBox.AutoSize = True
        Me.CleanFilesCheckBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CleanFilesCheckBox.Font = New System.Drawing.Font(EmbeddedStrings.TextAt5658Len12(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CleanFilesCheckBox.Location = New System.Drawing.Point(15, 129)
        Me.CleanFilesCheckBox.Name = EmbeddedStrings.Μ()
        Me.CleanFilesCheckBox.Size = New System.Drawing.Size(200, 18)
        Me.CleanFilesCheckBox.TabIndex = 10
        Me.CleanFilesCheckBox.Text = EmbeddedStrings.Ξ()
        Me.CleanFilesCheckBox.UseVisualStyleBackColor = True
        '
        'CleanFilesDescription
        '
        Me.CleanFilesDescription.AutoSize = True
        Me.CleanFilesDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CleanFilesDescription.Location = New System.Drawing.Point(31, 149)
        Me.CleanFilesDescription.Name = EmbeddedStrings.Ο()
        Me.CleanFilesDescription.Size = New System.Drawing.Size(476, 13)
        Me.CleanFilesDescription.TabIndex = 11
        Me.CleanFilesDescription.Text = EmbeddedStrings.Π()
        '
        'OptionsPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CleanFilesCheckBox)
        Me.Controls.Add(Me.CleanFilesDescription)
        Me.Controls.Add(Me.CleanCredentialsCheckBox)
        Me.Controls.Add(Me.CleanCredentialsDescription)
        Me.Controls.Add(Me.SelectAllCheckBox)
        Me.Controls.Add(Me.SelectAllDescription)
        Me.Controls.Add(Me.EnableLabel)
        Me.Controls.Add(Me.CleanTasksCheckBox)
        Me.Description = EmbeddedStrings.TextAt4098Len102()
        Me.Name = EmbeddedStrings.Ί()
        Me.Size = New System.Drawing.Size(582, 247)
        Me.Title = EmbeddedStrings.Ρ()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EnableLabel As System.Windows.Forms.Label
    Friend WithEvents SelectAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SelectAllDescription As System.Windows.Forms.Label
    Friend WithEvents CleanTasksCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CleanCredentialsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CleanCredentialsDescription As System.Windows.Forms.Label
    Friend WithEvents CleanFilesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CleanFilesDescription As System.Windows.Forms.Label

End Class
