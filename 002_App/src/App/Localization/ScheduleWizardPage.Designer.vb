Namespace App.Localization
  <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
  Partial Public Class ScheduleWizardPage
    Inherits Wizard.WizardPageBase

    Friend WithEvents RunTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents IdleGroup As System.Windows.Forms.GroupBox
    Friend WithEvents IdleLabel As System.Windows.Forms.Label
    Friend WithEvents IdleIntervalBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents IdleMinutesLabel As System.Windows.Forms.Label
    Friend WithEvents MonthDayLabel As System.Windows.Forms.Label
    Friend WithEvents MonthlyGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SelectMonthsButton As System.Windows.Forms.Button
    Friend WithEvents WeekDayCombo As System.Windows.Forms.ComboBox
    Friend WithEvents WeekPartCombo As System.Windows.Forms.ComboBox
    Friend WithEvents MonthlyWeekdayRadio As System.Windows.Forms.RadioButton
    Friend WithEvents MonthLabel As System.Windows.Forms.Label
    Friend WithEvents DayOfMonthBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents MonthlyDayRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ChangePasswordButton As System.Windows.Forms.Button
    Friend WithEvents SummaryLabel As System.Windows.Forms.Label
    Friend WithEvents OnceGroup As System.Windows.Forms.GroupBox
    Friend WithEvents OnceDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents OnceDateLabel As System.Windows.Forms.Label
    Friend WithEvents UserNameBox As System.Windows.Forms.TextBox
    Friend WithEvents DaysIntervalLabel As System.Windows.Forms.Label
    Friend WithEvents DaysIntervalBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents StartTimeLabel As System.Windows.Forms.Label
    Friend WithEvents CredentialsLabel As System.Windows.Forms.Label
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents ScheduleLabel As System.Windows.Forms.Label
    Friend WithEvents DailyGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DailyEveryLabel As System.Windows.Forms.Label
    Friend WithEvents DailyTimeLabel As System.Windows.Forms.Label
    Friend WithEvents StartTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents AdvancedButton As System.Windows.Forms.Button
    Friend WithEvents WeeklyGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SundayCheck As System.Windows.Forms.CheckBox
    Friend WithEvents SaturdayCheck As System.Windows.Forms.CheckBox
    Friend WithEvents FridayCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ThursdayCheck As System.Windows.Forms.CheckBox
    Friend WithEvents WednesdayCheck As System.Windows.Forms.CheckBox
    Friend WithEvents TuesdayCheck As System.Windows.Forms.CheckBox
    Friend WithEvents MondayCheck As System.Windows.Forms.CheckBox
    Friend WithEvents WeeksLabel As System.Windows.Forms.Label
    Friend WithEvents WeeksIntervalBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents RepeatLabel As System.Windows.Forms.Label
    Friend WithEvents TaskNameLabel As System.Windows.Forms.Label
    Friend WithEvents TaskNameBox As System.Windows.Forms.TextBox
    Friend WithEvents RunAsDefaultUserRadio As System.Windows.Forms.RadioButton
    Friend WithEvents RunAsSpecificUserRadio As System.Windows.Forms.RadioButton
    Friend WithEvents RunAsSystemRadio As System.Windows.Forms.RadioButton
    Friend WithEvents RunAsPromptLabel As System.Windows.Forms.Label
