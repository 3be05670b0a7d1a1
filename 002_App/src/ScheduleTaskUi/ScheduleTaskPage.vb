' Provides a wizard page that edits a task's name and its schedule, then writes both back into the
' TaskSettings object supplied by the navigator. Load replaces the settings with the navigator's,
' resets every control in UpdateControls, and then overlays the stored values in
' AssignScheduleTaskValue. Control events set IsDirty and rebuild the summary label through
' DisplayScheduleDateTime. Validate runs ValidateInput, which checks the name and schedule, may
' ask for credentials and ends in ApplyTaskSettings; Save also calls ApplyTaskSettings.
' ApplyTaskSettings copies the schedule controls back only while IsDirty is set, then clears the
' flag, so a repeat call without edits copies only the task name.
Imports System.Globalization
Imports App.Localization
Imports Pelvera.Office.Application.Schedule

Namespace ScheduleTaskUi
Partial Public Class ScheduleTaskPage
    Implements Wizard.NavigationInformation

    ''' <summary>
    ''' Copy of the task name as loaded from settings; it is set to empty when the settings carry no
    ''' name.
    ''' </summary>
    Dim taskName As String = ""
    ''' <summary>
    ''' The option group currently shown for the chosen frequency. ModifyControls hides it before
    ''' choosing the next one, and it is Nothing for frequency indexes 4 and 5, which have no group.
    ''' </summary>
    Dim currentGroup As GroupBox = DailyGroup
    ''' <summary>
    ''' User name the page started from: first built from environment variables in UpdateControls,
    ''' then replaced by the stored user in AssignScheduleTaskValue. ValidateInput compares against
    ''' it to decide whether credentials must be requested.
    ''' </summary>
    Dim defaultUserName As String
    ''' <summary>
    ''' Shared settings object. Initialize and LoadTaskSettings replace it with the navigator's
    ''' instance, so edits land in the object the navigator holds.
    ''' </summary>
    Dim taskSettings As Pelvera.SPListM.Updating.Model.TaskSettings

    ''' <summary>
    ''' The settings are stored before InitializeComponent, and CustomizeDateTime runs after it
    ''' because it formats StartTimePicker, which InitializeComponent creates.
    ''' </summary>
    Public Sub New(ByVal viewName As String, ByVal settings As Pelvera.SPListM.Updating.Model.TaskSettings)
        MyBase.New(viewName)
        taskSettings = settings
        InitializeComponent()
        CustomizeDateTime()
    End Sub

    ''' <summary>
    ''' Same setup as the public constructor, but without a view name for the base class.
    ''' </summary>
    Friend Sub New(ByVal settings As Pelvera.SPListM.Updating.Model.TaskSettings)
        taskSettings = settings
        InitializeComponent()
        CustomizeDateTime()
    End Sub

    Public ReadOnly Property SupportsCancel() As Boolean Implements Wizard.NavigationInformation.SupportsCancel
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Finish is offered only when the navigator has no next view, that is, when this page is the
    ''' last one.
    ''' </summary>
    Public ReadOnly Property SupportsFinish() As Boolean Implements Wizard.NavigationInformation.SupportsFinish
        Get
            Return (Navigator.NextViewName = String.Empty)
        End Get
    End Property

    Public ReadOnly Property SupportsBack() As Boolean Implements Wizard.NavigationInformation.SupportsBack
        Get
            Return Not Navigator.PreviousViewName = String.Empty
        End Get
    End Property

    Public ReadOnly Property SupportsNext() As Boolean Implements Wizard.NavigationInformation.SupportsNext
        Get
            Return Not Navigator.NextViewName = String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Going back skips validation, so no message boxes or credential prompt appear, and
    ''' ValidateInput's ApplyTaskSettings call does not run on Back.
    ''' </summary>
    Public ReadOnly Property ValidateOnBack() As Boolean Implements Wizard.NavigationInformation.ValidateOnBack
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Loads the page: takes the navigator's settings (the navigator must implement
    ''' ITaskSettingsProvider or CType throws), resets controls, fills in the name, then the stored
    ''' schedule.
    ''' </summary>
    Public Sub LoadTaskSettings()
        taskSettings = CType(Navigator, BdcSearch.ITaskSettingsProvider).Settings

        ' Resetting first means values from an earlier load never linger; AssignScheduleTaskValue
        ' only overwrites the controls that apply to the stored run type.
        UpdateControls()

        ' A stored name is locked read-only, which makes ValidateInput skip all of its name rules
        ' later.
        If taskSettings.TaskName <> String.Empty Then
            TaskNameBox.Text = taskSettings.TaskName
            taskName = taskSettings.TaskName
            TaskNameBox.ReadOnly = True
        Else
            TaskNameBox.Text = ""
            taskName = ""
        End If
        AssignScheduleTaskValue()

        ' When the schedule is enabled in settings but IsTaskScheduled with True does not find it,
        ' the page is marked dirty and the password is flagged as changed. Validation then reaches
        ' the credentials check, and ApplyTaskSettings rewrites the schedule values.
        If Not ScheduleTaskSettings.IsTaskScheduled(taskSettings.ScheduleSettings.ScheduleTaskName, True) Then
            If taskSettings.ScheduleSettings.EnableSchedule = True Then
                Me.IsDirty = True
                taskSettings.ScheduleSettings.HasPasswordChanged = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows a message and returns False at the first failed check. On success it calls
    ''' ApplyTaskSettings before returning True, so validation also commits the page.
    ''' </summary>
    Public Function ValidateInput() As Boolean
        Dim resolver As New Application2.CredentialResolver()
        Dim caption As String = StringTable.TextAt51128Len38()
        Dim monthResult As Integer
        ' Because the flag is forced on here, every successful validation copies all schedule
        ' controls back, even when the user changed nothing.
        Me.IsDirty = True
        If TaskNameBox.Text.Trim.Length = 0 Then
            MessageBox.Show(StringTable.TextAt73022Len64(), caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' Name rules apply only to a new, editable name. Example: a 101-character trimmed name is
        ' rejected, while exactly 100 characters passes this check.
        If Not TaskNameBox.ReadOnly Then
            If TaskNameBox.Text.Trim.Length > 100 Then
                MessageBox.Show(StringTable.TextAt72182Len78(), caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' The trimmed name may equal neither of the two reserved table strings. Or evaluates
            ' both comparisons.
            If TaskNameBox.Text.Trim = StringTable.TextAt302Len2() Or TaskNameBox.Text.Trim = StringTable.TextAt4596Len4() Then
                MessageBox.Show(StringTable.ReadText71228Of80(), caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If TaskNameBox.Text.Trim.StartsWith(StringTable.TextAt302Len2()) Then
                MessageBox.Show(StringTable.ReadText69610Of78(), caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' A name the resolver already knows is rejected, and focus returns to the box so it
            ' can be corrected.
            If resolver.TaskNameExists(TaskNameBox.Text.Trim) = True Then
                MessageBox.Show(StringTable.TextAt68362Len36() + TaskNameBox.Text.Trim() + StringTable.TextAt67736Len98(), caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TaskNameBox.Select()
                Return False
            End If

            ' The resolver's own name rules come last; the message is formatted with a second
            ' table string.
            If Not Application2.CredentialResolver.ValidateTaskName(TaskNameBox.Text.Trim) Then
                MessageBox.Show(Me, String.Format(StringTable.TextAt11930Len150(), StringTable.TextAt4196Len18()), caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TaskNameBox.Select()
                Return False
            End If
        End If
        ' The remaining checks run only when scheduling is turned on; otherwise validation goes
        ' straight to ApplyTaskSettings.
        If EnableScheduleRadio.Checked = True Then
            ' Rejects the name when IsTaskScheduled with False finds it but the same call with
            ' True does not. The message differs by whether the name was locked, and focus moves
            ' to the box only when it can be edited.
            If Not ScheduleTaskSettings.IsTaskScheduled(TaskNameBox.Text.Trim, True) Then
                If ScheduleTaskSettings.IsTaskScheduled(TaskNameBox.Text.Trim, False) Then
                    If TaskNameBox.ReadOnly Then
                        MessageBox.Show(StringTable.TextAt9238Len56() + TaskNameBox.Text.Trim() + StringTable.TextAt62932Len196(), caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        MessageBox.Show(StringTable.TextAt9238Len56() + TaskNameBox.Text.Trim() + StringTable.TextAt4066Len150(), caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        TaskNameBox.Select()
                    End If
                    Return False
                End If
            End If
            If UserNameBox.Text.Trim.Length = 0 Then
                MessageBox.Show(StringTable.TextAt58024Len100(), caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' ValidateTimeInterval returns 0 only for a weekly schedule with no day checked. Its
            ' -1 for other frequencies passes.
            If ValidateTimeInterval() = 0 Then
                MessageBox.Show(StringTable.TextAt56528Len114(), caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' ValidateMonth returns 0 only in day-of-month mode when no selected month forms a
            ' valid date. Its -1 for other cases passes.
            monthResult = ValidateMonth()
            If monthResult = 0 Then
                MessageBox.Show(StringTable.TextAt54614Len154(), caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Credentials are requested when the user differs from the default, the stored user
            ' differs from it, or the password is flagged changed, and the stored password is
            ' blank after trimming or equals a table string. Example: default "A", box "B", empty
            ' password opens the dialog.
            If ((UserNameBox.Text.Trim <> defaultUserName) Or (taskSettings.ScheduleSettings.UserName <> defaultUserName) Or _
                taskSettings.ScheduleSettings.HasPasswordChanged) AndAlso _
                ((taskSettings.ScheduleSettings.Password = StringTable.TextAt302Len2()) Or _
                (taskSettings.ScheduleSettings.Password.Trim.Length = 0)) Then
                Dim dialog = New Scheduling.CredentialsDialog(CType(taskSettings.ScheduleSettings, ScheduleTaskSettings))
                ' On OK the dialog writes its values into ScheduleSettings before
                ' ApplyTaskSettings copies the rest. On Cancel validation fails and nothing is
                ' applied.
                If dialog.ShowDialog(Me.FindForm()) = DialogResult.OK Then
                    Me.IsDirty = True
                    dialog.DoDataExchange(False)
                    dialog.Dispose()
                    dialog = Nothing
                    ApplyTaskSettings()
                    Return True
                End If
                dialog.Dispose()
                dialog = Nothing
                Return False
            End If
        End If
        ' Reached when scheduling is off or no credentials were needed.
        ApplyTaskSettings()
        Return True
    End Function

    ''' <summary>
    ''' The task name is always copied. The other values are copied only while dirty, and the name
    ''' must come first because AssignClassValues copies TaskName into ScheduleTaskName.
    ''' </summary>
    Public Sub ApplyTaskSettings()
        taskSettings.TaskName = TaskNameBox.Text.Trim
        If Me.IsDirty Then
            ' Passes the state of the use-current-user radio to the resolver. The flag is cleared
            ' before copying, so a second call without edits skips this block.
            Application2.CredentialResolver.SetRunAsDefaultUser(UseCurrentUserRadio.Checked)
            Me.IsDirty = False
            AssignClassValues()
        End If
    End Sub

    ''' <summary>
    ''' Whichever task type is set, taskSettings becomes the navigator's Settings; the navigator
    ''' must implement ITaskSettingsProvider or CType throws.
    ''' </summary>
    Public Overrides Sub Initialize()
        MyBase.Initialize()
        If taskSettings.TaskType = StringTable.TextAt41224Len8() Or taskSettings.TaskType = StringTable.ReadText22244Of8() Then
            taskSettings = CType(Navigator, BdcSearch.ITaskSettingsProvider).Settings
        Else
            taskSettings = CType(Navigator, BdcSearch.ITaskSettingsProvider).Settings
        End If
    End Sub

    ''' <summary>
    ''' Base load runs first, then the page fills its controls from the navigator's settings.
    ''' </summary>
    Public Overrides Sub Load()
        MyBase.Load()
        LoadTaskSettings()
    End Sub

    Public Overrides Function Validate() As Boolean
        Return ValidateInput()
    End Function

    ''' <summary>
    ''' Settings are applied before the base save, so the base sees the edited values.
    ''' </summary>
    Public Overrides Sub Save()
        ApplyTaskSettings()
        MyBase.Save()
    End Sub

    ''' <summary>
    ''' Any edit to the name marks the page dirty, so ApplyTaskSettings will copy the schedule back.
    ''' </summary>
    Private Sub TaskNameBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TaskNameBox.TextChanged
        Me.IsDirty = True
    End Sub

    ''' <summary>
    ''' Changing frequency swaps the visible option group and the enabled time controls.
    ''' </summary>
    Private Sub FrequencyCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FrequencyCombo.SelectedIndexChanged
        ModifyControls()
    End Sub

    ''' <summary>
    ''' Index 0 shows the daily group, 1 weekly, 2 monthly, 3 the start-date group, 4 and 5 no
    ''' group, and 6 idle. Time controls are enabled only for 0 to 3 and only while scheduling is
    ''' on. Example: index 5 hides the old group, leaves none shown and disables the time picker.
    ''' </summary>
    Private Sub ModifyControls()
        Dim timeEnabled As Boolean = True
        Me.IsDirty = True
        ' The old group is hidden first, so exactly one group, or none, is visible after the
        ' switch.
        If Not currentGroup Is Nothing Then currentGroup.Visible = False
        Select Case FrequencyCombo.SelectedIndex
            Case 0 : currentGroup = DailyGroup
            Case 1 : currentGroup = WeeklyGroup
            Case 2 : currentGroup = MonthlyGroup
            Case 3 : currentGroup = StartDateGroup
            Case 4, 5 : currentGroup = Nothing
            Case 6 : currentGroup = IdleGroup
        End Select
        Select Case FrequencyCombo.SelectedIndex
            Case 0, 1, 2, 3
                timeEnabled = True
            Case 4, 5, 6
                timeEnabled = False
        End Select
        StartTimeLabel.Enabled = EnableScheduleRadio.Checked And timeEnabled
        StartTimePicker.Enabled = EnableScheduleRadio.Checked And timeEnabled
        AdvancedButton.Enabled = EnableScheduleRadio.Checked And timeEnabled
        ' An index outside 0 to 6 leaves currentGroup unchanged, so the group hidden above is
        ' shown again.
        If Not currentGroup Is Nothing Then
            currentGroup.Visible = True
            currentGroup.BringToFront()
            currentGroup.Enabled = EnableScheduleRadio.Checked
        End If
        DisplayScheduleDateTime()
    End Sub

    ''' <summary>
    ''' Handles all three radios. The options panel follows the enable radio, and controls are
    ''' recomputed only when enabling, because a disabled panel disables everything inside it.
    ''' </summary>
    Private Sub ScheduleMode_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UseCurrentUserRadio.CheckedChanged, EnableScheduleRadio.CheckedChanged, LogonOnlyRadio.CheckedChanged
        Dim scheduleEnabled As Boolean = EnableScheduleRadio.Checked
        Me.IsDirty = True
        OptionsPanel.Enabled = scheduleEnabled
        If scheduleEnabled = True Then ModifyControls()
    End Sub

    ''' <summary>
    ''' The dialog edits the shared ScheduleSettings. Its values are copied back and the password
    ''' flagged only on OK, and the dialog is disposed either way.
    ''' </summary>
    Private Sub PasswordButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PasswordButton.Click
        Dim dialog = New Scheduling.CredentialsDialog(CType(taskSettings.ScheduleSettings, ScheduleTaskSettings))
        If dialog.ShowDialog(Me.FindForm()) = DialogResult.OK Then
            Me.Refresh()
            Me.IsDirty = True
            taskSettings.ScheduleSettings.HasPasswordChanged = True
            dialog.DoDataExchange(False)
        End If
        dialog.Dispose()
        dialog = Nothing
    End Sub

    ''' <summary>
    ''' DoDataExchange(True) loads the dialog from settings before it opens, and False writes back
    ''' on OK. The summary is rebuilt because it reads the repeat count and duration from settings.
    ''' </summary>
    Private Sub AdvancedButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AdvancedButton.Click
        Dim dialog = New Scheduling.AdvancedScheduleDialog(CType(taskSettings.ScheduleSettings, ScheduleTaskSettings))
        dialog.DoDataExchange(True)
        If dialog.ShowDialog(Me.FindForm()) = System.Windows.Forms.DialogResult.OK Then
            Me.Refresh()
            Me.IsDirty = True
            dialog.DoDataExchange(False)
            DisplayScheduleDateTime()
        End If
        dialog.Dispose()
        dialog = Nothing
    End Sub

    ''' <summary>
    ''' Writes SelectedMonths on OK. Both the monthly summary and ValidateMonth read that value.
    ''' </summary>
    Private Sub SelectMonthsButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectMonthsButton.Click
        Dim dialog = New Scheduling.MonthSelectionDialog(CType(taskSettings.ScheduleSettings, ScheduleTaskSettings))
        dialog.DoDataExchange(True)
        If dialog.ShowDialog(Me.FindForm()) = DialogResult.OK Then
            Me.IsDirty = True
            dialog.DoDataExchange(False)
            DisplayScheduleDateTime()
        End If
        dialog.Dispose()
        dialog = Nothing
    End Sub

    Private Sub WeekDay_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SundayCheck.CheckedChanged, SaturdayCheck.CheckedChanged, FridayCheck.CheckedChanged, _
        ThursdayCheck.CheckedChanged, WednesdayCheck.CheckedChanged, TuesdayCheck.CheckedChanged, MondayCheck.CheckedChanged
        Me.IsDirty = True
        DisplayScheduleDateTime()
    End Sub

    Private Sub Interval_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DaysIntervalBox.ValueChanged, IdleIntervalBox.ValueChanged, DayOfMonthBox.ValueChanged, WeeksIntervalBox.ValueChanged
        Me.IsDirty = True
        DisplayScheduleDateTime()
    End Sub

    ''' <summary>
    ''' Reads properties through late binding, with names taken from the table. When a nested value
    ''' reached from the sender equals another of its properties and the key is a digit, the
    ''' keystroke is marked handled and discarded. And evaluates both sides.
    ''' </summary>
    Private Sub Interval_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DaysIntervalBox.KeyPress, IdleIntervalBox.KeyPress, _
        DayOfMonthBox.KeyPress, WeeksIntervalBox.KeyPress
        Me.IsDirty = True
        If CallByName(CallByName(sender, StringTable.TextAt2634Len8(), CallType.Get), StringTable.TextAt52124Len12(), CallType.Get) = CallByName(sender, StringTable.TextAt28272Len6(), CallType.Get) _
        And Char.IsNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub StartTimePicker_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles StartTimePicker.ValueChanged
        Me.IsDirty = True
        DisplayScheduleDateTime()
    End Sub

    ''' <summary>
    ''' KeyUp also refreshes the summary, so it reflects typed changes, not only committed ones.
    ''' </summary>
    Private Sub StartTimePicker_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles StartTimePicker.KeyUp
        Me.IsDirty = True
        DisplayScheduleDateTime()
    End Sub

    Private Sub MonthlyCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles WeekDaysCombo.SelectedIndexChanged, WeekPartCombo.SelectedIndexChanged
        Me.IsDirty = True
        DisplayScheduleDateTime()
    End Sub

    ''' <summary>
    ''' Switching monthly mode changes which controls are enabled, and ToggleControls also refreshes
    ''' the summary.
    ''' </summary>
    Private Sub MonthlyMode_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles WeekdayModeRadio.CheckedChanged, DayOfMonthRadio.CheckedChanged
        Me.IsDirty = True
        ToggleControls()
    End Sub

    ''' <summary>
    ''' Resets every control to a default before stored values are applied. The user name is built
    ''' from two environment variables joined by a table string, and the same text becomes
    ''' defaultUserName.
    ''' </summary>
    Private Sub UpdateControls()
        ' Points ScheduleTaskSettings at an XML file under the startup folder. AssignClassValues
        ' sets the same path again before writing.
        ScheduleTaskSettings.SetXMLSettingsFileName(Application.StartupPath + StringTable.TextAt51692Len44())
        EnableScheduleRadio.Checked = False
        UserNameBox.Text = Environ(StringTable.TextAt51172Len20()) + StringTable.TextAt5610Len2() + Environ(StringTable.TextAt50804Len16())
        defaultUserName = Environ(StringTable.TextAt51172Len20()) + StringTable.TextAt5610Len2() + Environ(StringTable.TextAt50804Len16())
        FrequencyCombo.SelectedIndex = 0
        ' The default start is 300 seconds from now. Example: at 10:00:00 the picker shows
        ' 10:05:00.
        StartTimePicker.Value = DateAdd(DateInterval.Second, 300, DateTime.Now)
        DaysIntervalBox.Value = 1
        WeeksIntervalBox.Value = 1
        MondayCheck.Checked = True
        TuesdayCheck.Checked = False
        WednesdayCheck.Checked = False
        ThursdayCheck.Checked = False
        FridayCheck.Checked = False
        SaturdayCheck.Checked = False
        SundayCheck.Checked = False
        DayOfMonthRadio.Checked = True
        DayOfMonthBox.Value = 1
        WeekPartCombo.SelectedIndex = 0
        WeekDaysCombo.SelectedIndex = 0
        StartDatePicker.Value = Now
        IdleIntervalBox.Value = 10

    End Sub

    ''' <summary>
    ''' Builds the summary in three parts: a time prefix for frequency indexes below 4, a part
    ''' chosen by the frequency text, and a date range for indexes below 3. The last three frequency
    ''' cases replace the summary, discarding the prefix.
    ''' </summary>
    Private Sub DisplayScheduleDateTime()
        Dim summary As String = ""
        Dim days As String
        Dim monthNames As String()
        Dim monthName As String
        If FrequencyCombo.SelectedIndex < 4 Then
            If taskSettings.ScheduleSettings.IsRepeated Then
                summary = StringTable.TextAt50690Len12()
                ' A repeat count divisible by 60 is shown divided by 60 with one suffix, otherwise
                ' unchanged with another. Example: 120 gives 2, while 90 stays 90.
                If taskSettings.ScheduleSettings.RepeatedCount Mod 60 = 0 Then
                    summary += (taskSettings.ScheduleSettings.RepeatedCount / 60) & StringTable.TextAt50428Len16()
                Else
                    summary += taskSettings.ScheduleSettings.RepeatedCount & StringTable.TextAt50186Len20()
                End If
                summary += StringTable.TextAt3428Len12()
                summary += StartTimePicker.Value.ToShortTimeString & StringTable.TextAt954Len10()
                ' The repeat duration uses the same divide-by-60 rule as the count.
                If taskSettings.ScheduleSettings.RepeatedDuration Mod 60 = 0 Then
                    summary += (taskSettings.ScheduleSettings.RepeatedDuration / 60) & StringTable.TextAt50428Len16()
                Else
                    summary += taskSettings.ScheduleSettings.RepeatedDuration & StringTable.TextAt50186Len20()
                End If
            Else
                summary = StringTable.TextAt15194Len6()
                summary += StartTimePicker.Value.ToShortTimeString
            End If
        End If

        Select Case FrequencyCombo.Text
            Case StringTable.TextAt16310Len10()
                summary += StringTable.TextAt48706Len14()
                If Val(DaysIntervalBox.Value) = 1 Then
                    summary += StringTable.TextAt9602Len6()
                Else
                    summary += Val(DaysIntervalBox.Value) & StringTable.TextAt49212Len10()
                End If

            Case StringTable.TextAt16194Len12()
                days = String.Empty
                ' Days are listed from Sunday to Saturday using the check box texts. A separator
                ' is added only after the first entry, so the list never starts with one.
                days = IIf(SundayCheck.Checked, SundayCheck.Text, "")
                days = days & IIf(MondayCheck.Checked, IIf(days <> String.Empty, StringTable.TextAt628Len4(), "") & MondayCheck.Text, "")
                days = days & IIf(TuesdayCheck.Checked, IIf(days <> String.Empty, StringTable.TextAt628Len4(), "") & TuesdayCheck.Text, "")
                days = days & IIf(WednesdayCheck.Checked, IIf(days <> String.Empty, StringTable.TextAt628Len4(), "") & WednesdayCheck.Text, "")
                days = days & IIf(ThursdayCheck.Checked, IIf(days <> String.Empty, StringTable.TextAt628Len4(), "") & ThursdayCheck.Text, "")
                days = days & IIf(FridayCheck.Checked, IIf(days <> String.Empty, StringTable.TextAt628Len4(), "") & FridayCheck.Text, "")
                days = days & IIf(SaturdayCheck.Checked, IIf(days <> String.Empty, StringTable.TextAt628Len4(), "") & SaturdayCheck.Text, "")
                ' With no day checked, the weekly part is left out entirely.
                If days <> "" Then
                    summary += StringTable.TextAt48706Len14() & days & StringTable.TextAt48700Len20()

                    If Val(WeeksIntervalBox.Value) = 1 Then
                        summary += StringTable.TextAt25086Len8()

                    Else
                        summary += Val(WeeksIntervalBox.Value) & StringTable.TextAt48206Len12()
                    End If
                End If

            Case StringTable.TextAt13610Len14()
                summary += StringTable.TextAt7686Len8()
                If DayOfMonthRadio.Checked Then
                    summary += StringTable.TextAt21134Len8() & Val(DayOfMonthBox.Value)
                ElseIf WeekdayModeRadio.Checked Then
                    ' Weekday mode shows the lower-cased week part and the first three characters
                    ' of the weekday text.
                    summary += StringTable.TextAt486Len8() & LCase(WeekPartCombo.Text) & StringTable.TextAt8Len2() & WeekDaysCombo.Text.Substring(0, 3)
                End If
                days = StringTable.TextAt47638Len22()
                ' SelectedMonths is split on '|'. With fewer than 12 entries the default table
                ' text is replaced by proper-cased three-letter names. Example: "JANUARY | march"
                ' gives "Jan" and "Mar" joined by the separator.
                monthNames = taskSettings.ScheduleSettings.SelectedMonths.Split("|"c)
                If monthNames.Length < 12 Then
                    days = String.Empty
                    For Each monthName In monthNames
                        days = days & IIf(days <> String.Empty, StringTable.TextAt628Len4(), "") & StrConv(monthName.Trim.Substring(0, 3), VbStrConv.ProperCase)
                    Next
                End If
                summary += StringTable.TextAt5530Len8() & days

            Case StringTable.TextAt15744Len8()
                summary += StringTable.TextAt7686Len8() & StartDatePicker.Value.ToShortDateString

            Case StringTable.TextAt15578Len34()
                summary = StringTable.TextAt47334Len42()

            Case StringTable.TextAt15194Len16()
                summary = StringTable.TextAt47062Len34()

            Case StringTable.TextAt14966Len18()
                summary = StringTable.TextAt46268Len26()
        End Select

        ' The start and end dates are added only for daily, weekly and monthly; both are stored as
        ' strings and parsed with CDate.
        If FrequencyCombo.SelectedIndex < 3 Then
            If taskSettings.ScheduleSettings.StartDate <> "" Then
                summary += StringTable.TextAt21800Len22() & CDate(taskSettings.ScheduleSettings.StartDate).ToShortDateString
            End If

            If taskSettings.ScheduleSettings.HasEndDate And (taskSettings.ScheduleSettings.EndDate <> "") _
                And (taskSettings.ScheduleSettings.EndDate <> StringTable.TextAt45412Len20()) Then
                ' With a start date, the end date is shown only when it is on or after it. DateDiff in
                ' days must be 0 or more.
                If (taskSettings.ScheduleSettings.StartDate = "" OrElse DateDiff(DateInterval.Day, CDate(taskSettings.ScheduleSettings.StartDate), CDate(taskSettings.ScheduleSettings.EndDate)) >= 0) And taskSettings.ScheduleSettings.HasEndDate Then
                    summary += StringTable.TextAt45324Len24() & CDate(taskSettings.ScheduleSettings.EndDate).ToShortDateString
                End If
            End If
        End If

        ' The summary is always replaced, never appended to.
        SummaryLabel.Text = summary

    End Sub

    ''' <summary>
    ''' Refreshes the summary, then enables the day box or the two week combos, whichever matches
    ''' the radio. Disabled combos get the Control background so they look inactive.
    ''' </summary>
    Private Sub ToggleControls()
        Dim dayOfMonthMode As Boolean = DayOfMonthRadio.Checked
        Me.DisplayScheduleDateTime()
        DayOfMonthBox.Enabled = dayOfMonthMode
        WeekDaysCombo.Enabled = Not dayOfMonthMode
        WeekDaysCombo.BackColor = IIf(dayOfMonthMode, SystemColors.Control, SystemColors.Window)
        WeekPartCombo.Enabled = Not dayOfMonthMode
        WeekPartCombo.BackColor = IIf(dayOfMonthMode, SystemColors.Control, SystemColors.Window)
    End Sub

    ''' <summary>
    ''' Overlays stored schedule values onto the controls that UpdateControls has just reset.
    ''' </summary>
    Private Sub AssignScheduleTaskValue()
        EnableScheduleRadio.Checked = taskSettings.ScheduleSettings.EnableSchedule
        ' The password counts as changed when scheduling is off or the OS major version is 6 or
        ' higher. Example: enabled on major version 5 gives False.
        taskSettings.ScheduleSettings.HasPasswordChanged = Not taskSettings.ScheduleSettings.EnableSchedule Or Environment.OSVersion.Version.Major >= 6
        UserNameBox.Text = taskSettings.ScheduleSettings.UserName
        defaultUserName = taskSettings.ScheduleSettings.UserName
        ' Run type values 0 to 2 are used as the index directly, and values above 2 are reduced by
        ' one, so 2 and 3 both select index 2, and 7 selects 6.
        If CInt(taskSettings.ScheduleSettings.ScheduleRunType) > 2 Then
            FrequencyCombo.SelectedIndex = CInt(taskSettings.ScheduleSettings.ScheduleRunType) - 1
        Else
            FrequencyCombo.SelectedIndex = CInt(taskSettings.ScheduleSettings.ScheduleRunType)
        End If
        ' A start time that does not parse falls back to the current time.
        StartTimePicker.Value = ParseScheduleTime(taskSettings.ScheduleSettings.StartTime)

        Select Case taskSettings.ScheduleSettings.ScheduleRunType
            Case ScheduleTaskRunType.Daily
                DaysIntervalBox.Value = taskSettings.ScheduleSettings.DaysInterval
            Case ScheduleTaskRunType.Weekly
                WeeksIntervalBox.Value = taskSettings.ScheduleSettings.WeeksInterval
                Dim selectedDays As String = taskSettings.ScheduleSettings.SelectedWeekDays
                ' A day is checked when its upper-cased check box text occurs anywhere in the
                ' stored string, which AssignClassValues stores upper-cased.
                MondayCheck.Checked = selectedDays.IndexOf(MondayCheck.Text.ToUpper) > -1
                TuesdayCheck.Checked = selectedDays.IndexOf(TuesdayCheck.Text.ToUpper) > -1
                WednesdayCheck.Checked = selectedDays.IndexOf(WednesdayCheck.Text.ToUpper) > -1
                ThursdayCheck.Checked = selectedDays.IndexOf(ThursdayCheck.Text.ToUpper) > -1
                FridayCheck.Checked = selectedDays.IndexOf(FridayCheck.Text.ToUpper) > -1
                SaturdayCheck.Checked = selectedDays.IndexOf(SaturdayCheck.Text.ToUpper) > -1
                SundayCheck.Checked = selectedDays.IndexOf(SundayCheck.Text.ToUpper) > -1
            Case ScheduleTaskRunType.Monthly
                ' The radio is set before ToggleControls so the enabled controls match the mode,
                ' and the value is assigned afterwards.
                DayOfMonthRadio.Checked = True
                ToggleControls()
                DayOfMonthBox.Value = taskSettings.ScheduleSettings.DayOfMonth
            Case ScheduleTaskRunType.MonthlyDow
                WeekdayModeRadio.Checked = True
                ToggleControls()
                WeekPartCombo.SelectedIndex = CInt(taskSettings.ScheduleSettings.WeekPart)
                WeekDaysCombo.SelectedIndex = CInt(taskSettings.ScheduleSettings.WeekDays)
            Case ScheduleTaskRunType.OnceOnly
                ' The once-only date is read back with CDate from the string written by CStr.
                StartDatePicker.Value = CDate(taskSettings.ScheduleSettings.StartDate)
            Case ScheduleTaskRunType.AtLogOn
            Case ScheduleTaskRunType.AtComputerStartup
            Case ScheduleTaskRunType.OnIdle
                IdleIntervalBox.Value = taskSettings.ScheduleSettings.IdleInterval
        End Select
    End Sub

    ''' <summary>
    ''' Copies the control state into ScheduleSettings. The run type is picked by matching the
    ''' frequency text against the same table strings the summary uses.
    ''' </summary>
    Private Sub AssignClassValues()
        taskSettings.ScheduleSettings.ScheduleTaskName = taskSettings.TaskName
        ScheduleTaskSettings.SetXMLSettingsFileName(Application.StartupPath + StringTable.TextAt51692Len44())
        taskSettings.ScheduleSettings.EnableSchedule = EnableScheduleRadio.Checked
        ' A blank user box leaves the stored user unchanged.
        If UserNameBox.Text <> "" Then taskSettings.ScheduleSettings.UserName = UserNameBox.Text

        Dim days As String
        Dim frequency As String = FrequencyCombo.Text
        Select Case frequency
            Case StringTable.TextAt16310Len10()
                taskSettings.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.Daily
                taskSettings.ScheduleSettings.DaysInterval = CInt(Val(DaysIntervalBox.Value))
            Case StringTable.TextAt16194Len12()
                taskSettings.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.Weekly
                taskSettings.ScheduleSettings.WeeksInterval = Convert.ToInt32(WeeksIntervalBox.Value)
                days = String.Empty
                ' Days are stored as table strings rather than check box texts, joined by a
                ' separator and upper-cased, in Sunday-first order.
                days = IIf(SundayCheck.Checked, StringTable.TextAt9596Len12(), "")
                days = days & IIf(MondayCheck.Checked, IIf(days <> String.Empty, StringTable.TextAt44966Len6(), "") & StringTable.TextAt31910Len12(), "")
                days = days & IIf(TuesdayCheck.Checked, IIf(days <> String.Empty, StringTable.TextAt44966Len6(), "") & StringTable.TextAt11002Len14(), "")
                days = days & IIf(WednesdayCheck.Checked, IIf(days <> String.Empty, StringTable.TextAt44966Len6(), "") & StringTable.TextAt10782Len18(), "")
                days = days & IIf(ThursdayCheck.Checked, IIf(days <> String.Empty, StringTable.TextAt44966Len6(), "") & StringTable.TextAt30812Len16(), "")
                days = days & IIf(FridayCheck.Checked, IIf(days <> String.Empty, StringTable.TextAt44966Len6(), "") & StringTable.TextAt10088Len12(), "")
                days = days & IIf(SaturdayCheck.Checked, IIf(days <> String.Empty, StringTable.TextAt44966Len6(), "") & StringTable.TextAt9996Len16(), "")
                taskSettings.ScheduleSettings.SelectedWeekDays = days.ToUpper
            Case StringTable.TextAt13610Len14()
                If DayOfMonthRadio.Checked Then
                    taskSettings.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.Monthly
                    taskSettings.ScheduleSettings.DayOfMonth = CInt(Val(DayOfMonthBox.Value))
                Else
                    taskSettings.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.MonthlyDow
                    ' In weekday mode the combo indexes are cast directly to the week-part and
                    ' weekday enums.
                    taskSettings.ScheduleSettings.WeekPart = CType(WeekPartCombo.SelectedIndex, ScheduleTaskWeekPart)
                    taskSettings.ScheduleSettings.WeekDays = CType(WeekDaysCombo.SelectedIndex, ScheduleTaskWeekDays)
                End If
            Case StringTable.TextAt15744Len8()
                taskSettings.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.OnceOnly
                ' CStr formats with the current culture, and AssignScheduleTaskValue reads it back
                ' with CDate.
                taskSettings.ScheduleSettings.StartDate = CStr(StartDatePicker.Value)
            Case StringTable.TextAt15578Len34()
                taskSettings.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.AtLogOn
            Case StringTable.TextAt15194Len16()
                taskSettings.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.AtComputerStartup
            Case StringTable.TextAt14966Len18()
                taskSettings.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.OnIdle
                taskSettings.ScheduleSettings.IdleInterval = Convert.ToInt32(IdleIntervalBox.Value)
        End Select

        ' The start time is written only for indexes 0 to 3, in the same format ParseScheduleTime
        ' reads; other frequencies keep the previous StartTime.
        Select Case FrequencyCombo.SelectedIndex
            Case 0, 1, 2
                taskSettings.ScheduleSettings.StartTime = StartTimePicker.Value.ToString(StringTable.TextAt37816Len10())
            Case 3
                taskSettings.ScheduleSettings.StartTime = StartTimePicker.Value.ToString(StringTable.TextAt37816Len10())
        End Select
    End Sub

    ''' <summary>
    ''' Returns -1 when the frequency is not weekly, 1 when at least one day is checked, and 0 when
    ''' none is.
    ''' </summary>
    Private Function ValidateTimeInterval() As Integer
        If FrequencyCombo.Text <> StringTable.TextAt16194Len12() Then Return -1
        If MondayCheck.Checked = True _
        OrElse TuesdayCheck.Checked = True _
        OrElse WednesdayCheck.Checked = True _
        OrElse ThursdayCheck.Checked = True _
        OrElse FridayCheck.Checked = True _
        OrElse SaturdayCheck.Checked = True _
        OrElse SundayCheck.Checked = True Then
            Return 1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Returns -1 unless the frequency is monthly in day-of-month mode. Otherwise it tries to parse
    ''' day, month and current year for each selected month, returning 1 at the first that parses
    ''' and 0 if none does.
    ''' </summary>
    Private Function ValidateMonth() As Integer
        If FrequencyCombo.Text <> StringTable.TextAt13610Len14() Then Return -1
        If DayOfMonthRadio.Checked = False Then Return -1

        Dim isValid As Boolean = True
        Dim i As Integer
        Dim months As String() = taskSettings.ScheduleSettings.SelectedMonths.Split("|"c)

        For i = 0 To months.Length - 1
            If IsDate(DayOfMonthBox.Text & StringTable.TextAt726Len2() & Trim(months(i)) & StringTable.TextAt726Len2() & Year(Now)) Then
                Exit For
            End If
        Next

        ' When no string parses, the loop ends with i equal to months.Length. Example: with three
        ' months, i becomes 3, which is above 2, so 0 is returned.
        If i > months.Length - 1 Then
            isValid = False
        End If
        Return IIf(isValid, 1, 0)

    End Function

    ''' <summary>
    ''' Parses the time exactly with the invariant culture and the table format string. Any
    ''' exception, including for a null string, returns the current time instead.
    ''' </summary>
    Private Function ParseScheduleTime(ByVal timeText As String) As DateTime
        Dim result As DateTime = DateTime.Now
        Try
            result = DateTime.ParseExact(timeText, StringTable.TextAt37816Len10(), CultureInfo.InvariantCulture, DateTimeStyles.AssumeLocal)
        Catch ex As Exception
            result = DateTime.Now
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Makes the start picker show the current culture's short time pattern. A failure is logged
    ''' rather than thrown, so construction goes on.
    ''' </summary>
    Private Function CustomizeDateTime() As Object
        Try
            StartTimePicker.Format = DateTimePickerFormat.Custom
            StartTimePicker.CustomFormat = CultureInfo.CurrentCulture.DateTimeFormat.ShortTimePattern
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt19368Len32(), StringTable.TextAt62310Len50(), ex.Message)
        End Try
    End Function

End Class
End Namespace
