Imports App.Localization

Namespace ScheduleTaskUi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ScheduleTaskPage
    Inherits Wizard.WizardPageBase

    Private components As System.ComponentModel.IContainer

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DailyIntervalLabel = New System.Windows.Forms.Label()
        Me.DailyUnitLabel = New System.Windows.Forms.Label()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.IdleIntervalBox = New System.Windows.Forms.NumericUpDown()
        Me.DaysIntervalBox = New System.Windows.Forms.NumericUpDown()
        Me.IdleUnitLabel = New System.Windows.Forms.Label()
        Me.TaskNameBox = New System.Windows.Forms.TextBox()
        Me.DailyGroup = New System.Windows.Forms.GroupBox()
        Me.UseCurrentUserRadio = New System.Windows.Forms.RadioButton()
        Me.EnableScheduleRadio = New System.Windows.Forms.RadioButton()
        Me.SundayCheck = New System.Windows.Forms.CheckBox()
        Me.IdleLabel = New System.Windows.Forms.Label()
        Me.LogonOnlyRadio = New System.Windows.Forms.RadioButton()
        Me.ScheduleOptionsLabel = New System.Windows.Forms.Label()
        Me.WeekDaysHeaderLabel = New System.Windows.Forms.Label()
        Me.WeeklyGroup = New System.Windows.Forms.GroupBox()
        Me.SaturdayCheck = New System.Windows.Forms.CheckBox()
        Me.FridayCheck = New System.Windows.Forms.CheckBox()
        Me.ThursdayCheck = New System.Windows.Forms.CheckBox()
        Me.WednesdayCheck = New System.Windows.Forms.CheckBox()
        Me.TuesdayCheck = New System.Windows.Forms.CheckBox()
        Me.MondayCheck = New System.Windows.Forms.CheckBox()
        Me.WeeksLabel = New System.Windows.Forms.Label()
        Me.WeeksIntervalBox = New System.Windows.Forms.NumericUpDown()
        Me.WeeklyIntervalLabel = New System.Windows.Forms.Label()
        Me.UserNameBox = New System.Windows.Forms.TextBox()
        Me.StartDateGroup = New System.Windows.Forms.GroupBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.SummaryLabel = New System.Windows.Forms.Label()
        Me.PasswordButton = New System.Windows.Forms.Button()
        Me.IdleGroup = New System.Windows.Forms.GroupBox()
        Me.FrequencyCombo = New System.Windows.Forms.ComboBox()
        Me.MonthlyGroup = New System.Windows.Forms.GroupBox()
        Me.SelectMonthsButton = New System.Windows.Forms.Button()
        Me.OfTheMonthLabel = New System.Windows.Forms.Label()
        Me.WeekDaysCombo = New System.Windows.Forms.ComboBox()
        Me.WeekPartCombo = New System.Windows.Forms.ComboBox()
        Me.WeekdayModeRadio = New System.Windows.Forms.RadioButton()
        Me.DayOfMonthLabel = New System.Windows.Forms.Label()
        Me.DayOfMonthBox = New System.Windows.Forms.NumericUpDown()
        Me.DayOfMonthRadio = New System.Windows.Forms.RadioButton()
        Me.AdvancedButton = New System.Windows.Forms.Button()
        Me.StartTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.StartTimeLabel = New System.Windows.Forms.Label()
        Me.FrequencyLabel = New System.Windows.Forms.Label()
        Me.TaskNameLabel = New System.Windows.Forms.Label()
        Me.OptionsPanel = New System.Windows.Forms.Panel()
        CType(Me.IdleIntervalBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DaysIntervalBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DailyGroup.SuspendLayout()
        Me.WeeklyGroup.SuspendLayout()
        CType(Me.WeeksIntervalBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StartDateGroup.SuspendLayout()
        Me.IdleGroup.SuspendLayout()
        Me.MonthlyGroup.SuspendLayout()
        CType(Me.DayOfMonthBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OptionsPanel.SuspendLayout()
        Me.SuspendLayout()
        Me.DailyIntervalLabel.AutoSize = True
        Me.DailyIntervalLabel.BackColor = System.Drawing.SystemColors.Control
        Me.DailyIntervalLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.DailyIntervalLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DailyIntervalLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DailyIntervalLabel.Location = New System.Drawing.Point(20, 24)
        Me.DailyIntervalLabel.Name = StringTable.TextAt39174Len22()
        Me.DailyIntervalLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DailyIntervalLabel.Size = New System.Drawing.Size(35, 13)
        Me.DailyIntervalLabel.TabIndex = 0
        Me.DailyIntervalLabel.Text = StringTable.TextAt38798Len12()
        Me.DailyUnitLabel.AutoSize = True
        Me.DailyUnitLabel.BackColor = System.Drawing.SystemColors.Control
        Me.DailyUnitLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.DailyUnitLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DailyUnitLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DailyUnitLabel.Location = New System.Drawing.Point(137, 24)
        Me.DailyUnitLabel.Name = StringTable.TextAt38524Len14()
        Me.DailyUnitLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DailyUnitLabel.Size = New System.Drawing.Size(38, 13)
        Me.DailyUnitLabel.TabIndex = 2
        Me.DailyUnitLabel.Text = StringTable.TextAt58358Len12()
        Me.StartDateLabel.AutoSize = True
        Me.StartDateLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.StartDateLabel.Location = New System.Drawing.Point(20, 24)
        Me.StartDateLabel.Name = StringTable.TextAt38198Len16()
        Me.StartDateLabel.Size = New System.Drawing.Size(45, 13)
        Me.StartDateLabel.TabIndex = 0
        Me.StartDateLabel.Text = StringTable.TextAt37932Len16()
        Me.IdleIntervalBox.Location = New System.Drawing.Point(212, 24)
        Me.IdleIntervalBox.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.IdleIntervalBox.Name = StringTable.TextAt37802Len14()
        Me.IdleIntervalBox.Size = New System.Drawing.Size(56, 21)
        Me.IdleIntervalBox.TabIndex = 1
        Me.IdleIntervalBox.Tag = StringTable.TextAt8428Len2()
        Me.DaysIntervalBox.Location = New System.Drawing.Point(65, 24)
        Me.DaysIntervalBox.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.DaysIntervalBox.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.DaysIntervalBox.Name = StringTable.TextAt37720Len12()
        Me.DaysIntervalBox.Size = New System.Drawing.Size(64, 21)
        Me.DaysIntervalBox.TabIndex = 1
        Me.DaysIntervalBox.Tag = StringTable.TextAt7642Len2()
        Me.DaysIntervalBox.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.IdleUnitLabel.AutoSize = True
        Me.IdleUnitLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.IdleUnitLabel.Location = New System.Drawing.Point(276, 24)
        Me.IdleUnitLabel.Name = StringTable.TextAt37078Len20()
        Me.IdleUnitLabel.Size = New System.Drawing.Size(52, 13)
        Me.IdleUnitLabel.TabIndex = 2
        Me.IdleUnitLabel.Text = StringTable.TextAt36824Len18()
        Me.TaskNameBox.Location = New System.Drawing.Point(94, 1)
        Me.TaskNameBox.Name = StringTable.TextAt36558Len34()
        Me.TaskNameBox.Size = New System.Drawing.Size(307, 21)
        Me.TaskNameBox.TabIndex = 62
        Me.DailyGroup.Controls.Add(Me.DaysIntervalBox)
        Me.DailyGroup.Controls.Add(Me.DailyIntervalLabel)
        Me.DailyGroup.Controls.Add(Me.DailyUnitLabel)
        Me.DailyGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DailyGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DailyGroup.Location = New System.Drawing.Point(21, 59)
        Me.DailyGroup.Name = StringTable.TextAt55850Len32()
        Me.DailyGroup.Size = New System.Drawing.Size(292, 80)
        Me.DailyGroup.TabIndex = 76
        Me.DailyGroup.TabStop = False
        Me.DailyGroup.Text = StringTable.TextAt35792Len38()
        Me.DailyGroup.Visible = False
        Me.UseCurrentUserRadio.AutoSize = True
        Me.UseCurrentUserRadio.Checked = True
        Me.UseCurrentUserRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UseCurrentUserRadio.Location = New System.Drawing.Point(93, 28)
        Me.UseCurrentUserRadio.Name = StringTable.TextAt34942Len18()
        Me.UseCurrentUserRadio.Size = New System.Drawing.Size(201, 18)
        Me.UseCurrentUserRadio.TabIndex = 64
        Me.UseCurrentUserRadio.TabStop = True
        Me.UseCurrentUserRadio.Text = StringTable.TextAt54116Len72()
        Me.EnableScheduleRadio.AutoSize = True
        Me.EnableScheduleRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.EnableScheduleRadio.Location = New System.Drawing.Point(381, 28)
        Me.EnableScheduleRadio.Name = StringTable.TextAt33112Len34()
        Me.EnableScheduleRadio.Size = New System.Drawing.Size(135, 18)
        Me.EnableScheduleRadio.TabIndex = 66
        Me.EnableScheduleRadio.Text = StringTable.TextAt32438Len40()
        Me.SundayCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SundayCheck.Location = New System.Drawing.Point(328, 44)
        Me.SundayCheck.Name = StringTable.TextAt31964Len12()
        Me.SundayCheck.Size = New System.Drawing.Size(44, 16)
        Me.SundayCheck.TabIndex = 9
        Me.SundayCheck.Text = StringTable.TextAt9596Len6()
        Me.IdleLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.IdleLabel.Location = New System.Drawing.Point(20, 24)
        Me.IdleLabel.Name = StringTable.TextAt31844Len20()
        Me.IdleLabel.Size = New System.Drawing.Size(208, 23)
        Me.IdleLabel.TabIndex = 0
        Me.IdleLabel.Text = StringTable.TextAt31666Len74()
        Me.LogonOnlyRadio.AutoSize = True
        Me.LogonOnlyRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LogonOnlyRadio.Location = New System.Drawing.Point(300, 28)
        Me.LogonOnlyRadio.Name = StringTable.TextAt30164Len22()
        Me.LogonOnlyRadio.Size = New System.Drawing.Size(75, 18)
        Me.LogonOnlyRadio.TabIndex = 65
        Me.LogonOnlyRadio.Text = StringTable.TextAt49804Len18()
        Me.ScheduleOptionsLabel.AutoSize = True
        Me.ScheduleOptionsLabel.Location = New System.Drawing.Point(3, 30)
        Me.ScheduleOptionsLabel.Name = StringTable.TextAt3840Len12()
        Me.ScheduleOptionsLabel.Size = New System.Drawing.Size(68, 13)
        Me.ScheduleOptionsLabel.TabIndex = 63
        Me.ScheduleOptionsLabel.Text = StringTable.TextAt29706Len24()
        Me.WeekDaysHeaderLabel.AutoSize = True
        Me.WeekDaysHeaderLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.WeekDaysHeaderLabel.Location = New System.Drawing.Point(21, 5)
        Me.WeekDaysHeaderLabel.Name = StringTable.TextAt52854Len16()
        Me.WeekDaysHeaderLabel.Size = New System.Drawing.Size(45, 13)
        Me.WeekDaysHeaderLabel.TabIndex = 67
        Me.WeekDaysHeaderLabel.Text = StringTable.TextAt49008Len16()
        Me.WeekDaysHeaderLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.WeeklyGroup.Controls.Add(Me.SundayCheck)
        Me.WeeklyGroup.Controls.Add(Me.SaturdayCheck)
        Me.WeeklyGroup.Controls.Add(Me.FridayCheck)
        Me.WeeklyGroup.Controls.Add(Me.ThursdayCheck)
        Me.WeeklyGroup.Controls.Add(Me.WednesdayCheck)
        Me.WeeklyGroup.Controls.Add(Me.TuesdayCheck)
        Me.WeeklyGroup.Controls.Add(Me.MondayCheck)
        Me.WeeklyGroup.Controls.Add(Me.WeeksLabel)
        Me.WeeklyGroup.Controls.Add(Me.WeeksIntervalBox)
        Me.WeeklyGroup.Controls.Add(Me.WeeklyIntervalLabel)
        Me.WeeklyGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.WeeklyGroup.Location = New System.Drawing.Point(21, 59)
        Me.WeeklyGroup.Name = StringTable.TextAt28512Len34()
        Me.WeeklyGroup.Size = New System.Drawing.Size(492, 80)
        Me.WeeklyGroup.TabIndex = 77
        Me.WeeklyGroup.TabStop = False
        Me.WeeklyGroup.Text = StringTable.TextAt28208Len40()
        Me.WeeklyGroup.Visible = False
        Me.SaturdayCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SaturdayCheck.Location = New System.Drawing.Point(276, 44)
        Me.SaturdayCheck.Name = StringTable.TextAt27630Len12()
        Me.SaturdayCheck.Size = New System.Drawing.Size(44, 16)
        Me.SaturdayCheck.TabIndex = 8
        Me.SaturdayCheck.Text = StringTable.TextAt9996Len6()
        Me.FridayCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FridayCheck.Location = New System.Drawing.Point(220, 44)
        Me.FridayCheck.Name = StringTable.TextAt27182Len12()
        Me.FridayCheck.Size = New System.Drawing.Size(44, 16)
        Me.FridayCheck.TabIndex = 7
        Me.FridayCheck.Text = StringTable.TextAt10088Len6()
        Me.ThursdayCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ThursdayCheck.Location = New System.Drawing.Point(376, 24)
        Me.ThursdayCheck.Name = StringTable.TextAt26508Len12()
        Me.ThursdayCheck.Size = New System.Drawing.Size(44, 16)
        Me.ThursdayCheck.TabIndex = 6
        Me.ThursdayCheck.Text = StringTable.TextAt26410Len6()
        Me.WednesdayCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.WednesdayCheck.Location = New System.Drawing.Point(328, 24)
        Me.WednesdayCheck.Name = StringTable.TextAt26320Len12()
        Me.WednesdayCheck.Size = New System.Drawing.Size(48, 16)
        Me.WednesdayCheck.TabIndex = 5
        Me.WednesdayCheck.Text = StringTable.TextAt10782Len6()
        Me.TuesdayCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.TuesdayCheck.Location = New System.Drawing.Point(276, 24)
        Me.TuesdayCheck.Name = StringTable.TextAt65474Len12()
        Me.TuesdayCheck.Size = New System.Drawing.Size(44, 16)
        Me.TuesdayCheck.TabIndex = 4
        Me.TuesdayCheck.Text = StringTable.TextAt11002Len6()
        Me.MondayCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.MondayCheck.Location = New System.Drawing.Point(220, 24)
        Me.MondayCheck.Name = StringTable.TextAt65174Len12()
        Me.MondayCheck.Size = New System.Drawing.Size(44, 16)
        Me.MondayCheck.TabIndex = 3
        Me.MondayCheck.Text = StringTable.TextAt6054Len6()
        Me.WeeksLabel.AutoSize = True
        Me.WeeksLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.WeeksLabel.Location = New System.Drawing.Point(145, 24)
        Me.WeeksLabel.Name = StringTable.TextAt25390Len20()
        Me.WeeksLabel.Size = New System.Drawing.Size(60, 13)
        Me.WeeksLabel.TabIndex = 2
        Me.WeeksLabel.Text = StringTable.TextAt25086Len20()
        Me.WeeksIntervalBox.Location = New System.Drawing.Point(65, 24)
        Me.WeeksIntervalBox.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.WeeksIntervalBox.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.WeeksIntervalBox.Name = StringTable.TextAt24794Len14()
        Me.WeeksIntervalBox.Size = New System.Drawing.Size(76, 21)
        Me.WeeksIntervalBox.TabIndex = 1
        Me.WeeksIntervalBox.Tag = StringTable.TextAt7642Len2()
        Me.WeeksIntervalBox.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.WeeklyIntervalLabel.AutoSize = True
        Me.WeeklyIntervalLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.WeeklyIntervalLabel.Location = New System.Drawing.Point(20, 24)
        Me.WeeklyIntervalLabel.Name = StringTable.TextAt24568Len16()
        Me.WeeklyIntervalLabel.Size = New System.Drawing.Size(35, 13)
        Me.WeeklyIntervalLabel.TabIndex = 0
        Me.WeeklyIntervalLabel.Text = StringTable.TextAt38798Len12()
        Me.UserNameBox.Location = New System.Drawing.Point(84, 5)
        Me.UserNameBox.Name = StringTable.TextAt24114Len16()
        Me.UserNameBox.Size = New System.Drawing.Size(307, 21)
        Me.UserNameBox.TabIndex = 68
        Me.StartDateGroup.Controls.Add(Me.StartDatePicker)
        Me.StartDateGroup.Controls.Add(Me.StartDateLabel)
        Me.StartDateGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.StartDateGroup.Location = New System.Drawing.Point(21, 59)
        Me.StartDateGroup.Name = StringTable.TextAt23946Len30()
        Me.StartDateGroup.Size = New System.Drawing.Size(316, 80)
        Me.StartDateGroup.TabIndex = 79
        Me.StartDateGroup.TabStop = False
        Me.StartDateGroup.Text = StringTable.TextAt23380Len36()
        Me.StartDateGroup.Visible = False
        Me.StartDatePicker.Location = New System.Drawing.Point(64, 24)
        Me.StartDatePicker.Name = StringTable.TextAt22790Len14()
        Me.StartDatePicker.Size = New System.Drawing.Size(192, 21)
        Me.StartDatePicker.TabIndex = 1
        Me.SummaryLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SummaryLabel.Location = New System.Drawing.Point(21, 143)
        Me.SummaryLabel.Name = StringTable.TextAt22646Len44()
        Me.SummaryLabel.Size = New System.Drawing.Size(504, 33)
        Me.SummaryLabel.TabIndex = 75
        Me.SummaryLabel.Text = StringTable.TextAt21646Len192()
        Me.PasswordButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PasswordButton.Location = New System.Drawing.Point(402, 5)
        Me.PasswordButton.Name = StringTable.TextAt18682Len22()
        Me.PasswordButton.Size = New System.Drawing.Size(96, 23)
        Me.PasswordButton.TabIndex = 69
        Me.PasswordButton.Text = StringTable.TextAt18238Len32()
        Me.IdleGroup.Controls.Add(Me.IdleUnitLabel)
        Me.IdleGroup.Controls.Add(Me.IdleIntervalBox)
        Me.IdleGroup.Controls.Add(Me.IdleLabel)
        Me.IdleGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.IdleGroup.Location = New System.Drawing.Point(21, 59)
        Me.IdleGroup.Name = StringTable.TextAt17812Len30()
        Me.IdleGroup.Size = New System.Drawing.Size(352, 80)
        Me.IdleGroup.TabIndex = 80
        Me.IdleGroup.TabStop = False
        Me.IdleGroup.Text = StringTable.TextAt17080Len46()
        Me.IdleGroup.Visible = False
        Me.FrequencyCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FrequencyCombo.Items.AddRange(New Object() {StringTable.TextAt16310Len10(), StringTable.TextAt16194Len12(), StringTable.TextAt13610Len14(), StringTable.TextAt15744Len8(), StringTable.TextAt15578Len34(), StringTable.TextAt15194Len16(), StringTable.TextAt14966Len18()})
        Me.FrequencyCombo.Location = New System.Drawing.Point(84, 32)
        Me.FrequencyCombo.Name = StringTable.TextAt14692Len32()
        Me.FrequencyCombo.Size = New System.Drawing.Size(140, 21)
        Me.FrequencyCombo.TabIndex = 71
        Me.MonthlyGroup.Controls.Add(Me.SelectMonthsButton)
        Me.MonthlyGroup.Controls.Add(Me.OfTheMonthLabel)
        Me.MonthlyGroup.Controls.Add(Me.WeekDaysCombo)
        Me.MonthlyGroup.Controls.Add(Me.WeekPartCombo)
        Me.MonthlyGroup.Controls.Add(Me.WeekdayModeRadio)
        Me.MonthlyGroup.Controls.Add(Me.DayOfMonthLabel)
        Me.MonthlyGroup.Controls.Add(Me.DayOfMonthBox)
        Me.MonthlyGroup.Controls.Add(Me.DayOfMonthRadio)
        Me.MonthlyGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.MonthlyGroup.Location = New System.Drawing.Point(21, 59)
        Me.MonthlyGroup.Name = StringTable.TextAt14132Len36()
        Me.MonthlyGroup.Size = New System.Drawing.Size(492, 80)
        Me.MonthlyGroup.TabIndex = 78
        Me.MonthlyGroup.TabStop = False
        Me.MonthlyGroup.Text = StringTable.TextAt13582Len42()
        Me.MonthlyGroup.Visible = False
        Me.SelectMonthsButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SelectMonthsButton.Location = New System.Drawing.Point(380, 48)
        Me.SelectMonthsButton.Name = StringTable.TextAt12864Len30()
        Me.SelectMonthsButton.Size = New System.Drawing.Size(100, 23)
        Me.SelectMonthsButton.TabIndex = 7
        Me.SelectMonthsButton.Text = StringTable.TextAt12316Len34()
        Me.OfTheMonthLabel.AutoSize = True
        Me.OfTheMonthLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OfTheMonthLabel.Location = New System.Drawing.Point(292, 52)
        Me.OfTheMonthLabel.Name = StringTable.TextAt26308Len12()
        Me.OfTheMonthLabel.Size = New System.Drawing.Size(82, 13)
        Me.OfTheMonthLabel.TabIndex = 6
        Me.OfTheMonthLabel.Text = StringTable.TextAt11852Len30()
        Me.WeekDaysCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.WeekDaysCombo.Items.AddRange(New Object() {StringTable.TextAt31910Len12(), StringTable.TextAt11002Len14(), StringTable.TextAt10782Len18(), StringTable.TextAt30812Len16(), StringTable.TextAt10088Len12(), StringTable.TextAt9996Len16(), StringTable.TextAt9596Len12()})
        Me.WeekDaysCombo.Location = New System.Drawing.Point(172, 48)
        Me.WeekDaysCombo.Name = StringTable.TextAt9320Len24()
        Me.WeekDaysCombo.Size = New System.Drawing.Size(116, 21)
        Me.WeekDaysCombo.TabIndex = 5
        Me.WeekPartCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.WeekPartCombo.Items.AddRange(New Object() {StringTable.TextAt9034Len10(), StringTable.TextAt29654Len12(), StringTable.TextAt29518Len10(), StringTable.TextAt8142Len12(), StringTable.TextAt7996Len8()})
        Me.WeekPartCombo.Location = New System.Drawing.Point(64, 48)
        Me.WeekPartCombo.Name = StringTable.TextAt7812Len22()
        Me.WeekPartCombo.Size = New System.Drawing.Size(104, 21)
        Me.WeekPartCombo.TabIndex = 4
        Me.WeekdayModeRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.WeekdayModeRadio.Location = New System.Drawing.Point(20, 48)
        Me.WeekdayModeRadio.Name = StringTable.TextAt7498Len22()
        Me.WeekdayModeRadio.Size = New System.Drawing.Size(48, 24)
        Me.WeekdayModeRadio.TabIndex = 3
        Me.WeekdayModeRadio.Text = StringTable.TextAt6914Len6()
        Me.DayOfMonthLabel.AutoSize = True
        Me.DayOfMonthLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DayOfMonthLabel.Location = New System.Drawing.Point(128, 24)
        Me.DayOfMonthLabel.Name = StringTable.TextAt6904Len28()
        Me.DayOfMonthLabel.Size = New System.Drawing.Size(82, 13)
        Me.DayOfMonthLabel.TabIndex = 2
        Me.DayOfMonthLabel.Text = StringTable.TextAt11852Len30()
        Me.DayOfMonthBox.Location = New System.Drawing.Point(64, 24)
        Me.DayOfMonthBox.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.DayOfMonthBox.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.DayOfMonthBox.Name = StringTable.TextAt6048Len22()
        Me.DayOfMonthBox.Size = New System.Drawing.Size(56, 21)
        Me.DayOfMonthBox.TabIndex = 1
        Me.DayOfMonthBox.Tag = StringTable.TextAt64Len2()
        Me.DayOfMonthBox.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.DayOfMonthRadio.Checked = True
        Me.DayOfMonthRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DayOfMonthRadio.Location = New System.Drawing.Point(20, 24)
        Me.DayOfMonthRadio.Name = StringTable.TextAt26416Len12()
        Me.DayOfMonthRadio.Size = New System.Drawing.Size(48, 15)
        Me.DayOfMonthRadio.TabIndex = 0
        Me.DayOfMonthRadio.TabStop = True
        Me.DayOfMonthRadio.Text = StringTable.TextAt5180Len8()
        Me.AdvancedButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.AdvancedButton.Location = New System.Drawing.Point(402, 32)
        Me.AdvancedButton.Name = StringTable.TextAt4972Len22()
        Me.AdvancedButton.Size = New System.Drawing.Size(96, 23)
        Me.AdvancedButton.TabIndex = 74
        Me.AdvancedButton.Text = StringTable.TextAt4578Len24()
        Me.StartTimePicker.CustomFormat = ""
        Me.StartTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.StartTimePicker.Location = New System.Drawing.Point(291, 32)
        Me.StartTimePicker.Name = StringTable.TextAt3952Len24()
        Me.StartTimePicker.ShowUpDown = True
        Me.StartTimePicker.Size = New System.Drawing.Size(100, 21)
        Me.StartTimePicker.TabIndex = 73
        Me.StartTimePicker.Value = New Date(2006, 8, 8, 11, 32, 0, 0)
        Me.StartTimeLabel.AutoSize = True
        Me.StartTimeLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.StartTimeLabel.Location = New System.Drawing.Point(230, 32)
        Me.StartTimeLabel.Name = StringTable.TextAt65358Len24()
        Me.StartTimeLabel.Size = New System.Drawing.Size(58, 13)
        Me.StartTimeLabel.TabIndex = 72
        Me.StartTimeLabel.Text = StringTable.TextAt3766Len24()
        Me.StartTimeLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.FrequencyLabel.AutoSize = True
        Me.FrequencyLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FrequencyLabel.Location = New System.Drawing.Point(21, 32)
        Me.FrequencyLabel.Name = StringTable.TextAt3292Len32()
        Me.FrequencyLabel.Size = New System.Drawing.Size(54, 13)
        Me.FrequencyLabel.TabIndex = 70
        Me.FrequencyLabel.Text = StringTable.TextAt2260Len20()
        Me.FrequencyLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.TaskNameLabel.AutoSize = True
        Me.TaskNameLabel.Location = New System.Drawing.Point(3, 4)
        Me.TaskNameLabel.Name = StringTable.TextAt2122Len34()
        Me.TaskNameLabel.Size = New System.Drawing.Size(63, 13)
        Me.TaskNameLabel.TabIndex = 61
        Me.TaskNameLabel.Text = StringTable.TextAt1380Len22()
        Me.TaskNameLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.OptionsPanel.Controls.Add(Me.MonthlyGroup)
        Me.OptionsPanel.Controls.Add(Me.DailyGroup)
        Me.OptionsPanel.Controls.Add(Me.WeekDaysHeaderLabel)
        Me.OptionsPanel.Controls.Add(Me.WeeklyGroup)
        Me.OptionsPanel.Controls.Add(Me.UserNameBox)
        Me.OptionsPanel.Controls.Add(Me.StartDateGroup)
        Me.OptionsPanel.Controls.Add(Me.SummaryLabel)
        Me.OptionsPanel.Controls.Add(Me.PasswordButton)
        Me.OptionsPanel.Controls.Add(Me.IdleGroup)
        Me.OptionsPanel.Controls.Add(Me.FrequencyCombo)
        Me.OptionsPanel.Controls.Add(Me.AdvancedButton)
        Me.OptionsPanel.Controls.Add(Me.StartTimePicker)
        Me.OptionsPanel.Controls.Add(Me.StartTimeLabel)
        Me.OptionsPanel.Controls.Add(Me.FrequencyLabel)
        Me.OptionsPanel.Location = New System.Drawing.Point(9, 54)
        Me.OptionsPanel.Name = StringTable.TextAt1118Len42()
        Me.OptionsPanel.Size = New System.Drawing.Size(572, 192)
        Me.OptionsPanel.TabIndex = 81
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.OptionsPanel)
        Me.Controls.Add(Me.TaskNameBox)
        Me.Controls.Add(Me.UseCurrentUserRadio)
        Me.Controls.Add(Me.EnableScheduleRadio)
        Me.Controls.Add(Me.LogonOnlyRadio)
        Me.Controls.Add(Me.ScheduleOptionsLabel)
        Me.Controls.Add(Me.TaskNameLabel)
        Me.Description = StringTable.TextAt21838Len136()
        Me.Name = StringTable.TextAt19368Len32()
        Me.Size = New System.Drawing.Size(582, 247)
        Me.Title = StringTable.TextAt8004Len26()
        CType(Me.IdleIntervalBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DaysIntervalBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DailyGroup.ResumeLayout(False)
        Me.DailyGroup.PerformLayout()
        Me.WeeklyGroup.ResumeLayout(False)
        Me.WeeklyGroup.PerformLayout()
        CType(Me.WeeksIntervalBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StartDateGroup.ResumeLayout(False)
        Me.StartDateGroup.PerformLayout()
        Me.IdleGroup.ResumeLayout(False)
        Me.IdleGroup.PerformLayout()
        Me.MonthlyGroup.ResumeLayout(False)
        Me.MonthlyGroup.PerformLayout()
        CType(Me.DayOfMonthBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OptionsPanel.ResumeLayout(False)
        Me.OptionsPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents DailyIntervalLabel As System.Windows.Forms.Label
    Friend WithEvents DailyUnitLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents IdleIntervalBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents DaysIntervalBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents IdleUnitLabel As System.Windows.Forms.Label
    Friend WithEvents TaskNameBox As System.Windows.Forms.TextBox
    Friend WithEvents DailyGroup As System.Windows.Forms.GroupBox
    Friend WithEvents UseCurrentUserRadio As System.Windows.Forms.RadioButton
    Friend WithEvents EnableScheduleRadio As System.Windows.Forms.RadioButton
    Friend WithEvents SundayCheck As System.Windows.Forms.CheckBox
    Friend WithEvents IdleLabel As System.Windows.Forms.Label
    Friend WithEvents LogonOnlyRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ScheduleOptionsLabel As System.Windows.Forms.Label
    Friend WithEvents WeekDaysHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents WeeklyGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SaturdayCheck As System.Windows.Forms.CheckBox
    Friend WithEvents FridayCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ThursdayCheck As System.Windows.Forms.CheckBox
    Friend WithEvents WednesdayCheck As System.Windows.Forms.CheckBox
    Friend WithEvents TuesdayCheck As System.Windows.Forms.CheckBox
    Friend WithEvents MondayCheck As System.Windows.Forms.CheckBox
    Friend WithEvents WeeksLabel As System.Windows.Forms.Label
    Friend WithEvents WeeksIntervalBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents WeeklyIntervalLabel As System.Windows.Forms.Label
    Friend WithEvents UserNameBox As System.Windows.Forms.TextBox
    Friend WithEvents StartDateGroup As System.Windows.Forms.GroupBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents SummaryLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordButton As System.Windows.Forms.Button
    Friend WithEvents IdleGroup As System.Windows.Forms.GroupBox
    Friend WithEvents FrequencyCombo As System.Windows.Forms.ComboBox
    Friend WithEvents MonthlyGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SelectMonthsButton As System.Windows.Forms.Button
    Friend WithEvents OfTheMonthLabel As System.Windows.Forms.Label
    Friend WithEvents WeekDaysCombo As System.Windows.Forms.ComboBox
    Friend WithEvents WeekPartCombo As System.Windows.Forms.ComboBox
    Friend WithEvents WeekdayModeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents DayOfMonthLabel As System.Windows.Forms.Label
    Friend WithEvents DayOfMonthBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents DayOfMonthRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AdvancedButton As System.Windows.Forms.Button
    Friend WithEvents StartTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartTimeLabel As System.Windows.Forms.Label
    Friend WithEvents FrequencyLabel As System.Windows.Forms.Label
    Friend WithEvents TaskNameLabel As System.Windows.Forms.Label
    Friend WithEvents OptionsPanel As System.Windows.Forms.Panel
End Class
End Namespace