#Region " Windows Form Designer generated code "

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
    Me.RunTypeCombo = New System.Windows.Forms.ComboBox
    Me.IdleGroup = New System.Windows.Forms.GroupBox
    Me.IdleLabel = New System.Windows.Forms.Label
    Me.IdleIntervalBox = New System.Windows.Forms.NumericUpDown
    Me.IdleMinutesLabel = New System.Windows.Forms.Label
    Me.MonthDayLabel = New System.Windows.Forms.Label
    Me.MonthlyGroup = New System.Windows.Forms.GroupBox
    Me.SelectMonthsButton = New System.Windows.Forms.Button
    Me.WeekDayCombo = New System.Windows.Forms.ComboBox
    Me.WeekPartCombo = New System.Windows.Forms.ComboBox
    Me.MonthlyWeekdayRadio = New System.Windows.Forms.RadioButton
    Me.MonthLabel = New System.Windows.Forms.Label
    Me.DayOfMonthBox = New System.Windows.Forms.NumericUpDown
    Me.MonthlyDayRadio = New System.Windows.Forms.RadioButton
    Me.ChangePasswordButton = New System.Windows.Forms.Button
    Me.SummaryLabel = New System.Windows.Forms.Label
    Me.OnceGroup = New System.Windows.Forms.GroupBox
    Me.OnceDatePicker = New System.Windows.Forms.DateTimePicker
    Me.OnceDateLabel = New System.Windows.Forms.Label
    Me.UserNameBox = New System.Windows.Forms.TextBox
    Me.DaysIntervalLabel = New System.Windows.Forms.Label
    Me.DaysIntervalBox = New System.Windows.Forms.NumericUpDown
    Me.StartTimeLabel = New System.Windows.Forms.Label
    Me.CredentialsLabel = New System.Windows.Forms.Label
    Me.ContentPanel = New System.Windows.Forms.Panel
    Me.ScheduleLabel = New System.Windows.Forms.Label
    Me.DailyGroup = New System.Windows.Forms.GroupBox
    Me.DailyEveryLabel = New System.Windows.Forms.Label
    Me.DailyTimeLabel = New System.Windows.Forms.Label
    Me.StartTimePicker = New System.Windows.Forms.DateTimePicker
    Me.AdvancedButton = New System.Windows.Forms.Button
    Me.WeeklyGroup = New System.Windows.Forms.GroupBox
    Me.SundayCheck = New System.Windows.Forms.CheckBox
    Me.SaturdayCheck = New System.Windows.Forms.CheckBox
    Me.FridayCheck = New System.Windows.Forms.CheckBox
    Me.ThursdayCheck = New System.Windows.Forms.CheckBox
    Me.WednesdayCheck = New System.Windows.Forms.CheckBox
    Me.TuesdayCheck = New System.Windows.Forms.CheckBox
    Me.MondayCheck = New System.Windows.Forms.CheckBox
    Me.WeeksLabel = New System.Windows.Forms.Label
    Me.WeeksIntervalBox = New System.Windows.Forms.NumericUpDown
    Me.RepeatLabel = New System.Windows.Forms.Label
    Me.TaskNameLabel = New System.Windows.Forms.Label
    Me.TaskNameBox = New System.Windows.Forms.TextBox
    Me.RunAsDefaultUserRadio = New System.Windows.Forms.RadioButton
    Me.RunAsSpecificUserRadio = New System.Windows.Forms.RadioButton
    Me.RunAsSystemRadio = New System.Windows.Forms.RadioButton
    Me.RunAsPromptLabel = New System.Windows.Forms.Label
    Me.IdleGroup.SuspendLayout()
    CType(Me.IdleIntervalBox, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.MonthlyGroup.SuspendLayout()
    CType(Me.DayOfMonthBox, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.OnceGroup.SuspendLayout()
    CType(Me.DaysIntervalBox, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.ContentPanel.SuspendLayout()
    Me.DailyGroup.SuspendLayout()
    Me.WeeklyGroup.SuspendLayout()
    CType(Me.WeeksIntervalBox, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'RunTypeCombo
    '
    Me.RunTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.RunTypeCombo.Items.AddRange(New Object() {StringTable.TextAt16310Len10(), StringTable.TextAt16194Len12(), StringTable.TextAt13610Len14(), StringTable.TextAt15744Len8(), StringTable.TextAt15578Len34(), StringTable.TextAt15194Len16(), StringTable.TextAt14966Len18()})
    Me.RunTypeCombo.Location = New System.Drawing.Point(66, 30)
    Me.RunTypeCombo.Name = StringTable.TextAt14692Len32()
    Me.RunTypeCombo.Size = New System.Drawing.Size(140, 21)
    Me.RunTypeCombo.TabIndex = 71
    '
    'IdleGroup
    '
    Me.IdleGroup.Controls.Add(Me.IdleLabel)
    Me.IdleGroup.Controls.Add(Me.IdleIntervalBox)
    Me.IdleGroup.Controls.Add(Me.IdleMinutesLabel)
    Me.IdleGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.IdleGroup.Location = New System.Drawing.Point(3, 57)
    Me.IdleGroup.Name = StringTable.TextAt17812Len30()
    Me.IdleGroup.Size = New System.Drawing.Size(352, 80)
    Me.IdleGroup.TabIndex = 80
    Me.IdleGroup.TabStop = False
    Me.IdleGroup.Text = StringTable.TextAt17080Len46()
    Me.IdleGroup.Visible = False
    '
    'IdleLabel
    '
    Me.IdleLabel.AutoSize = True
    Me.IdleLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.IdleLabel.Location = New System.Drawing.Point(276, 24)
    Me.IdleLabel.Name = StringTable.TextAt37078Len20()
    Me.IdleLabel.Size = New System.Drawing.Size(52, 13)
    Me.IdleLabel.TabIndex = 2
    Me.IdleLabel.Text = StringTable.TextAt36824Len18()
    '
    'IdleIntervalBox
    '
    Me.IdleIntervalBox.Location = New System.Drawing.Point(212, 24)
    Me.IdleIntervalBox.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
    Me.IdleIntervalBox.Name = StringTable.TextAt37802Len14()
    Me.IdleIntervalBox.Size = New System.Drawing.Size(56, 21)
    Me.IdleIntervalBox.TabIndex = 1
    Me.IdleIntervalBox.Tag = StringTable.TextAt8428Len2()
    '
    'IdleMinutesLabel
    '
    Me.IdleMinutesLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.IdleMinutesLabel.Location = New System.Drawing.Point(20, 24)
    Me.IdleMinutesLabel.Name = StringTable.TextAt31844Len20()
    Me.IdleMinutesLabel.Size = New System.Drawing.Size(208, 23)
    Me.IdleMinutesLabel.TabIndex = 0
    Me.IdleMinutesLabel.Text = StringTable.TextAt31666Len74()
    '
    'MonthDayLabel
    '
    Me.MonthDayLabel.AutoSize = True
    Me.MonthDayLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.MonthDayLabel.Location = New System.Drawing.Point(292, 52)
    Me.MonthDayLabel.Name = StringTable.TextAt26308Len12()
    Me.MonthDayLabel.Size = New System.Drawing.Size(82, 13)
    Me.MonthDayLabel.TabIndex = 6
    Me.MonthDayLabel.Text = StringTable.TextAt11852Len30()
    '
    'MonthlyGroup
    '
    Me.MonthlyGroup.Controls.Add(Me.SelectMonthsButton)
    Me.MonthlyGroup.Controls.Add(Me.MonthDayLabel)
    Me.MonthlyGroup.Controls.Add(Me.WeekDayCombo)
    Me.MonthlyGroup.Controls.Add(Me.WeekPartCombo)
    Me.MonthlyGroup.Controls.Add(Me.MonthlyWeekdayRadio)
    Me.MonthlyGroup.Controls.Add(Me.MonthLabel)
    Me.MonthlyGroup.Controls.Add(Me.DayOfMonthBox)
    Me.MonthlyGroup.Controls.Add(Me.MonthlyDayRadio)
    Me.MonthlyGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.MonthlyGroup.Location = New System.Drawing.Point(3, 57)
    Me.MonthlyGroup.Name = StringTable.TextAt14132Len36()
    Me.MonthlyGroup.Size = New System.Drawing.Size(492, 80)
    Me.MonthlyGroup.TabIndex = 78
    Me.MonthlyGroup.TabStop = False
    Me.MonthlyGroup.Text = StringTable.TextAt13582Len42()
    Me.MonthlyGroup.Visible = False
    '
    'SelectMonthsButton
    '
    Me.SelectMonthsButton.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.SelectMonthsButton.Location = New System.Drawing.Point(380, 48)
    Me.SelectMonthsButton.Name = StringTable.TextAt12864Len30()
    Me.SelectMonthsButton.Size = New System.Drawing.Size(100, 23)
    Me.SelectMonthsButton.TabIndex = 7
    Me.SelectMonthsButton.Text = StringTable.TextAt12316Len34()
    '
    'WeekDayCombo
    '
    Me.WeekDayCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.WeekDayCombo.Items.AddRange(New Object() {StringTable.TextAt31910Len12(), StringTable.TextAt11002Len14(), StringTable.TextAt10782Len18(), StringTable.TextAt30812Len16(), StringTable.TextAt10088Len12(), StringTable.TextAt9996Len16(), StringTable.TextAt9596Len12()})
    Me.WeekDayCombo.Location = New System.Drawing.Point(172, 48)
    Me.WeekDayCombo.Name = StringTable.TextAt9320Len24()
    Me.WeekDayCombo.Size = New System.Drawing.Size(116, 21)
    Me.WeekDayCombo.TabIndex = 5
    '
    'WeekPartCombo
    '
    Me.WeekPartCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.WeekPartCombo.Items.AddRange(New Object() {StringTable.TextAt9034Len10(), StringTable.TextAt29654Len12(), StringTable.TextAt29518Len10(), StringTable.TextAt8142Len12(), StringTable.TextAt7996Len8()})
    Me.WeekPartCombo.Location = New System.Drawing.Point(64, 48)
    Me.WeekPartCombo.Name = StringTable.TextAt7812Len22()
    Me.WeekPartCombo.Size = New System.Drawing.Size(104, 21)
    Me.WeekPartCombo.TabIndex = 4
    '
    'MonthlyWeekdayRadio
    '
    Me.MonthlyWeekdayRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.MonthlyWeekdayRadio.Location = New System.Drawing.Point(20, 48)
    Me.MonthlyWeekdayRadio.Name = StringTable.TextAt7498Len22()
    Me.MonthlyWeekdayRadio.Size = New System.Drawing.Size(48, 24)
    Me.MonthlyWeekdayRadio.TabIndex = 3
    Me.MonthlyWeekdayRadio.Text = StringTable.TextAt6914Len6()
    '
    'MonthLabel
    '
    Me.MonthLabel.AutoSize = True
    Me.MonthLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.MonthLabel.Location = New System.Drawing.Point(128, 24)
    Me.MonthLabel.Name = StringTable.TextAt6904Len28()
    Me.MonthLabel.Size = New System.Drawing.Size(82, 13)
    Me.MonthLabel.TabIndex = 2
    Me.MonthLabel.Text = StringTable.TextAt11852Len30()
    '
    'DayOfMonthBox
    '
    Me.DayOfMonthBox.Location = New System.Drawing.Point(64, 24)
    Me.DayOfMonthBox.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
    Me.DayOfMonthBox.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.DayOfMonthBox.Name = StringTable.TextAt6048Len22()
    Me.DayOfMonthBox.Size = New System.Drawing.Size(56, 21)
    Me.DayOfMonthBox.TabIndex = 1
    Me.DayOfMonthBox.Tag = StringTable.TextAt64Len2()
    Me.DayOfMonthBox.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'MonthlyDayRadio
    '
    Me.MonthlyDayRadio.Checked = True
    Me.MonthlyDayRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.MonthlyDayRadio.Location = New System.Drawing.Point(20, 24)
    Me.MonthlyDayRadio.Name = StringTable.TextAt26416Len12()
    Me.MonthlyDayRadio.Size = New System.Drawing.Size(48, 15)
    Me.MonthlyDayRadio.TabIndex = 0
    Me.MonthlyDayRadio.TabStop = True
    Me.MonthlyDayRadio.Text = StringTable.TextAt5180Len8()
    '
    'ChangePasswordButton
    '
    Me.ChangePasswordButton.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.ChangePasswordButton.Location = New System.Drawing.Point(384, 3)
    Me.ChangePasswordButton.Name = StringTable.TextAt18682Len22()
    Me.ChangePasswordButton.Size = New System.Drawing.Size(96, 23)
    Me.ChangePasswordButton.TabIndex = 69
    Me.ChangePasswordButton.Text = StringTable.TextAt18238Len32()
    '
    'SummaryLabel
    '
    Me.SummaryLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.SummaryLabel.Location = New System.Drawing.Point(3, 141)
    Me.SummaryLabel.Name = StringTable.TextAt22646Len44()
    Me.SummaryLabel.Size = New System.Drawing.Size(504, 33)
    Me.SummaryLabel.TabIndex = 75
    Me.SummaryLabel.Text = StringTable.TextAt21646Len192()
    '
    'OnceGroup
    '
    Me.OnceGroup.Controls.Add(Me.OnceDatePicker)
    Me.OnceGroup.Controls.Add(Me.OnceDateLabel)
    Me.OnceGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.OnceGroup.Location = New System.Drawing.Point(3, 57)
    Me.OnceGroup.Name = StringTable.TextAt23946Len30()
    Me.OnceGroup.Size = New System.Drawing.Size(316, 80)
    Me.OnceGroup.TabIndex = 79
    Me.OnceGroup.TabStop = False
    Me.OnceGroup.Text = StringTable.TextAt23380Len36()
    Me.OnceGroup.Visible = False
    '
    'OnceDatePicker
    '
    Me.OnceDatePicker.Location = New System.Drawing.Point(64, 24)
    Me.OnceDatePicker.Name = StringTable.TextAt22790Len14()
    Me.OnceDatePicker.Size = New System.Drawing.Size(192, 21)
    Me.OnceDatePicker.TabIndex = 1
    '
    'OnceDateLabel
    '
    Me.OnceDateLabel.AutoSize = True
    Me.OnceDateLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.OnceDateLabel.Location = New System.Drawing.Point(20, 24)
    Me.OnceDateLabel.Name = StringTable.TextAt38198Len16()
    Me.OnceDateLabel.Size = New System.Drawing.Size(45, 13)
    Me.OnceDateLabel.TabIndex = 0
    Me.OnceDateLabel.Text = StringTable.TextAt37932Len16()
    '
    'UserNameBox
    '
    Me.UserNameBox.Location = New System.Drawing.Point(66, 3)
    Me.UserNameBox.Name = StringTable.TextAt24114Len16()
    Me.UserNameBox.ReadOnly = True
    Me.UserNameBox.Size = New System.Drawing.Size(307, 21)
    Me.UserNameBox.TabIndex = 68
    '
    'DaysIntervalLabel
    '
    Me.DaysIntervalLabel.AutoSize = True
    Me.DaysIntervalLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.DaysIntervalLabel.Location = New System.Drawing.Point(3, 30)
    Me.DaysIntervalLabel.Name = StringTable.TextAt3292Len32()
    Me.DaysIntervalLabel.Size = New System.Drawing.Size(54, 13)
    Me.DaysIntervalLabel.TabIndex = 70
    Me.DaysIntervalLabel.Text = StringTable.TextAt2260Len20()
    Me.DaysIntervalLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    '
    'DaysIntervalBox
    '
    Me.DaysIntervalBox.Location = New System.Drawing.Point(65, 24)
    Me.DaysIntervalBox.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
    Me.DaysIntervalBox.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.DaysIntervalBox.Name = StringTable.TextAt37720Len12()
    Me.DaysIntervalBox.Size = New System.Drawing.Size(64, 21)
    Me.DaysIntervalBox.TabIndex = 1
    Me.DaysIntervalBox.Tag = StringTable.TextAt7642Len2()
    Me.DaysIntervalBox.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'StartTimeLabel
    '
    Me.StartTimeLabel.AutoSize = True
    Me.StartTimeLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.StartTimeLabel.Location = New System.Drawing.Point(212, 30)
    Me.StartTimeLabel.Name = StringTable.TextAt65358Len24()
    Me.StartTimeLabel.Size = New System.Drawing.Size(58, 13)
    Me.StartTimeLabel.TabIndex = 72
    Me.StartTimeLabel.Text = StringTable.TextAt3766Len24()
    Me.StartTimeLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    '
    'CredentialsLabel
    '
    Me.CredentialsLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.CredentialsLabel.BackColor = System.Drawing.Color.Transparent
    Me.CredentialsLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.CredentialsLabel.ForeColor = System.Drawing.Color.Black
    Me.CredentialsLabel.Location = New System.Drawing.Point(24, 63)
    Me.CredentialsLabel.Name = StringTable.TextAt36672Len28()
    Me.CredentialsLabel.Size = New System.Drawing.Size(550, 51)
    Me.CredentialsLabel.TabIndex = 90
    Me.CredentialsLabel.Text = StringTable.TextAt26634Len306()
    '
    'ContentPanel
    '
    Me.ContentPanel.Controls.Add(Me.ScheduleLabel)
    Me.ContentPanel.Controls.Add(Me.MonthlyGroup)
    Me.ContentPanel.Controls.Add(Me.DaysIntervalLabel)
    Me.ContentPanel.Controls.Add(Me.StartTimeLabel)
    Me.ContentPanel.Controls.Add(Me.DailyGroup)
    Me.ContentPanel.Controls.Add(Me.StartTimePicker)
    Me.ContentPanel.Controls.Add(Me.AdvancedButton)
    Me.ContentPanel.Controls.Add(Me.RunTypeCombo)
    Me.ContentPanel.Controls.Add(Me.IdleGroup)
    Me.ContentPanel.Controls.Add(Me.ChangePasswordButton)
    Me.ContentPanel.Controls.Add(Me.SummaryLabel)
    Me.ContentPanel.Controls.Add(Me.WeeklyGroup)
    Me.ContentPanel.Controls.Add(Me.OnceGroup)
    Me.ContentPanel.Controls.Add(Me.UserNameBox)
    Me.ContentPanel.Location = New System.Drawing.Point(24, 117)
    Me.ContentPanel.Name = StringTable.TextAt1118Len42()
    Me.ContentPanel.Size = New System.Drawing.Size(550, 175)
    Me.ContentPanel.TabIndex = 89
    '
    'ScheduleLabel
    '
    Me.ScheduleLabel.AutoSize = True
    Me.ScheduleLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.ScheduleLabel.Location = New System.Drawing.Point(3, 3)
    Me.ScheduleLabel.Name = StringTable.TextAt52854Len16()
    Me.ScheduleLabel.Size = New System.Drawing.Size(45, 13)
    Me.ScheduleLabel.TabIndex = 67
    Me.ScheduleLabel.Text = StringTable.TextAt49008Len16()
    Me.ScheduleLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    '
    'DailyGroup
    '
    Me.DailyGroup.Controls.Add(Me.DaysIntervalBox)
    Me.DailyGroup.Controls.Add(Me.DailyEveryLabel)
    Me.DailyGroup.Controls.Add(Me.DailyTimeLabel)
    Me.DailyGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.DailyGroup.ForeColor = System.Drawing.SystemColors.ControlText
    Me.DailyGroup.Location = New System.Drawing.Point(3, 57)
    Me.DailyGroup.Name = StringTable.TextAt55850Len32()
    Me.DailyGroup.Size = New System.Drawing.Size(292, 80)
    Me.DailyGroup.TabIndex = 76
    Me.DailyGroup.TabStop = False
    Me.DailyGroup.Text = StringTable.TextAt35792Len38()
    Me.DailyGroup.Visible = False
    '
    'DailyEveryLabel
    '
    Me.DailyEveryLabel.AutoSize = True
    Me.DailyEveryLabel.BackColor = System.Drawing.SystemColors.Control
    Me.DailyEveryLabel.Cursor = System.Windows.Forms.Cursors.Default
    Me.DailyEveryLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.DailyEveryLabel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.DailyEveryLabel.Location = New System.Drawing.Point(20, 24)
    Me.DailyEveryLabel.Name = StringTable.TextAt39174Len22()
    Me.DailyEveryLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.DailyEveryLabel.Size = New System.Drawing.Size(35, 13)
    Me.DailyEveryLabel.TabIndex = 0
    Me.DailyEveryLabel.Text = StringTable.TextAt38798Len12()
    '
    'DailyTimeLabel
    '
    Me.DailyTimeLabel.AutoSize = True
    Me.DailyTimeLabel.BackColor = System.Drawing.SystemColors.Control
    Me.DailyTimeLabel.Cursor = System.Windows.Forms.Cursors.Default
    Me.DailyTimeLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.DailyTimeLabel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.DailyTimeLabel.Location = New System.Drawing.Point(137, 24)
    Me.DailyTimeLabel.Name = StringTable.TextAt38524Len14()
    Me.DailyTimeLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.DailyTimeLabel.Size = New System.Drawing.Size(38, 13)
    Me.DailyTimeLabel.TabIndex = 2
    Me.DailyTimeLabel.Text = StringTable.TextAt58358Len12()
    '
    'StartTimePicker
    '
    Me.StartTimePicker.CustomFormat = ""
    Me.StartTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Time
    Me.StartTimePicker.Location = New System.Drawing.Point(273, 30)
    Me.StartTimePicker.Name = StringTable.TextAt3952Len24()
    Me.StartTimePicker.ShowUpDown = True
    Me.StartTimePicker.Size = New System.Drawing.Size(100, 21)
    Me.StartTimePicker.TabIndex = 73
    Me.StartTimePicker.Value = New Date(2006, 8, 8, 11, 32, 0, 0)
    '
    'AdvancedButton
    '
    Me.AdvancedButton.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.AdvancedButton.Location = New System.Drawing.Point(384, 30)
    Me.AdvancedButton.Name = StringTable.TextAt4972Len22()
    Me.AdvancedButton.Size = New System.Drawing.Size(96, 23)
    Me.AdvancedButton.TabIndex = 74
    Me.AdvancedButton.Text = StringTable.TextAt4578Len24()
    '
    'WeeklyGroup
    '
    Me.WeeklyGroup.Controls.Add(Me.SundayCheck)
    Me.WeeklyGroup.Controls.Add(Me.SaturdayCheck)
    Me.WeeklyGroup.Controls.Add(Me.FridayCheck)
    Me.WeeklyGroup.Controls.Add(Me.ThursdayCheck)
    Me.WeeklyGroup.Controls.Add(Me.WednesdayCheck)
    Me.WeeklyGroup.Controls.Add(Me.TuesdayCheck)
    Me.WeeklyGroup.Controls.Add(Me.MondayCheck)
    Me.WeeklyGroup.Controls.Add(Me.WeeksLabel)
    Me.WeeklyGroup.Controls.Add(Me.WeeksIntervalBox)
    Me.WeeklyGroup.Controls.Add(Me.RepeatLabel)
    Me.WeeklyGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.WeeklyGroup.Location = New System.Drawing.Point(3, 57)
    Me.WeeklyGroup.Name = StringTable.TextAt28512Len34()
    Me.WeeklyGroup.Size = New System.Drawing.Size(492, 80)
    Me.WeeklyGroup.TabIndex = 77
    Me.WeeklyGroup.TabStop = False
    Me.WeeklyGroup.Text = StringTable.TextAt28208Len40()
    Me.WeeklyGroup.Visible = False
    '
    'SundayCheck
    '
    Me.SundayCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.SundayCheck.Location = New System.Drawing.Point(328, 44)
    Me.SundayCheck.Name = StringTable.TextAt31964Len12()
    Me.SundayCheck.Size = New System.Drawing.Size(44, 16)
    Me.SundayCheck.TabIndex = 9
    Me.SundayCheck.Text = StringTable.TextAt9596Len6()
    '
    'SaturdayCheck
    '
    Me.SaturdayCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.SaturdayCheck.Location = New System.Drawing.Point(276, 44)
    Me.SaturdayCheck.Name = StringTable.TextAt27630Len12()
    Me.SaturdayCheck.Size = New System.Drawing.Size(44, 16)
    Me.SaturdayCheck.TabIndex = 8
    Me.SaturdayCheck.Text = StringTable.TextAt9996Len6()
    '
    'FridayCheck
    '
    Me.FridayCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.FridayCheck.Location = New System.Drawing.Point(220, 44)
    Me.FridayCheck.Name = StringTable.TextAt27182Len12()
    Me.FridayCheck.Size = New System.Drawing.Size(44, 16)
    Me.FridayCheck.TabIndex = 7
    Me.FridayCheck.Text = StringTable.TextAt10088Len6()
    '
    'ThursdayCheck
    '
    Me.ThursdayCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.ThursdayCheck.Location = New System.Drawing.Point(376, 24)
    Me.ThursdayCheck.Name = StringTable.TextAt26508Len12()
    Me.ThursdayCheck.Size = New System.Drawing.Size(44, 16)
    Me.ThursdayCheck.TabIndex = 6
    Me.ThursdayCheck.Text = StringTable.TextAt26410Len6()
    '
    'WednesdayCheck
    '
    Me.WednesdayCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.WednesdayCheck.Location = New System.Drawing.Point(328, 24)
    Me.WednesdayCheck.Name = StringTable.TextAt26320Len12()
    Me.WednesdayCheck.Size = New System.Drawing.Size(48, 16)
    Me.WednesdayCheck.TabIndex = 5
    Me.WednesdayCheck.Text = StringTable.TextAt10782Len6()
    '
    'TuesdayCheck
    '
    Me.TuesdayCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.TuesdayCheck.Location = New System.Drawing.Point(276, 24)
    Me.TuesdayCheck.Name = StringTable.TextAt65474Len12()
    Me.TuesdayCheck.Size = New System.Drawing.Size(44, 16)
    Me.TuesdayCheck.TabIndex = 4
    Me.TuesdayCheck.Text = StringTable.TextAt11002Len6()
    '
    'MondayCheck
    '
    Me.MondayCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.MondayCheck.Location = New System.Drawing.Point(220, 24)
    Me.MondayCheck.Name = StringTable.TextAt65174Len12()
    Me.MondayCheck.Size = New System.Drawing.Size(44, 16)
    Me.MondayCheck.TabIndex = 3
    Me.MondayCheck.Text = StringTable.TextAt6054Len6()
    '
    'WeeksLabel
    '
    Me.WeeksLabel.AutoSize = True
    Me.WeeksLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.WeeksLabel.Location = New System.Drawing.Point(145, 24)
    Me.WeeksLabel.Name = StringTable.TextAt25390Len20()
    Me.WeeksLabel.Size = New System.Drawing.Size(60, 13)
    Me.WeeksLabel.TabIndex = 2
    Me.WeeksLabel.Text = StringTable.TextAt25086Len20()
    '
    'WeeksIntervalBox
    '
    Me.WeeksIntervalBox.Location = New System.Drawing.Point(65, 24)
    Me.WeeksIntervalBox.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
    Me.WeeksIntervalBox.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.WeeksIntervalBox.Name = StringTable.TextAt24794Len14()
    Me.WeeksIntervalBox.Size = New System.Drawing.Size(76, 21)
    Me.WeeksIntervalBox.TabIndex = 1
    Me.WeeksIntervalBox.Tag = StringTable.TextAt7642Len2()
    Me.WeeksIntervalBox.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'RepeatLabel
    '
    Me.RepeatLabel.AutoSize = True
    Me.RepeatLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.RepeatLabel.Location = New System.Drawing.Point(20, 24)
    Me.RepeatLabel.Name = StringTable.TextAt24568Len16()
    Me.RepeatLabel.Size = New System.Drawing.Size(35, 13)
    Me.RepeatLabel.TabIndex = 0
    Me.RepeatLabel.Text = StringTable.TextAt38798Len12()
    '
    'TaskNameLabel
    '
    Me.TaskNameLabel.AutoSize = True
    Me.TaskNameLabel.Location = New System.Drawing.Point(9, 9)
    Me.TaskNameLabel.Name = StringTable.TextAt2122Len34()
    Me.TaskNameLabel.Size = New System.Drawing.Size(63, 13)
    Me.TaskNameLabel.TabIndex = 83
    Me.TaskNameLabel.Text = StringTable.TextAt1380Len22()
    Me.TaskNameLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    '
    'TaskNameBox
    '
    Me.TaskNameBox.Location = New System.Drawing.Point(93, 9)
    Me.TaskNameBox.Name = StringTable.TextAt36558Len34()
    Me.TaskNameBox.Size = New System.Drawing.Size(307, 21)
    Me.TaskNameBox.TabIndex = 84
    '
    'RunAsDefaultUserRadio
    '
    Me.RunAsDefaultUserRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.RunAsDefaultUserRadio.Location = New System.Drawing.Point(93, 33)
    Me.RunAsDefaultUserRadio.Name = StringTable.TextAt34942Len18()
    Me.RunAsDefaultUserRadio.Size = New System.Drawing.Size(193, 24)
    Me.RunAsDefaultUserRadio.TabIndex = 86
    Me.RunAsDefaultUserRadio.Text = StringTable.TextAt54116Len72()
    '
    'RunAsSpecificUserRadio
    '
    Me.RunAsSpecificUserRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.RunAsSpecificUserRadio.Location = New System.Drawing.Point(362, 33)
    Me.RunAsSpecificUserRadio.Name = StringTable.TextAt33112Len34()
    Me.RunAsSpecificUserRadio.Size = New System.Drawing.Size(135, 24)
    Me.RunAsSpecificUserRadio.TabIndex = 88
    Me.RunAsSpecificUserRadio.Text = StringTable.TextAt32438Len40()
    '
    'RunAsSystemRadio
    '
    Me.RunAsSystemRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.RunAsSystemRadio.Location = New System.Drawing.Point(292, 33)
    Me.RunAsSystemRadio.Name = StringTable.TextAt30164Len22()
    Me.RunAsSystemRadio.Size = New System.Drawing.Size(69, 24)
    Me.RunAsSystemRadio.TabIndex = 87
    Me.RunAsSystemRadio.Text = StringTable.TextAt49804Len18()
    '
    'RunAsPromptLabel
    '
    Me.RunAsPromptLabel.Location = New System.Drawing.Point(10, 36)
    Me.RunAsPromptLabel.Name = StringTable.TextAt3840Len12()
    Me.RunAsPromptLabel.Size = New System.Drawing.Size(78, 23)
    Me.RunAsPromptLabel.TabIndex = 85
    Me.RunAsPromptLabel.Text = StringTable.TextAt29706Len24()
    '
    'ScheduleWizardPage
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.CredentialsLabel)
    Me.Controls.Add(Me.ContentPanel)
    Me.Controls.Add(Me.TaskNameLabel)
    Me.Controls.Add(Me.TaskNameBox)
    Me.Controls.Add(Me.RunAsDefaultUserRadio)
    Me.Controls.Add(Me.RunAsSpecificUserRadio)
    Me.Controls.Add(Me.RunAsSystemRadio)
    Me.Controls.Add(Me.RunAsPromptLabel)
    Me.Description = StringTable.TextAt21838Len136()
    Me.Name = StringTable.TextAt19368Len32()
    Me.Size = New System.Drawing.Size(582, 300)
    Me.Title = StringTable.TextAt8004Len26()
    Me.IdleGroup.ResumeLayout(False)
    Me.IdleGroup.PerformLayout()
    CType(Me.IdleIntervalBox, System.ComponentModel.ISupportInitialize).EndInit()
    Me.MonthlyGroup.ResumeLayout(False)
    Me.MonthlyGroup.PerformLayout()
    CType(Me.DayOfMonthBox, System.ComponentModel.ISupportInitialize).EndInit()
    Me.OnceGroup.ResumeLayout(False)
    Me.OnceGroup.PerformLayout()
    CType(Me.DaysIntervalBox, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ContentPanel.ResumeLayout(False)
    Me.ContentPanel.PerformLayout()
    Me.DailyGroup.ResumeLayout(False)
    Me.DailyGroup.PerformLayout()
    Me.WeeklyGroup.ResumeLayout(False)
    Me.WeeklyGroup.PerformLayout()
    CType(Me.WeeksIntervalBox, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

#End Region

  End Class
End Namespace
