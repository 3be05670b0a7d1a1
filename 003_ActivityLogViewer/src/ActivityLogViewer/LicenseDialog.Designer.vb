Imports System.ComponentModel
Imports App.Modes

Namespace ActivityLogViewer
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LicenseTextBox = New System.Windows.Forms.TextBox()
        Me.AgreementButton = New System.Windows.Forms.Button()
        Me.CopyrightLabel = New System.Windows.Forms.Label()
        Me.HeaderGroupBox = New System.Windows.Forms.GroupBox()
        Me.ProductBannerLabel = New System.Windows.Forms.Label()
        Me.RegisterButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ActionPanel = New System.Windows.Forms.Panel()
        Me.SeparatorGroupBox = New System.Windows.Forms.GroupBox()
        Me.UpgradeButton = New System.Windows.Forms.Button()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.LicenseInfoRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.ProgramDataTextBox = New System.Windows.Forms.TextBox()
        Me.ProgramFilesTextBox = New System.Windows.Forms.TextBox()
        Me.ProgramDataLabel = New System.Windows.Forms.Label()
        Me.ProgramFilesLabel = New System.Windows.Forms.Label()
        Me.ActionPanel.SuspendLayout()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LicenseTextBox
        '
        Me.LicenseTextBox.Location = New System.Drawing.Point(75, 132)
        Me.LicenseTextBox.Multiline = True
        Me.LicenseTextBox.Name = TextResources.afh()
        Me.LicenseTextBox.ReadOnly = True
        Me.LicenseTextBox.Size = New System.Drawing.Size(387, 113)
        Me.LicenseTextBox.TabIndex = 20
        Me.LicenseTextBox.TabStop = False
        '
        'AgreementButton
        '
        Me.AgreementButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.AgreementButton.Location = New System.Drawing.Point(323, 249)
        Me.AgreementButton.Name = TextResources.afi()
        Me.AgreementButton.Size = New System.Drawing.Size(140, 23)
        Me.AgreementButton.TabIndex = 19
        Me.AgreementButton.Text = TextResources.afj()
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.Location = New System.Drawing.Point(73, 99)
        Me.CopyrightLabel.Name = TextResources.zz()
        Me.CopyrightLabel.Size = New System.Drawing.Size(386, 29)
        Me.CopyrightLabel.TabIndex = 1
        '
        'HeaderGroupBox
        '
        Me.HeaderGroupBox.Location = New System.Drawing.Point(-3, 46)
        Me.HeaderGroupBox.Name = TextResources.aae()
        Me.HeaderGroupBox.Size = New System.Drawing.Size(474, 3)
        Me.HeaderGroupBox.TabIndex = 16
        Me.HeaderGroupBox.TabStop = False
        Me.HeaderGroupBox.Text = TextResources.aae()
        '
        'ProductBannerLabel
        '
        Me.ProductBannerLabel.Font = New System.Drawing.Font(TextResources.we(), 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProductBannerLabel.Location = New System.Drawing.Point(1, 2)
        Me.ProductBannerLabel.Name = TextResources.afk()
        Me.ProductBannerLabel.Size = New System.Drawing.Size(469, 44)
        Me.ProductBannerLabel.TabIndex = 0
        '
        'RegisterButton
        '
        Me.RegisterButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RegisterButton.Location = New System.Drawing.Point(84, 8)
        Me.RegisterButton.Name = TextResources.afl()
        Me.RegisterButton.Size = New System.Drawing.Size(75, 23)
        Me.RegisterButton.TabIndex = 2
        Me.RegisterButton.Tag = TextResources.afa()
        Me.RegisterButton.Text = TextResources.afm()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CloseButton.Location = New System.Drawing.Point(389, 8)
        Me.CloseButton.Name = TextResources.abj()
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 0
        Me.CloseButton.Text = TextResources.yr()
        '
        'ActionPanel
        '
        Me.ActionPanel.Controls.Add(Me.RegisterButton)
        Me.ActionPanel.Controls.Add(Me.CloseButton)
        Me.ActionPanel.Controls.Add(Me.SeparatorGroupBox)
        Me.ActionPanel.Controls.Add(Me.UpgradeButton)
        Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ActionPanel.Location = New System.Drawing.Point(0, 274)
        Me.ActionPanel.Name = TextResources.aas()
        Me.ActionPanel.Size = New System.Drawing.Size(470, 36)
        Me.ActionPanel.TabIndex = 14
        '
        'SeparatorGroupBox
        '
        Me.SeparatorGroupBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.SeparatorGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.SeparatorGroupBox.Name = TextResources.afn()
        Me.SeparatorGroupBox.Size = New System.Drawing.Size(470, 3)
        Me.SeparatorGroupBox.TabIndex = 0
        Me.SeparatorGroupBox.TabStop = False
        Me.SeparatorGroupBox.Text = TextResources.aae()
        '
        'UpgradeButton
        '
        Me.UpgradeButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UpgradeButton.Location = New System.Drawing.Point(5, 8)
        Me.UpgradeButton.Name = TextResources.afo()
        Me.UpgradeButton.Size = New System.Drawing.Size(75, 23)
        Me.UpgradeButton.TabIndex = 1
        Me.UpgradeButton.Tag = TextResources.afa()
        Me.UpgradeButton.Text = TextResources.aez()
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.BackColor = System.Drawing.Color.Transparent
        Me.LogoPictureBox.Image = My.Resources.Resources.AboutLogo
        Me.LogoPictureBox.Location = New System.Drawing.Point(4, 101)
        Me.LogoPictureBox.Name = TextResources.afp()
        Me.LogoPictureBox.Size = New System.Drawing.Size(62, 55)
        Me.LogoPictureBox.TabIndex = 17
        Me.LogoPictureBox.TabStop = False
        '
        'LicenseInfoRichTextBox
        '
        Me.LicenseInfoRichTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.LicenseInfoRichTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LicenseInfoRichTextBox.Location = New System.Drawing.Point(79, 135)
        Me.LicenseInfoRichTextBox.Name = TextResources.afq()
        Me.LicenseInfoRichTextBox.ReadOnly = True
        Me.LicenseInfoRichTextBox.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.LicenseInfoRichTextBox.Size = New System.Drawing.Size(379, 106)
        Me.LicenseInfoRichTextBox.TabIndex = 21
        Me.LicenseInfoRichTextBox.Text = ""
        '
        'ProgramDataTextBox
        '
        Me.ProgramDataTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.ProgramDataTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ProgramDataTextBox.Location = New System.Drawing.Point(107, 72)
        Me.ProgramDataTextBox.Name = TextResources.afr()
        Me.ProgramDataTextBox.ReadOnly = True
        Me.ProgramDataTextBox.Size = New System.Drawing.Size(354, 14)
        Me.ProgramDataTextBox.TabIndex = 25
        '
        'ProgramFilesTextBox
        '
        Me.ProgramFilesTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.ProgramFilesTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ProgramFilesTextBox.Location = New System.Drawing.Point(107, 52)
        Me.ProgramFilesTextBox.Name = TextResources.afs()
        Me.ProgramFilesTextBox.ReadOnly = True
        Me.ProgramFilesTextBox.Size = New System.Drawing.Size(354, 14)
        Me.ProgramFilesTextBox.TabIndex = 23
        '
        'ProgramDataLabel
        '
        Me.ProgramDataLabel.AutoSize = True
        Me.ProgramDataLabel.Font = New System.Drawing.Font(TextResources.we(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgramDataLabel.Location = New System.Drawing.Point(2, 72)
        Me.ProgramDataLabel.Name = TextResources.aft()
        Me.ProgramDataLabel.Size = New System.Drawing.Size(103, 13)
        Me.ProgramDataLabel.TabIndex = 24
        Me.ProgramDataLabel.Text = TextResources.afu()
        '
        'ProgramFilesLabel
        '
        Me.ProgramFilesLabel.AutoSize = True
        Me.ProgramFilesLabel.Font = New System.Drawing.Font(TextResources.we(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgramFilesLabel.Location = New System.Drawing.Point(2, 52)
        Me.ProgramFilesLabel.Name = TextResources.afv()
        Me.ProgramFilesLabel.Size = New System.Drawing.Size(97, 13)
        Me.ProgramFilesLabel.TabIndex = 22
        Me.ProgramFilesLabel.Text = TextResources.afw()
        '
        'LicenseDialog
        '
        Me.AcceptButton = Me.CloseButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(470, 310)
        Me.Controls.Add(Me.ProgramDataTextBox)
        Me.Controls.Add(Me.ProgramFilesTextBox)
        Me.Controls.Add(Me.ProgramDataLabel)
        Me.Controls.Add(Me.ProgramFilesLabel)
        Me.Controls.Add(Me.LicenseInfoRichTextBox)
        Me.Controls.Add(Me.LicenseTextBox)
        Me.Controls.Add(Me.AgreementButton)
        Me.Controls.Add(Me.CopyrightLabel)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.Controls.Add(Me.HeaderGroupBox)
        Me.Controls.Add(Me.ProductBannerLabel)
        Me.Controls.Add(Me.ActionPanel)
        Me.Font = New System.Drawing.Font(TextResources.we(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = TextResources.afx()
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = TextResources.afx()
        Me.ActionPanel.ResumeLayout(False)
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LicenseTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AgreementButton As System.Windows.Forms.Button
    Friend WithEvents CopyrightLabel As System.Windows.Forms.Label
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents HeaderGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ProductBannerLabel As System.Windows.Forms.Label
    Friend WithEvents RegisterButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ActionPanel As System.Windows.Forms.Panel
    Friend WithEvents SeparatorGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents UpgradeButton As System.Windows.Forms.Button
    Friend WithEvents LicenseInfoRichTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents ProgramDataTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProgramFilesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProgramDataLabel As System.Windows.Forms.Label
    Friend WithEvents ProgramFilesLabel As System.Windows.Forms.Label
End Class
End Namespace
