Imports App.Modes

Namespace ActivityLogViewer

    <Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Public Class SplashForm
        Inherits System.Windows.Forms.Form

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

        End Sub

        'Form overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Friend WithEvents ActionLabel As System.Windows.Forms.Label
        Friend WithEvents CopyRightLabel As System.Windows.Forms.Label
        Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
        Public WithEvents VersionLabel As System.Windows.Forms.Label
        Friend WithEvents LicenseInfoLabel As System.Windows.Forms.Label
        Public WithEvents InfoGroupBox As System.Windows.Forms.GroupBox
        Friend WithEvents ProductNameLabel As System.Windows.Forms.Label
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashForm))
            Me.ActionLabel = New System.Windows.Forms.Label
            Me.CopyRightLabel = New System.Windows.Forms.Label
            Me.VersionLabel = New System.Windows.Forms.Label
            Me.LicenseInfoLabel = New System.Windows.Forms.Label
            Me.InfoGroupBox = New System.Windows.Forms.GroupBox
            Me.ProductNameLabel = New System.Windows.Forms.Label
            Me.LogoPictureBox = New System.Windows.Forms.PictureBox
            Me.InfoGroupBox.SuspendLayout()
            CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'ActionLabel
            '
            Me.ActionLabel.Font = New System.Drawing.Font(TextResources.we(), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.ActionLabel.Location = New System.Drawing.Point(10, 230)
            Me.ActionLabel.Name = TextResources.zx()
            Me.ActionLabel.Size = New System.Drawing.Size(442, 16)
            Me.ActionLabel.TabIndex = 3
            Me.ActionLabel.Text = TextResources.zy()
            '
            'CopyRightLabel
            '
            Me.CopyRightLabel.Font = New System.Drawing.Font(TextResources.we(), 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.CopyRightLabel.Location = New System.Drawing.Point(6, 268)
            Me.CopyRightLabel.Name = TextResources.zz()
            Me.CopyRightLabel.Size = New System.Drawing.Size(446, 30)
            Me.CopyRightLabel.TabIndex = 4
            Me.CopyRightLabel.Text = TextResources.aaa()
            '
            'VersionLabel
            '
            Me.VersionLabel.AutoSize = True
            Me.VersionLabel.Font = New System.Drawing.Font(TextResources.we(), 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.VersionLabel.Location = New System.Drawing.Point(112, 140)
            Me.VersionLabel.Name = TextResources.aab()
            Me.VersionLabel.Size = New System.Drawing.Size(86, 16)
            Me.VersionLabel.TabIndex = 2
            Me.VersionLabel.Text = TextResources.aac()
            '
            'LicenseInfoLabel
            '
            Me.LicenseInfoLabel.Font = New System.Drawing.Font(TextResources.we(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.LicenseInfoLabel.Location = New System.Drawing.Point(6, 10)
            Me.LicenseInfoLabel.Name = TextResources.aad()
            Me.LicenseInfoLabel.Size = New System.Drawing.Size(454, 80)
            Me.LicenseInfoLabel.TabIndex = 0
            Me.LicenseInfoLabel.UseMnemonic = False
            '
            'InfoGroupBox
            '
            Me.InfoGroupBox.BackColor = System.Drawing.Color.Transparent
            Me.InfoGroupBox.Controls.Add(Me.LicenseInfoLabel)
            Me.InfoGroupBox.Controls.Add(Me.ProductNameLabel)
            Me.InfoGroupBox.Controls.Add(Me.VersionLabel)
            Me.InfoGroupBox.Controls.Add(Me.ActionLabel)
            Me.InfoGroupBox.Controls.Add(Me.CopyRightLabel)
            Me.InfoGroupBox.Controls.Add(Me.LogoPictureBox)
            Me.InfoGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
            Me.InfoGroupBox.Font = New System.Drawing.Font(TextResources.we(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.InfoGroupBox.Location = New System.Drawing.Point(5, 5)
            Me.InfoGroupBox.Name = TextResources.aae()
            Me.InfoGroupBox.Size = New System.Drawing.Size(463, 304)
            Me.InfoGroupBox.TabIndex = 2
            Me.InfoGroupBox.TabStop = False
            '
            'ProductNameLabel
            '
            Me.ProductNameLabel.AutoSize = True
            Me.ProductNameLabel.Font = New System.Drawing.Font(TextResources.we(), 10.5!, System.Drawing.FontStyle.Bold)
            Me.ProductNameLabel.Location = New System.Drawing.Point(112, 116)
            Me.ProductNameLabel.Name = TextResources.aaf()
            Me.ProductNameLabel.Size = New System.Drawing.Size(261, 17)
            Me.ProductNameLabel.TabIndex = 1
            Me.ProductNameLabel.Text = TextResources.aag()
            '
            'LogoPictureBox
            '
            Me.LogoPictureBox.BackColor = System.Drawing.Color.Transparent
            Me.LogoPictureBox.Image = My.Resources.Resources.SplashLogo
            Me.LogoPictureBox.Location = New System.Drawing.Point(8, 91)
            Me.LogoPictureBox.Name = TextResources.aah()
            Me.LogoPictureBox.Size = New System.Drawing.Size(100, 93)
            Me.LogoPictureBox.TabIndex = 5
            Me.LogoPictureBox.TabStop = False
            '
            'SplashForm
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
            Me.ClientSize = New System.Drawing.Size(473, 314)
            Me.ControlBox = False
            Me.Controls.Add(Me.InfoGroupBox)
            Me.Font = New System.Drawing.Font(TextResources.we(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.Icon = CType(resources.GetObject(TextResources.xq()), System.Drawing.Icon)
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = TextResources.aai()
            Me.Padding = New System.Windows.Forms.Padding(5)
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.InfoGroupBox.ResumeLayout(False)
            Me.InfoGroupBox.PerformLayout()
            CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub

    End Class

End Namespace
