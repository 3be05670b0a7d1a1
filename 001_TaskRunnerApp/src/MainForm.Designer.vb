<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    'Required by the Windows Form Designer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ComponentResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.ContainerPanel = New System.Windows.Forms.Panel
        Me.SourceDestinationPanel = New System.Windows.Forms.Panel
        Me.SourceCaptionLabel = New System.Windows.Forms.Label
        Me.DestinationCaptionLabel = New System.Windows.Forms.Label
        Me.DestinationProcessLabel = New System.Windows.Forms.Label
        Me.SourceProcessLabel = New System.Windows.Forms.Label
        Me.ActionPanel = New System.Windows.Forms.Panel
        Me.ActionNameLabel = New System.Windows.Forms.Label
        Me.ActionLabel = New System.Windows.Forms.Label
        Me.ExportProgressBar = New System.Windows.Forms.ProgressBar
        Me.OverallProgressPanel = New System.Windows.Forms.Panel
        Me.OverallProgressBar = New System.Windows.Forms.ProgressBar
        Me.ProgressStatusLabel = New System.Windows.Forms.Label
        Me.ButtonPanel = New System.Windows.Forms.Panel
        Me.EndTaskButton = New System.Windows.Forms.Button
        Me.StartTimeLabel = New System.Windows.Forms.Label
        Me.ElapsedTimeLabel = New System.Windows.Forms.Label
        Me.TimeLabel = New System.Windows.Forms.Label
        Me.elapsedTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ContainerPanel.SuspendLayout()
        Me.SourceDestinationPanel.SuspendLayout()
        Me.ActionPanel.SuspendLayout()
        Me.OverallProgressPanel.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContainerPanel
        '
        Me.ContainerPanel.Controls.Add(Me.SourceDestinationPanel)
        Me.ContainerPanel.Controls.Add(Me.ActionPanel)
        Me.ContainerPanel.Controls.Add(Me.ExportProgressBar)
        Me.ContainerPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContainerPanel.Location = New System.Drawing.Point(5, 18)
        Me.ContainerPanel.Name = "ContainerPanel"
        Me.ContainerPanel.Padding = New System.Windows.Forms.Padding(5)
        Me.ContainerPanel.Size = New System.Drawing.Size(524, 139)
        Me.ContainerPanel.TabIndex = 12
        '
        'SourceDestinationPanel
        '
        Me.SourceDestinationPanel.Controls.Add(Me.SourceCaptionLabel)
        Me.SourceDestinationPanel.Controls.Add(Me.DestinationCaptionLabel)
        Me.SourceDestinationPanel.Controls.Add(Me.DestinationProcessLabel)
        Me.SourceDestinationPanel.Controls.Add(Me.SourceProcessLabel)
        Me.SourceDestinationPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SourceDestinationPanel.Location = New System.Drawing.Point(5, 24)
        Me.SourceDestinationPanel.Name = "SourceDestinationPanale"
        Me.SourceDestinationPanel.Padding = New System.Windows.Forms.Padding(5)
        Me.SourceDestinationPanel.Size = New System.Drawing.Size(514, 95)
        Me.SourceDestinationPanel.TabIndex = 6
        '
        'SourceCaptionLabel
        '
        Me.SourceCaptionLabel.AutoSize = True
        Me.SourceCaptionLabel.Font = New System.Drawing.Font(StringResources.FontName(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SourceCaptionLabel.Location = New System.Drawing.Point(0, 38)
        Me.SourceCaptionLabel.Name = "Label2"
        Me.SourceCaptionLabel.Size = New System.Drawing.Size(75, 13)
        Me.SourceCaptionLabel.TabIndex = 3
        Me.SourceCaptionLabel.Text = "Destination :"
        '
        'DestinationCaptionLabel
        '
        Me.DestinationCaptionLabel.AutoSize = True
        Me.DestinationCaptionLabel.Font = New System.Drawing.Font(StringResources.FontName(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DestinationCaptionLabel.Location = New System.Drawing.Point(0, 6)
        Me.DestinationCaptionLabel.Name = "Label1"
        Me.DestinationCaptionLabel.Size = New System.Drawing.Size(49, 13)
        Me.DestinationCaptionLabel.TabIndex = 2
        Me.DestinationCaptionLabel.Text = "Source :"
        '
        'DestinationProcessLabel
        '
        Me.DestinationProcessLabel.Location = New System.Drawing.Point(84, 37)
        Me.DestinationProcessLabel.Name = "lblDestinationProcess"
        Me.DestinationProcessLabel.Size = New System.Drawing.Size(408, 30)
        Me.DestinationProcessLabel.TabIndex = 1
        '
        'SourceProcessLabel
        '
        Me.SourceProcessLabel.Location = New System.Drawing.Point(84, 6)
        Me.SourceProcessLabel.Name = "lblSourceProcess"
        Me.SourceProcessLabel.Size = New System.Drawing.Size(408, 30)
        Me.SourceProcessLabel.TabIndex = 0
        '
        'ActionPanel
        '
        Me.ActionPanel.Controls.Add(Me.ActionNameLabel)
        Me.ActionPanel.Controls.Add(Me.ActionLabel)
        Me.ActionPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ActionPanel.Location = New System.Drawing.Point(5, 5)
        Me.ActionPanel.Name = "ActionPanel"
        Me.ActionPanel.Size = New System.Drawing.Size(514, 19)
        Me.ActionPanel.TabIndex = 9
        '
        'ActionNameLabel
        '
        Me.ActionNameLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ActionNameLabel.Location = New System.Drawing.Point(84, 0)
        Me.ActionNameLabel.Name = "lblActionName"
        Me.ActionNameLabel.Size = New System.Drawing.Size(430, 19)
        Me.ActionNameLabel.TabIndex = 10
        Me.ActionNameLabel.Text = "Task Running"
        '
        'ActionLabel
        '
        Me.ActionLabel.Dock = System.Windows.Forms.DockStyle.Left
        Me.ActionLabel.Font = New System.Drawing.Font(StringResources.FontName(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionLabel.Location = New System.Drawing.Point(0, 0)
        Me.ActionLabel.Name = "lblActionLabel"
        Me.ActionLabel.Size = New System.Drawing.Size(84, 19)
        Me.ActionLabel.TabIndex = 9
        Me.ActionLabel.Text = "Activity  :"
        '
        'ExportProgressBar
        '
        Me.ExportProgressBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ExportProgressBar.Font = New System.Drawing.Font(StringResources.FontName(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExportProgressBar.Location = New System.Drawing.Point(5, 119)
        Me.ExportProgressBar.Name = "ExportProgress"
        Me.ExportProgressBar.Size = New System.Drawing.Size(514, 15)
        Me.ExportProgressBar.TabIndex = 7
        '
        'OverallProgressPanel
        '
        Me.OverallProgressPanel.Controls.Add(Me.ElapsedTimeLabel)
        Me.OverallProgressPanel.Controls.Add(Me.TimeLabel)
        Me.OverallProgressPanel.Controls.Add(Me.OverallProgressBar)
        Me.OverallProgressPanel.Controls.Add(Me.ProgressStatusLabel)
        Me.OverallProgressPanel.Controls.Add(Me.ButtonPanel)
        Me.OverallProgressPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.OverallProgressPanel.Location = New System.Drawing.Point(5, 157)
        Me.OverallProgressPanel.Name = "OverallProgressPanel"
        Me.OverallProgressPanel.Size = New System.Drawing.Size(524, 51)
        Me.OverallProgressPanel.TabIndex = 11
        '
        'OverallProgressBar
        '
        Me.OverallProgressBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.OverallProgressBar.Location = New System.Drawing.Point(0, 16)
        Me.OverallProgressBar.Name = "OverallProgress"
        Me.OverallProgressBar.Size = New System.Drawing.Size(442, 15)
        Me.OverallProgressBar.TabIndex = 5
        '
        'ProgressStatusLabel
        '
        Me.ProgressStatusLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProgressStatusLabel.Font = New System.Drawing.Font(StringResources.FontName(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgressStatusLabel.Location = New System.Drawing.Point(0, 0)
        Me.ProgressStatusLabel.Name = "Label3"
        Me.ProgressStatusLabel.Size = New System.Drawing.Size(442, 16)
        Me.ProgressStatusLabel.TabIndex = 0
        Me.ProgressStatusLabel.Text = "Overall progress"
        Me.ProgressStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.EndTaskButton)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonPanel.Location = New System.Drawing.Point(442, 0)
        Me.ButtonPanel.Name = "Panel1"
        Me.ButtonPanel.Size = New System.Drawing.Size(82, 51)
        Me.ButtonPanel.TabIndex = 6
        '
        'EndTaskButton
        '
        Me.EndTaskButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.EndTaskButton.Enabled = False
        Me.EndTaskButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.EndTaskButton.Location = New System.Drawing.Point(6, 16)
        Me.EndTaskButton.Name = "cmdEndTask"
        Me.EndTaskButton.Size = New System.Drawing.Size(75, 23)
        Me.EndTaskButton.TabIndex = 0
        Me.EndTaskButton.Text = "E&xit"
        '
        'StartTimeLabel
        '
        Me.StartTimeLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.StartTimeLabel.Font = New System.Drawing.Font(StringResources.FontName(), 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartTimeLabel.Location = New System.Drawing.Point(5, 0)
        Me.StartTimeLabel.Name = "lblStartTime"
        Me.StartTimeLabel.Size = New System.Drawing.Size(524, 18)
        Me.StartTimeLabel.TabIndex = 10
        Me.StartTimeLabel.Text = "18/10/2006"
        Me.StartTimeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ElapsedTimeLabel
        '
        Me.ElapsedTimeLabel.AutoSize = True
        Me.ElapsedTimeLabel.Font = New System.Drawing.Font(StringResources.FontName(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElapsedTimeLabel.Location = New System.Drawing.Point(-2, 38)
        Me.ElapsedTimeLabel.Name = "ElapsedTimeLabel"
        Me.ElapsedTimeLabel.Size = New System.Drawing.Size(84, 13)
        Me.ElapsedTimeLabel.TabIndex = 18
        Me.ElapsedTimeLabel.Text = "Elapsed Time : "
        '
        'TimeLabel
        '
        Me.TimeLabel.AutoSize = True
        Me.TimeLabel.Font = New System.Drawing.Font(StringResources.FontName(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeLabel.Location = New System.Drawing.Point(88, 38)
        Me.TimeLabel.Name = "TimeLabel"
        Me.TimeLabel.Size = New System.Drawing.Size(67, 13)
        Me.TimeLabel.TabIndex = 17
        Me.TimeLabel.Text = "00:00:00:00"
        '
        'elapsedTimer
        '
        Me.elapsedTimer.Enabled = True
        Me.elapsedTimer.Interval = 1000
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 213)
        Me.Controls.Add(Me.ContainerPanel)
        Me.Controls.Add(Me.OverallProgressPanel)
        Me.Controls.Add(Me.StartTimeLabel)
        Me.Font = New System.Drawing.Font(StringResources.FontName(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(ComponentResourceManager.GetObject(StringResources.IconResourceKey()), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = StringResources.FormName()
        Me.Padding = New System.Windows.Forms.Padding(5, 0, 5, 5)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringResources.Title()
        Me.ContainerPanel.ResumeLayout(False)
        Me.SourceDestinationPanel.ResumeLayout(False)
        Me.SourceDestinationPanel.PerformLayout()
        Me.ActionPanel.ResumeLayout(False)
        Me.OverallProgressPanel.ResumeLayout(False)
        Me.OverallProgressPanel.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContainerPanel As System.Windows.Forms.Panel
    Friend WithEvents SourceDestinationPanel As System.Windows.Forms.Panel
    Friend WithEvents SourceCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents DestinationCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents DestinationProcessLabel As System.Windows.Forms.Label
    Friend WithEvents SourceProcessLabel As System.Windows.Forms.Label
    Friend WithEvents ActionPanel As System.Windows.Forms.Panel
    Friend WithEvents ActionNameLabel As System.Windows.Forms.Label
    Friend WithEvents ActionLabel As System.Windows.Forms.Label
    Friend WithEvents ExportProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents OverallProgressPanel As System.Windows.Forms.Panel
    Friend WithEvents OverallProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressStatusLabel As System.Windows.Forms.Label
    Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents EndTaskButton As System.Windows.Forms.Button
    Friend WithEvents StartTimeLabel As System.Windows.Forms.Label
    Friend WithEvents ElapsedTimeLabel As System.Windows.Forms.Label
    Friend WithEvents TimeLabel As System.Windows.Forms.Label
    Private WithEvents elapsedTimer As System.Windows.Forms.Timer
End Class
