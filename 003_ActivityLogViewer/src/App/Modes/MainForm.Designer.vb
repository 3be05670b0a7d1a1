Namespace App.Modes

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

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle
            Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
            DataGridViewCellStyle1 = New System.Windows.Forms.DataGridViewCellStyle()
            DataGridViewCellStyle2 = New System.Windows.Forms.DataGridViewCellStyle()
            DataGridViewCellStyle3 = New System.Windows.Forms.DataGridViewCellStyle()
            Me.IconToolButton = New System.Windows.Forms.ToolStripButton()
            Me.MainMenu = New System.Windows.Forms.MenuStrip()
            Me.TasksMenu = New System.Windows.Forms.ToolStripMenuItem()
            Me.NewTaskMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.EditTaskMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.NewEditSeparator = New System.Windows.Forms.ToolStripSeparator()
            Me.CopyTaskMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.DeleteTaskMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.DeleteScheduleSeparator = New System.Windows.Forms.ToolStripSeparator()
            Me.ScheduleTaskMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ScheduleRunSeparator = New System.Windows.Forms.ToolStripSeparator()
            Me.RunTaskMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.RunQuitSeparator = New System.Windows.Forms.ToolStripSeparator()
            Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.RefreshMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.RefreshHistorySeparator = New System.Windows.Forms.ToolStripSeparator()
            Me.TaskHistoryMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.HistoryMenu = New System.Windows.Forms.ToolStripMenuItem()
            Me.ViewLogMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.UrlListGeneratorMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.CleanupHistoryMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.CleanupHistorySeparator = New System.Windows.Forms.ToolStripSeparator()
            Me.ViewHistoryMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ClearHistoryMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.DeleteHistoryMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
            Me.HelpTopicMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.HelpSeparator = New System.Windows.Forms.ToolStripSeparator()
            Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.MainToolStrip = New System.Windows.Forms.ToolStrip()
            Me.NewTaskButton = New System.Windows.Forms.ToolStripButton()
            Me.EditTaskButton = New System.Windows.Forms.ToolStripButton()
            Me.CopyTaskButton = New System.Windows.Forms.ToolStripButton()
            Me.DeleteTaskButton = New System.Windows.Forms.ToolStripButton()
            Me.RunTaskButton = New System.Windows.Forms.ToolStripButton()
            Me.TaskHistoryButton = New System.Windows.Forms.ToolStripButton()
            Me.CleanupHistoryButton = New System.Windows.Forms.ToolStripButton()
            Me.StatusBar = New System.Windows.Forms.StatusStrip()
            Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
            Me.ContentPanel = New System.Windows.Forms.Panel()
            Me.OuterSplitContainer = New System.Windows.Forms.SplitContainer()
            Me.LeftSplitContainer = New System.Windows.Forms.SplitContainer()
            Me.TaskList = New System.Windows.Forms.ListView()
            Me.TaskImages = New System.Windows.Forms.ImageList(Me.components)
            Me.ListToolStrip = New System.Windows.Forms.ToolStrip()
            Me.ListLabel = New System.Windows.Forms.ToolStripLabel()
            Me.LogPanel = New System.Windows.Forms.Panel()
            Me.LogText = New System.Windows.Forms.RichTextBox()
            Me.LogToolStrip = New System.Windows.Forms.ToolStrip()
            Me.LogLabel = New System.Windows.Forms.ToolStripLabel()
            Me.RightSplitContainer = New System.Windows.Forms.SplitContainer()
            Me.BrowserPanel = New System.Windows.Forms.Panel()
            Me.DetailBrowser = New System.Windows.Forms.WebBrowser()
            Me.BrowserToolStrip = New System.Windows.Forms.ToolStrip()
            Me.BrowserLabel = New System.Windows.Forms.ToolStripLabel()
            Me.TaskGrid = New System.Windows.Forms.DataGridView()
            Me.StartTimeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.EndTimeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.ElapsedColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.RemarksColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.UnlockColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
            Me.SourceUserColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.DetailColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.HistoryToolStrip = New System.Windows.Forms.ToolStrip()
            Me.HistoryLabel = New System.Windows.Forms.ToolStripLabel()
            Me.ClearHistoryButton = New System.Windows.Forms.ToolStripButton()
            Me.ViewHistoryButton = New System.Windows.Forms.ToolStripButton()
            Me.ActionButton = New System.Windows.Forms.ToolStripButton()
            Me.ViewDetailsButton = New System.Windows.Forms.ToolStripButton()
            Me.DeleteLogButton = New System.Windows.Forms.ToolStripButton()
            Me.ButtonImages = New System.Windows.Forms.ImageList(Me.components)
            Me.OpenLogMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.LogSeparator = New System.Windows.Forms.ToolStripSeparator()
            Dim Separator1 As System.Windows.Forms.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
            Dim Separator2 As System.Windows.Forms.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
            Dim Separator3 As System.Windows.Forms.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
            Me.MainMenu.SuspendLayout()
            Me.MainToolStrip.SuspendLayout()
            Me.StatusBar.SuspendLayout()
            Me.ContentPanel.SuspendLayout()
            Me.OuterSplitContainer.Panel1.SuspendLayout()
            Me.OuterSplitContainer.Panel2.SuspendLayout()
            Me.OuterSplitContainer.SuspendLayout()
            Me.LeftSplitContainer.Panel1.SuspendLayout()
            Me.LeftSplitContainer.Panel2.SuspendLayout()
            Me.LeftSplitContainer.SuspendLayout()
            Me.ListToolStrip.SuspendLayout()
            Me.LogPanel.SuspendLayout()
            Me.LogToolStrip.SuspendLayout()
            Me.RightSplitContainer.Panel1.SuspendLayout()
            Me.RightSplitContainer.Panel2.SuspendLayout()
            Me.RightSplitContainer.SuspendLayout()
            Me.BrowserPanel.SuspendLayout()
            Me.BrowserToolStrip.SuspendLayout()
            CType(Me.TaskGrid, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.HistoryToolStrip.SuspendLayout()
            Me.SuspendLayout()
            '
            'Separator1
            '
            Separator1.Name = TextResources.SEPARATOR1NAME
            Separator1.Size = New System.Drawing.Size(6, 52)
            '
            'Separator2
            '
            Separator2.Name = TextResources.SEPARATOR2NAME
            Separator2.Size = New System.Drawing.Size(6, 52)
            '
            'Separator3
            '
            Separator3.Name = TextResources.SEPARATOR3NAME
            Separator3.Size = New System.Drawing.Size(6, 52)
            '
            'IconToolButton
            '
            Me.IconToolButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            Me.IconToolButton.Image = CType(resources.GetObject(TextResources.ICONTOOLBUTTONIMAGEKEY), System.Drawing.Image)
            Me.IconToolButton.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.IconToolButton.Name = TextResources.ICONTOOLBUTTONNAME
            Me.IconToolButton.Size = New System.Drawing.Size(23, 22)
            Me.IconToolButton.Text = TextResources.ICONTOOLBUTTONNAME
            '
            'MainMenu
            '
            Me.MainMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
            Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TasksMenu, Me.ViewMenuItem, Me.HistoryMenu, Me.HelpMenu})
            Me.MainMenu.Location = New System.Drawing.Point(0, 0)
            Me.MainMenu.Name = TextResources.MAINMENUNAME
            Me.MainMenu.Size = New System.Drawing.Size(792, 24)
            Me.MainMenu.TabIndex = 0
            Me.MainMenu.Text = TextResources.MAINMENUTEXT
            '
            'TasksMenu
            '
            Me.TasksMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewTaskMenuItem, Me.EditTaskMenuItem, Me.NewEditSeparator, Me.CopyTaskMenuItem, Me.DeleteTaskMenuItem, Me.DeleteScheduleSeparator, Me.ScheduleTaskMenuItem, Me.ScheduleRunSeparator, Me.RunTaskMenuItem, Me.RunQuitSeparator, Me.ExitMenuItem})
            Me.TasksMenu.Name = TextResources.TASKSMENUNAME
            Me.TasksMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
            Me.TasksMenu.Size = New System.Drawing.Size(41, 20)
            Me.TasksMenu.Text = TextResources.TASKSMENUTEXT
            '
            'NewTaskMenuItem
            '
            Me.NewTaskMenuItem.Image = Global.My.Resources.Resources.NewTask
            Me.NewTaskMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.NewTaskMenuItem.Name = TextResources.NEWTASKMENUITEMNAME
            Me.NewTaskMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
            Me.NewTaskMenuItem.Size = New System.Drawing.Size(205, 26)
            Me.NewTaskMenuItem.Text = TextResources.NEWTASKMENUITEMTEXT
            '
            'EditTaskMenuItem
            '
            Me.EditTaskMenuItem.Image = Global.My.Resources.Resources.EditTask
            Me.EditTaskMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.EditTaskMenuItem.Name = TextResources.EDITTASKMENUITEMNAME
            Me.EditTaskMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
            Me.EditTaskMenuItem.Size = New System.Drawing.Size(205, 26)
            Me.EditTaskMenuItem.Text = TextResources.EDITTASKMENUITEMTEXT
            '
            'NewEditSeparator
            '
            Me.NewEditSeparator.Name = TextResources.NEWEDITSEPARATORNAME
            Me.NewEditSeparator.Size = New System.Drawing.Size(202, 6)
            '
            'CopyTaskMenuItem
            '
            Me.CopyTaskMenuItem.Image = Global.My.Resources.Resources.CopyTask
            Me.CopyTaskMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.CopyTaskMenuItem.Name = TextResources.COPYTASKMENUITEMNAME
            Me.CopyTaskMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
            Me.CopyTaskMenuItem.Size = New System.Drawing.Size(205, 26)
            Me.CopyTaskMenuItem.Text = TextResources.COPYTASKMENUITEMTEXT
            '
            'DeleteTaskMenuItem
            '
            Me.DeleteTaskMenuItem.Image = Global.My.Resources.Resources.DeleteTask
            Me.DeleteTaskMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.DeleteTaskMenuItem.Name = TextResources.DELETETASKMENUITEMNAME
            Me.DeleteTaskMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
            Me.DeleteTaskMenuItem.Size = New System.Drawing.Size(205, 26)
            Me.DeleteTaskMenuItem.Text = TextResources.DELETETASKMENUITEMTEXT
            '
            'DeleteScheduleSeparator
            '
            Me.DeleteScheduleSeparator.Name = TextResources.DELETESCHEDULESEPARATORNAME
            Me.DeleteScheduleSeparator.Size = New System.Drawing.Size(202, 6)
            '
            'ScheduleTaskMenuItem
            '
            Me.ScheduleTaskMenuItem.Image = Global.My.Resources.Resources.ScheduleTask
            Me.ScheduleTaskMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.ScheduleTaskMenuItem.Name = TextResources.SCHEDULETASKMENUITEMNAME
            Me.ScheduleTaskMenuItem.Size = New System.Drawing.Size(205, 26)
            Me.ScheduleTaskMenuItem.Text = TextResources.SCHEDULETASKMENUITEMTEXT
            '
            'ScheduleRunSeparator
            '
            Me.ScheduleRunSeparator.Name = TextResources.SCHEDULERUNSEPARATORNAME
            Me.ScheduleRunSeparator.Size = New System.Drawing.Size(202, 6)
            '
            'RunTaskMenuItem
            '
            Me.RunTaskMenuItem.Image = Global.My.Resources.Resources.RunTask
            Me.RunTaskMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.RunTaskMenuItem.Name = TextResources.RUNTASKMENUITEMNAME
            Me.RunTaskMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
            Me.RunTaskMenuItem.Size = New System.Drawing.Size(205, 26)
            Me.RunTaskMenuItem.Text = TextResources.RUNTASKMENUITEMTEXT
            '
            'RunQuitSeparator
            '
            Me.RunQuitSeparator.Name = TextResources.RUNQUITSEPARATORNAME
            Me.RunQuitSeparator.Size = New System.Drawing.Size(202, 6)
            '
            'ExitMenuItem
            '
            Me.ExitMenuItem.Name = TextResources.EXITMENUITEMNAME
            Me.ExitMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
            Me.ExitMenuItem.Size = New System.Drawing.Size(205, 26)
            Me.ExitMenuItem.Text = TextResources.EXITMENUITEMTEXT
            '
            'ViewMenuItem
            '
            Me.ViewMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshMenuItem, Me.RefreshHistorySeparator, Me.TaskHistoryMenuItem})
            Me.ViewMenuItem.Name = TextResources.VIEWMENUITEMNAME
            Me.ViewMenuItem.Size = New System.Drawing.Size(41, 20)
            Me.ViewMenuItem.Text = TextResources.VIEWMENUITEMTEXT
            '
            'RefreshMenuItem
            '
            Me.RefreshMenuItem.Image = Global.My.Resources.Resources.Refresh
            Me.RefreshMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
            Me.RefreshMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.RefreshMenuItem.Name = TextResources.REFRESHMENUITEMNAME
            Me.RefreshMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
            Me.RefreshMenuItem.Size = New System.Drawing.Size(157, 26)
            Me.RefreshMenuItem.Text = TextResources.REFRESHMENUITEMTEXT
            '
            'RefreshHistorySeparator
            '
            Me.RefreshHistorySeparator.Name = TextResources.REFRESHHISTORYSEPARATORNAME
            Me.RefreshHistorySeparator.Size = New System.Drawing.Size(154, 6)
            '
            'TaskHistoryMenuItem
            '
            Me.TaskHistoryMenuItem.Image = Global.My.Resources.Resources.TaskHistory
            Me.TaskHistoryMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.TaskHistoryMenuItem.Name = TextResources.TASKHISTORYMENUITEMNAME
            Me.TaskHistoryMenuItem.Size = New System.Drawing.Size(157, 26)
            Me.TaskHistoryMenuItem.Text = TextResources.TASKHISTORYMENUITEMTEXT
            '
            'HistoryMenu
            '
            Me.HistoryMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenLogMenuItem, Me.LogSeparator, Me.ViewLogMenuItem, Me.UrlListGeneratorMenuItem, Me.CleanupHistoryMenuItem, Me.CleanupHistorySeparator, Me.ViewHistoryMenuItem, Me.ClearHistoryMenuItem, Me.DeleteHistoryMenuItem})
            Me.HistoryMenu.Name = TextResources.HISTORYMENUNAME
            Me.HistoryMenu.Size = New System.Drawing.Size(44, 20)
            Me.HistoryMenu.Text = TextResources.HISTORYMENUTEXT
            '
            'ViewLogMenuItem
            '
            Me.ViewLogMenuItem.Name = TextResources.VIEWLOGMENUITEMNAME
            Me.ViewLogMenuItem.Size = New System.Drawing.Size(224, 26)
            Me.ViewLogMenuItem.Text = TextResources.VIEWLOGMENUITEMTEXT
            '
            'UrlListGeneratorMenuItem
            '
            Me.UrlListGeneratorMenuItem.Image = Global.My.Resources.Resources.UrlListGenerator
            Me.UrlListGeneratorMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
            Me.UrlListGeneratorMenuItem.Name = TextResources.URLLISTGENERATORMENUITEMNAME
            Me.UrlListGeneratorMenuItem.Size = New System.Drawing.Size(224, 26)
            Me.UrlListGeneratorMenuItem.Text = TextResources.URLLISTGENERATORMENUITEMTEXT
            '
            'CleanupHistoryMenuItem
            '
            Me.CleanupHistoryMenuItem.Image = Global.My.Resources.Resources.CleanupTaskHistory
            Me.CleanupHistoryMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.CleanupHistoryMenuItem.Name = TextResources.CLEANUPHISTORYMENUITEMNAME
            Me.CleanupHistoryMenuItem.Size = New System.Drawing.Size(224, 26)
            Me.CleanupHistoryMenuItem.Text = TextResources.CLEANUPHISTORYMENUITEMTEXT
            '
            'CleanupHistorySeparator
            '
            Me.CleanupHistorySeparator.Name = TextResources.CLEANUPHISTORYSEPARATORNAME
            Me.CleanupHistorySeparator.Size = New System.Drawing.Size(221, 6)
            '
            'ViewHistoryMenuItem
            '
            Me.ViewHistoryMenuItem.Image = Global.My.Resources.Resources.TaskHistory
            Me.ViewHistoryMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.ViewHistoryMenuItem.Name = TextResources.VIEWHISTORYMENUITEMNAME
            Me.ViewHistoryMenuItem.Size = New System.Drawing.Size(224, 26)
            Me.ViewHistoryMenuItem.Text = TextResources.VIEWHISTORYMENUITEMTEXT
            '
            'ClearHistoryMenuItem
            '
            Me.ClearHistoryMenuItem.Image = Global.My.Resources.Resources.TaskHistory
            Me.ClearHistoryMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.ClearHistoryMenuItem.Name = TextResources.CLEARHISTORYMENUITEMNAME
            Me.ClearHistoryMenuItem.Size = New System.Drawing.Size(224, 26)
            Me.ClearHistoryMenuItem.Text = TextResources.CLEARHISTORYMENUITEMTEXT
            '
            'DeleteHistoryMenuItem
            '
            Me.DeleteHistoryMenuItem.Image = Global.My.Resources.Resources.Delete
            Me.DeleteHistoryMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
            Me.DeleteHistoryMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.DeleteHistoryMenuItem.Name = TextResources.DELETEHISTORYMENUITEMNAME
            Me.DeleteHistoryMenuItem.Size = New System.Drawing.Size(224, 26)
            Me.DeleteHistoryMenuItem.Text = TextResources.DELETEHISTORYMENUITEMTEXT
            '
            'HelpMenu
            '
            Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpTopicMenuItem, Me.HelpSeparator, Me.AboutMenuItem})
            Me.HelpMenu.Name = TextResources.HELPMENUNAME
            Me.HelpMenu.Size = New System.Drawing.Size(40, 20)
            Me.HelpMenu.Text = TextResources.HELPMENUTEXT
            '
            'HelpTopicMenuItem
            '
            Me.HelpTopicMenuItem.Name = TextResources.HELPTOPICMENUITEMNAME
            Me.HelpTopicMenuItem.Size = New System.Drawing.Size(141, 22)
            Me.HelpTopicMenuItem.Text = TextResources.HELPTOPICMENUITEMTEXT
            '
            'HelpSeparator
            '
            Me.HelpSeparator.Name = TextResources.HELPSEPARATORNAME
            Me.HelpSeparator.Size = New System.Drawing.Size(138, 6)
            '
            'AboutMenuItem
            '
            Me.AboutMenuItem.Name = TextResources.ABOUTMENUITEMNAME
            Me.AboutMenuItem.Size = New System.Drawing.Size(141, 22)
            Me.AboutMenuItem.Text = TextResources.ABOUTMENUITEMTEXT
            '
            'MainToolStrip
            '
            Me.MainToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
            Me.MainToolStrip.ImageScalingSize = New System.Drawing.Size(32, 32)
            Me.MainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewTaskButton, Me.EditTaskButton, Separator1, Me.CopyTaskButton, Me.DeleteTaskButton, Separator2, Me.RunTaskButton, Separator3, Me.TaskHistoryButton, Me.CleanupHistoryButton})
            Me.MainToolStrip.Location = New System.Drawing.Point(0, 24)
            Me.MainToolStrip.Name = TextResources.MAINTOOLSTRIPNAME
            Me.MainToolStrip.Size = New System.Drawing.Size(792, 52)
            Me.MainToolStrip.TabIndex = 1
            Me.MainToolStrip.Text = TextResources.MAINTOOLSTRIPTEXT
            '
            'NewTaskButton
            '
            Me.NewTaskButton.Image = Global.My.Resources.Resources.NewTask
            Me.NewTaskButton.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.NewTaskButton.Name = TextResources.NEWTASKBUTTONNAME
            Me.NewTaskButton.Size = New System.Drawing.Size(57, 49)
            Me.NewTaskButton.Text = TextResources.CREATENEWTASK
            Me.NewTaskButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
            '
            'EditTaskButton
            '
            Me.EditTaskButton.Enabled = False
            Me.EditTaskButton.Image = Global.My.Resources.Resources.EditTask
            Me.EditTaskButton.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.EditTaskButton.Name = TextResources.EDITTASKBUTTONNAME
            Me.EditTaskButton.Size = New System.Drawing.Size(54, 49)
            Me.EditTaskButton.Text = TextResources.EDITTASK
            Me.EditTaskButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
            '
            'CopyTaskButton
            '
            Me.CopyTaskButton.Enabled = False
            Me.CopyTaskButton.Image = Global.My.Resources.Resources.CopyTask
            Me.CopyTaskButton.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.CopyTaskButton.Name = TextResources.COPYTASKBUTTONNAME
            Me.CopyTaskButton.Size = New System.Drawing.Size(61, 49)
            Me.CopyTaskButton.Text = TextResources.COPYTASK
            Me.CopyTaskButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
            '
            'DeleteTaskButton
            '
            Me.DeleteTaskButton.Enabled = False
            Me.DeleteTaskButton.Image = Global.My.Resources.Resources.DeleteTask
            Me.DeleteTaskButton.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.DeleteTaskButton.Name = TextResources.DELETETASKBUTTONNAME
            Me.DeleteTaskButton.Size = New System.Drawing.Size(67, 49)
            Me.DeleteTaskButton.Text = TextResources.DELETETASK
            Me.DeleteTaskButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
            '
            'RunTaskButton
            '
            Me.RunTaskButton.Enabled = False
            Me.RunTaskButton.Image = Global.My.Resources.Resources.RunTask
            Me.RunTaskButton.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.RunTaskButton.Name = TextResources.RUNTASKBUTTONNAME
            Me.RunTaskButton.Size = New System.Drawing.Size(54, 49)
            Me.RunTaskButton.Text = TextResources.RUNTASKBUTTONTEXT
            Me.RunTaskButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
            '
            'TaskHistoryButton
            '
            Me.TaskHistoryButton.Enabled = False
            Me.TaskHistoryButton.Image = Global.My.Resources.Resources.TaskHistory
            Me.TaskHistoryButton.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.TaskHistoryButton.Name = TextResources.TASKHISTORYBUTTONNAME
            Me.TaskHistoryButton.Size = New System.Drawing.Size(67, 49)
            Me.TaskHistoryButton.Text = TextResources.TASKHISTORY
            Me.TaskHistoryButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
            '
            'CleanupHistoryButton
            '
            Me.CleanupHistoryButton.Enabled = False
            Me.CleanupHistoryButton.Image = Global.My.Resources.Resources.CleanupTaskHistory
            Me.CleanupHistoryButton.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.CleanupHistoryButton.Name = TextResources.CLEANUPHISTORYBUTTONNAME
            Me.CleanupHistoryButton.Size = New System.Drawing.Size(87, 49)
            Me.CleanupHistoryButton.Text = TextResources.CLEANUPHISTORYBUTTONTEXT
            Me.CleanupHistoryButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
            '
            'StatusBar
            '
            Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
            Me.StatusBar.Location = New System.Drawing.Point(0, 544)
            Me.StatusBar.Name = TextResources.STATUSBARNAME
            Me.StatusBar.Size = New System.Drawing.Size(792, 22)
            Me.StatusBar.TabIndex = 2
            Me.StatusBar.Text = TextResources.STATUSBARTEXT
            '
            'StatusLabel
            '
            Me.StatusLabel.Name = TextResources.STATUSLABELNAME
            Me.StatusLabel.Size = New System.Drawing.Size(777, 17)
            Me.StatusLabel.Spring = True
            Me.StatusLabel.Text = TextResources.PROCESSSTATUSREADY
            Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'ContentPanel
            '
            Me.ContentPanel.Controls.Add(Me.OuterSplitContainer)
            Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.ContentPanel.Location = New System.Drawing.Point(0, 76)
            Me.ContentPanel.Name = TextResources.CONTENTPANELNAME
            Me.ContentPanel.Padding = New System.Windows.Forms.Padding(4)
            Me.ContentPanel.Size = New System.Drawing.Size(792, 468)
            Me.ContentPanel.TabIndex = 3
            Me.ContentPanel.Visible = False
            '
            'OuterSplitContainer
            '
            Me.OuterSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
            Me.OuterSplitContainer.Location = New System.Drawing.Point(4, 4)
            Me.OuterSplitContainer.Name = TextResources.OUTERSPLITCONTAINERNAME
            '
            'OuterSplitContainer.Panel1
            '
            Me.OuterSplitContainer.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
            Me.OuterSplitContainer.Panel1.Controls.Add(Me.LeftSplitContainer)
            '
            'OuterSplitContainer.Panel2
            '
            Me.OuterSplitContainer.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
            Me.OuterSplitContainer.Panel2.Controls.Add(Me.RightSplitContainer)
            Me.OuterSplitContainer.Size = New System.Drawing.Size(784, 460)
            Me.OuterSplitContainer.SplitterDistance = 211
            Me.OuterSplitContainer.TabIndex = 4
            Me.OuterSplitContainer.Visible = False
            '
            'LeftSplitContainer
            '
            Me.LeftSplitContainer.BackColor = System.Drawing.SystemColors.Control
            Me.LeftSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
            Me.LeftSplitContainer.Location = New System.Drawing.Point(0, 0)
            Me.LeftSplitContainer.Name = TextResources.LEFTSPLITCONTAINERNAME
            Me.LeftSplitContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
            '
            'LeftSplitContainer.Panel1
            '
            Me.LeftSplitContainer.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
            Me.LeftSplitContainer.Panel1.Controls.Add(Me.TaskList)
            Me.LeftSplitContainer.Panel1.Controls.Add(Me.ListToolStrip)
            '
            'LeftSplitContainer.Panel2
            '
            Me.LeftSplitContainer.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
            Me.LeftSplitContainer.Panel2.Controls.Add(Me.LogPanel)
            Me.LeftSplitContainer.Panel2.Controls.Add(Me.LogToolStrip)
            Me.LeftSplitContainer.Size = New System.Drawing.Size(211, 460)
            Me.LeftSplitContainer.SplitterDistance = 250
            Me.LeftSplitContainer.TabIndex = 0
            Me.LeftSplitContainer.Visible = False
            '
            'TaskList
            '
            Me.TaskList.Dock = System.Windows.Forms.DockStyle.Fill
            Me.TaskList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
            Me.TaskList.HideSelection = False
            Me.TaskList.Location = New System.Drawing.Point(0, 25)
            Me.TaskList.MultiSelect = False
            Me.TaskList.Name = TextResources.TASKLISTNAME
            Me.TaskList.Size = New System.Drawing.Size(211, 225)
            Me.TaskList.SmallImageList = Me.TaskImages
            Me.TaskList.TabIndex = 4
            Me.TaskList.UseCompatibleStateImageBehavior = False
            Me.TaskList.View = System.Windows.Forms.View.SmallIcon
            '
            'TaskImages
            '
            Me.TaskImages.ImageStream = CType(resources.GetObject(TextResources.TASKIMAGESSTREAMKEY), System.Windows.Forms.ImageListStreamer)
            Me.TaskImages.TransparentColor = System.Drawing.Color.Transparent
            Me.TaskImages.Images.SetKeyName(0, TextResources.TASKIMAGEKEY0)
            Me.TaskImages.Images.SetKeyName(1, TextResources.TASKIMAGEKEY1)
            Me.TaskImages.Images.SetKeyName(2, TextResources.TASKIMAGEKEY2)
            '
            'ListToolStrip
            '
            Me.ListToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
            Me.ListToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListLabel})
            Me.ListToolStrip.Location = New System.Drawing.Point(0, 0)
            Me.ListToolStrip.Name = TextResources.LISTTOOLSTRIPNAME
            Me.ListToolStrip.Size = New System.Drawing.Size(211, 25)
            Me.ListToolStrip.TabIndex = 3
            Me.ListToolStrip.Text = TextResources.LISTTOOLSTRIPTEXT
            '
            'ListLabel
            '
            Me.ListLabel.Font = New System.Drawing.Font(TextResources.FONTNAME, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.ListLabel.Name = TextResources.LISTLABELNAME
            Me.ListLabel.Size = New System.Drawing.Size(60, 22)
            Me.ListLabel.Text = TextResources.SELECTEDTASKNOITEMSTR
            '
            'LogPanel
            '
            Me.LogPanel.Controls.Add(Me.LogText)
            Me.LogPanel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.LogPanel.Location = New System.Drawing.Point(0, 25)
            Me.LogPanel.Name = TextResources.LOGPANELNAME
            Me.LogPanel.Padding = New System.Windows.Forms.Padding(2)
            Me.LogPanel.Size = New System.Drawing.Size(211, 181)
            Me.LogPanel.TabIndex = 5
            '
            'LogText
            '
            Me.LogText.BackColor = System.Drawing.SystemColors.Window
            Me.LogText.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.LogText.Dock = System.Windows.Forms.DockStyle.Fill
            Me.LogText.Location = New System.Drawing.Point(2, 2)
            Me.LogText.Name = TextResources.LOGTEXTNAME
            Me.LogText.ReadOnly = True
            Me.LogText.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
            Me.LogText.Size = New System.Drawing.Size(207, 177)
            Me.LogText.TabIndex = 4
            Me.LogText.Text = TextResources.LOGTEXTTEXT
            '
            'LogToolStrip
            '
            Me.LogToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
            Me.LogToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LogLabel})
            Me.LogToolStrip.Location = New System.Drawing.Point(0, 0)
            Me.LogToolStrip.Name = TextResources.LOGTOOLSTRIPNAME
            Me.LogToolStrip.Size = New System.Drawing.Size(211, 25)
            Me.LogToolStrip.TabIndex = 3
            Me.LogToolStrip.Text = TextResources.TOOLSTRIPTEXT
            '
            'LogLabel
            '
            Me.LogLabel.Font = New System.Drawing.Font(TextResources.FONTNAME, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.LogLabel.Name = TextResources.LOGLABELNAME
            Me.LogLabel.Size = New System.Drawing.Size(99, 22)
            Me.LogLabel.Text = TextResources.LOGLABELTEXT
            '
            'RightSplitContainer
            '
            Me.RightSplitContainer.BackColor = System.Drawing.SystemColors.Control
            Me.RightSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
            Me.RightSplitContainer.Location = New System.Drawing.Point(0, 0)
            Me.RightSplitContainer.Name = TextResources.RIGHTSPLITCONTAINERNAME
            Me.RightSplitContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
            '
            'RightSplitContainer.Panel1
            '
            Me.RightSplitContainer.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
            Me.RightSplitContainer.Panel1.Controls.Add(Me.BrowserPanel)
            Me.RightSplitContainer.Panel1.Controls.Add(Me.BrowserToolStrip)
            '
            'RightSplitContainer.Panel2
            '
            Me.RightSplitContainer.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
            Me.RightSplitContainer.Panel2.Controls.Add(Me.TaskGrid)
            Me.RightSplitContainer.Panel2.Controls.Add(Me.HistoryToolStrip)
            Me.RightSplitContainer.Size = New System.Drawing.Size(569, 460)
            Me.RightSplitContainer.SplitterDistance = 250
            Me.RightSplitContainer.TabIndex = 0
            Me.RightSplitContainer.Visible = False
            '
            'BrowserPanel
            '
            Me.BrowserPanel.Controls.Add(Me.DetailBrowser)
            Me.BrowserPanel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.BrowserPanel.Location = New System.Drawing.Point(0, 25)
            Me.BrowserPanel.Name = TextResources.BROWSERPANELNAME
            Me.BrowserPanel.Padding = New System.Windows.Forms.Padding(2)
            Me.BrowserPanel.Size = New System.Drawing.Size(569, 225)
            Me.BrowserPanel.TabIndex = 1
            '
            'DetailBrowser
            '
            Me.DetailBrowser.AllowWebBrowserDrop = False
            Me.DetailBrowser.Dock = System.Windows.Forms.DockStyle.Fill
            Me.DetailBrowser.IsWebBrowserContextMenuEnabled = False
            Me.DetailBrowser.Location = New System.Drawing.Point(2, 2)
            Me.DetailBrowser.MinimumSize = New System.Drawing.Size(20, 20)
            Me.DetailBrowser.Name = TextResources.DETAILBROWSERNAME
            Me.DetailBrowser.Size = New System.Drawing.Size(565, 221)
            Me.DetailBrowser.TabIndex = 2
            Me.DetailBrowser.Url = New System.Uri("", System.UriKind.Relative)
            Me.DetailBrowser.WebBrowserShortcutsEnabled = False
            '
            'BrowserToolStrip
            '
            Me.BrowserToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
            Me.BrowserToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrowserLabel})
            Me.BrowserToolStrip.Location = New System.Drawing.Point(0, 0)
            Me.BrowserToolStrip.Name = TextResources.BROWSERTOOLSTRIPNAME
            Me.BrowserToolStrip.Size = New System.Drawing.Size(569, 25)
            Me.BrowserToolStrip.TabIndex = 0
            Me.BrowserToolStrip.Text = TextResources.TOOLSTRIPTEXT
            '
            'BrowserLabel
            '
            Me.BrowserLabel.Font = New System.Drawing.Font(TextResources.FONTNAME, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.BrowserLabel.Name = TextResources.BROWSERLABELNAME
            Me.BrowserLabel.Size = New System.Drawing.Size(79, 22)
            Me.BrowserLabel.Text = TextResources.BROWSERLABELTEXT
            '
            'TaskGrid
            '
            Me.TaskGrid.AllowUserToAddRows = False
            Me.TaskGrid.AllowUserToDeleteRows = False
            DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
            Me.TaskGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
            Me.TaskGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
            Me.TaskGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
            Me.TaskGrid.BackgroundColor = System.Drawing.SystemColors.Window
            Me.TaskGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.TaskGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.StartTimeColumn, Me.EndTimeColumn, Me.ElapsedColumn, Me.RemarksColumn, Me.UnlockColumn, Me.SourceUserColumn, Me.DetailColumn})
            DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
            DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
            DataGridViewCellStyle2.Font = New System.Drawing.Font(TextResources.FONTNAME, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
            DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
            DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
            DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
            DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
            Me.TaskGrid.DefaultCellStyle = DataGridViewCellStyle2
            Me.TaskGrid.Dock = System.Windows.Forms.DockStyle.Fill
            Me.TaskGrid.GridColor = System.Drawing.SystemColors.Control
            Me.TaskGrid.Location = New System.Drawing.Point(0, 25)
            Me.TaskGrid.MultiSelect = False
            Me.TaskGrid.Name = TextResources.TASKGRIDNAME
            Me.TaskGrid.ReadOnly = True
            Me.TaskGrid.RowHeadersVisible = False
            Me.TaskGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
            DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
            Me.TaskGrid.RowsDefaultCellStyle = DataGridViewCellStyle3
            Me.TaskGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.TaskGrid.Size = New System.Drawing.Size(569, 181)
            Me.TaskGrid.StandardTab = True
            Me.TaskGrid.TabIndex = 1
            '
            'StartTimeColumn
            '
            Me.StartTimeColumn.HeaderText = TextResources.STARTTIMEHEADER
            Me.StartTimeColumn.Name = TextResources.STARTTIMECOLUMNNAME
            Me.StartTimeColumn.ReadOnly = True
            '
            'EndTimeColumn
            '
            Me.EndTimeColumn.HeaderText = TextResources.ENDTIMEHEADER
            Me.EndTimeColumn.Name = TextResources.ENDTIMECOLUMNNAME
            Me.EndTimeColumn.ReadOnly = True
            '
            'ElapsedColumn
            '
            Me.ElapsedColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
            Me.ElapsedColumn.HeaderText = TextResources.ELAPSEDHEADER
            Me.ElapsedColumn.Name = TextResources.ELAPSEDCOLUMNNAME
            Me.ElapsedColumn.ReadOnly = True
            '
            'RemarksColumn
            '
            Me.RemarksColumn.HeaderText = TextResources.STATUSSTR
            Me.RemarksColumn.Name = TextResources.REMARKSCOLUMNNAME
            Me.RemarksColumn.ReadOnly = True
            '
            'UnlockColumn
            '
            Me.UnlockColumn.HeaderText = TextResources.SUCCESSSTR
            Me.UnlockColumn.Name = TextResources.UNLOCKCOLUMNNAME
            Me.UnlockColumn.ReadOnly = True
            Me.UnlockColumn.Visible = False
            '
            'SourceUserColumn
            '
            Me.SourceUserColumn.HeaderText = TextResources.SOURCEUSERHEADER
            Me.SourceUserColumn.Name = TextResources.SOURCEUSERCOLUMNNAME
            Me.SourceUserColumn.ReadOnly = True
            Me.SourceUserColumn.Visible = False
            '
            'DetailColumn
            '
            Me.DetailColumn.HeaderText = TextResources.DETAILHEADER
            Me.DetailColumn.Name = TextResources.DETAILCOLUMNNAME
            Me.DetailColumn.ReadOnly = True
            Me.DetailColumn.Visible = False
            '
            'HistoryToolStrip
            '
            Me.HistoryToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
            Me.HistoryToolStrip.ImageScalingSize = New System.Drawing.Size(20, 18)
            Me.HistoryToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HistoryLabel, Me.ClearHistoryButton, Me.ViewHistoryButton, Me.ActionButton, Me.ViewDetailsButton, Me.DeleteLogButton})
            Me.HistoryToolStrip.Location = New System.Drawing.Point(0, 0)
            Me.HistoryToolStrip.Name = TextResources.HISTORYTOOLSTRIPNAME
            Me.HistoryToolStrip.Size = New System.Drawing.Size(569, 25)
            Me.HistoryToolStrip.TabIndex = 0
            '
            'HistoryLabel
            '
            Me.HistoryLabel.Font = New System.Drawing.Font(TextResources.FONTNAME, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.HistoryLabel.Name = TextResources.HISTORYLABELNAME
            Me.HistoryLabel.Size = New System.Drawing.Size(81, 22)
            Me.HistoryLabel.Text = TextResources.HISTORYLABELTEXT
            '
            'ClearHistoryButton
            '
            Me.ClearHistoryButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
            Me.ClearHistoryButton.Image = Global.My.Resources.Resources.Delete
            Me.ClearHistoryButton.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.ClearHistoryButton.Name = TextResources.CLEARHISTORYBUTTONNAME
            Me.ClearHistoryButton.Size = New System.Drawing.Size(70, 22)
            Me.ClearHistoryButton.Text = TextResources.CLEARHISTORYBUTTONTEXT
            '
            'ViewHistoryButton
            '
            Me.ViewHistoryButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
            Me.ViewHistoryButton.Image = Global.My.Resources.Resources.TaskHistory
            Me.ViewHistoryButton.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.ViewHistoryButton.Name = TextResources.VIEWHISTORYBUTTONNAME
            Me.ViewHistoryButton.Size = New System.Drawing.Size(112, 22)
            Me.ViewHistoryButton.Text = TextResources.VIEWHISTORYBUTTONTEXT
            '
            'ActionButton
            '
            Me.ActionButton.Name = TextResources.ACTIONBUTTONNAME
            Me.ActionButton.Size = New System.Drawing.Size(23, 22)
            '
            'ViewDetailsButton
            '
            Me.ViewDetailsButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
            Me.ViewDetailsButton.Image = Global.My.Resources.Resources.TaskHistory
            Me.ViewDetailsButton.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.ViewDetailsButton.Name = TextResources.VIEWDETAILSBUTTONNAME
            Me.ViewDetailsButton.Size = New System.Drawing.Size(110, 22)
            Me.ViewDetailsButton.Text = TextResources.VIEWDETAILSBUTTONTEXT
            '
            'DeleteLogButton
            '
            Me.DeleteLogButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
            Me.DeleteLogButton.Image = CType(resources.GetObject(TextResources.DELETELOGBUTTONIMAGEKEY), System.Drawing.Image)
            Me.DeleteLogButton.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.DeleteLogButton.Name = TextResources.DELETELOGBUTTONNAME
            Me.DeleteLogButton.Size = New System.Drawing.Size(69, 22)
            Me.DeleteLogButton.Text = TextResources.DELETELOGBUTTONTEXT
            '
            'ButtonImages
            '
            Me.ButtonImages.ImageStream = CType(resources.GetObject(TextResources.BUTTONIMAGESSTREAMKEY), System.Windows.Forms.ImageListStreamer)
            Me.ButtonImages.TransparentColor = System.Drawing.Color.Fuchsia
            Me.ButtonImages.Images.SetKeyName(0, "")
            '
            'OpenLogMenuItem
            '
            Me.OpenLogMenuItem.Name = TextResources.OPENLOGMENUITEMNAME
            Me.OpenLogMenuItem.Size = New System.Drawing.Size(224, 26)
            Me.OpenLogMenuItem.Text = TextResources.OPENLOGMENUITEMTEXT
            '
            'LogSeparator
            '
            Me.LogSeparator.Name = TextResources.LOGSEPARATORNAME
            Me.LogSeparator.Size = New System.Drawing.Size(221, 6)
            '
            'MainForm
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.BackColor = System.Drawing.SystemColors.Control
            Me.ClientSize = New System.Drawing.Size(792, 566)
            Me.Controls.Add(Me.ContentPanel)
            Me.Controls.Add(Me.StatusBar)
            Me.Controls.Add(Me.MainToolStrip)
            Me.Controls.Add(Me.MainMenu)
            Me.Font = New System.Drawing.Font(TextResources.FONTNAME, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Icon = CType(resources.GetObject(TextResources.FORMICONKEY), System.Drawing.Icon)
            Me.KeyPreview = True
            Me.MainMenuStrip = Me.MainMenu
            Me.MinimumSize = New System.Drawing.Size(640, 480)
            Me.Name = TextResources.FORMNAME
            Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
            Me.Text = TextResources.FORMTEXT
            Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
            Me.MainMenu.ResumeLayout(False)
            Me.MainMenu.PerformLayout()
            Me.MainToolStrip.ResumeLayout(False)
            Me.MainToolStrip.PerformLayout()
            Me.StatusBar.ResumeLayout(False)
            Me.StatusBar.PerformLayout()
            Me.ContentPanel.ResumeLayout(False)
            Me.OuterSplitContainer.Panel1.ResumeLayout(False)
            Me.OuterSplitContainer.Panel2.ResumeLayout(False)
            Me.OuterSplitContainer.ResumeLayout(False)
            Me.LeftSplitContainer.Panel1.ResumeLayout(False)
            Me.LeftSplitContainer.Panel1.PerformLayout()
            Me.LeftSplitContainer.Panel2.ResumeLayout(False)
            Me.LeftSplitContainer.Panel2.PerformLayout()
            Me.LeftSplitContainer.ResumeLayout(False)
            Me.ListToolStrip.ResumeLayout(False)
            Me.ListToolStrip.PerformLayout()
            Me.LogPanel.ResumeLayout(False)
            Me.LogToolStrip.ResumeLayout(False)
            Me.LogToolStrip.PerformLayout()
            Me.RightSplitContainer.Panel1.ResumeLayout(False)
            Me.RightSplitContainer.Panel1.PerformLayout()
            Me.RightSplitContainer.Panel2.ResumeLayout(False)
            Me.RightSplitContainer.Panel2.PerformLayout()
            Me.RightSplitContainer.ResumeLayout(False)
            Me.BrowserPanel.ResumeLayout(False)
            Me.BrowserToolStrip.ResumeLayout(False)
            Me.BrowserToolStrip.PerformLayout()
            CType(Me.TaskGrid, System.ComponentModel.ISupportInitialize).EndInit()
            Me.HistoryToolStrip.ResumeLayout(False)
            Me.HistoryToolStrip.PerformLayout()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

        Friend WithEvents IconToolButton As System.Windows.Forms.ToolStripButton
        Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
        Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
        Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
        Friend WithEvents NewTaskButton As System.Windows.Forms.ToolStripButton
        Friend WithEvents EditTaskButton As System.Windows.Forms.ToolStripButton
        Friend WithEvents CopyTaskButton As System.Windows.Forms.ToolStripButton
        Friend WithEvents DeleteTaskButton As System.Windows.Forms.ToolStripButton
        Friend WithEvents RunTaskButton As System.Windows.Forms.ToolStripButton
        Friend WithEvents TaskHistoryButton As System.Windows.Forms.ToolStripButton
        Friend WithEvents CleanupHistoryButton As System.Windows.Forms.ToolStripButton
        Friend WithEvents TasksMenu As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents NewTaskMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents EditTaskMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents NewEditSeparator As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents CopyTaskMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents DeleteTaskMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ScheduleRunSeparator As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents RunTaskMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents RunQuitSeparator As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ViewMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents RefreshMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents RefreshHistorySeparator As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents TaskHistoryMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents HistoryMenu As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents CleanupHistoryMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents CleanupHistorySeparator As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ClearHistoryMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents DeleteHistoryMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents HelpTopicMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents HelpSeparator As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents AboutMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
        Friend WithEvents ContentPanel As System.Windows.Forms.Panel
        Friend WithEvents OuterSplitContainer As System.Windows.Forms.SplitContainer
        Friend WithEvents LeftSplitContainer As System.Windows.Forms.SplitContainer
        Friend WithEvents RightSplitContainer As System.Windows.Forms.SplitContainer
        Friend WithEvents HistoryToolStrip As System.Windows.Forms.ToolStrip
        Friend WithEvents HistoryLabel As System.Windows.Forms.ToolStripLabel
        Friend WithEvents ClearHistoryButton As System.Windows.Forms.ToolStripButton
        Friend WithEvents ViewHistoryButton As System.Windows.Forms.ToolStripButton
        Friend WithEvents BrowserToolStrip As System.Windows.Forms.ToolStrip
        Friend WithEvents BrowserLabel As System.Windows.Forms.ToolStripLabel
        Friend WithEvents TaskList As System.Windows.Forms.ListView
        Friend WithEvents ListToolStrip As System.Windows.Forms.ToolStrip
        Friend WithEvents LogToolStrip As System.Windows.Forms.ToolStrip
        Friend WithEvents LogLabel As System.Windows.Forms.ToolStripLabel
        Friend WithEvents LogText As System.Windows.Forms.RichTextBox
        Friend WithEvents ButtonImages As System.Windows.Forms.ImageList
        Friend WithEvents ListLabel As System.Windows.Forms.ToolStripLabel
        Friend WithEvents DeleteLogButton As System.Windows.Forms.ToolStripButton
        Friend WithEvents TaskGrid As System.Windows.Forms.DataGridView
        Friend WithEvents LogPanel As System.Windows.Forms.Panel
        Friend WithEvents BrowserPanel As System.Windows.Forms.Panel
        Friend WithEvents DetailBrowser As System.Windows.Forms.WebBrowser
        Friend WithEvents ActionButton As System.Windows.Forms.ToolStripButton
        Friend WithEvents TaskImages As System.Windows.Forms.ImageList
        Friend WithEvents ViewDetailsButton As System.Windows.Forms.ToolStripButton
        Friend WithEvents ViewHistoryMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents DeleteScheduleSeparator As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ScheduleTaskMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents StartTimeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents EndTimeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents ElapsedColumn As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents RemarksColumn As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents UnlockColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
        Friend WithEvents SourceUserColumn As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents DetailColumn As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents UrlListGeneratorMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ViewLogMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents OpenLogMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents LogSeparator As System.Windows.Forms.ToolStripSeparator

    End Class

End Namespace
