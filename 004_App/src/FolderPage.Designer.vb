<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FolderPage
    Inherits Wizard.WizardPageBase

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FolderPage))
        Me.FolderDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.InfoLabel = New System.Windows.Forms.Label
        Me.FooterLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'label1
        '
        Me.InfoLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.InfoLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.InfoLabel.Location = New System.Drawing.Point(6, 6)
        Me.InfoLabel.Name = "label1"
        Me.InfoLabel.Size = New System.Drawing.Size(570, 137)
        Me.InfoLabel.TabIndex = 3
        Me.InfoLabel.Text = resources.GetString("label1.Text")
        '
        'label2
        '
        Me.FooterLabel.AutoSize = True
        Me.FooterLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FooterLabel.Location = New System.Drawing.Point(6, 220)
        Me.FooterLabel.Name = "label2"
        Me.FooterLabel.Size = New System.Drawing.Size(567, 13)
        Me.FooterLabel.TabIndex = 4
        Me.FooterLabel.Text = "Note : SPList Task would be terminated in progress."
        '
        'SyncOptionPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FooterLabel)
        Me.Controls.Add(Me.InfoLabel)
        Me.Description = EmbeddedStrings.TextAt1734Len176()
        Me.Name = "SyncOptionPanel"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.Size = New System.Drawing.Size(582, 247)
        Me.Title = EmbeddedStrings.TextAt4774Len124()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderDialog As System.Windows.Forms.FolderBrowserDialog
    Private WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
End Class
