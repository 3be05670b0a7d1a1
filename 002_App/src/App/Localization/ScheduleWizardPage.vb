' Wizard page that edits when a task runs and which account runs it, working on a TaskSettings
' object taken from the Navigator through ITaskSettingsProvider. Load runs PopulateFromTask: it
' resets the controls to defaults, copies the stored schedule into them the first time, and
' refreshes the credential controls on every call. Control events set IsDirty and rebuild the text
' in SummaryLabel. Validate runs ValidateInput, which checks the task name and schedule, may ask
' for a password, and then calls SaveToTask. SaveToTask writes the controls back into the settings
' only while IsDirty is set, and Save calls it again.
Option Compare Binary
Option Explicit On

Imports System.Globalization
Imports Pelvera.Office.Application.Schedule
Imports Pelvera.SPListM.Updating.Model

Namespace App.Localization
  Partial Public Class ScheduleWizardPage
    Implements Wizard.NavigationInformation

#Region "Class Variables"
    ''' <summary>
    ''' Name the task had when the page loaded it; set to empty for a task that has no name yet.
    ''' </summary>
    Dim originalTitle As String = ""
    ''' <summary>
    ''' Shared settings object read by every load step and written by SaveControlScheduleTask.
    ''' Initialize and PopulateFromTask replace whatever the constructor stored with the Navigator's
    ''' settings.
    ''' </summary>
    Private scheduleSettings As TaskSettings
    ''' <summary>
    ''' Set after the first PopulateFromTask, so returning to this page keeps the user's edits
    ''' instead of reloading them from the task.
    ''' </summary>
    Private blnReloaded As Boolean = False
    ''' <summary>
    ''' Group box currently shown for the selected run type. SetCustomEnabled1 hides whatever this
    ''' holds before it shows the group for the new selection.
    ''' </summary>
    Private pnlCurrentDetails As GroupBox = DailyGroup
    ''' <summary>
    ''' User name recorded when the credential controls are filled. ValidateInput compares against
    ''' it to decide whether the account changed and a password must be asked for.
    ''' </summary>
    Private dupUsername As String
#End Region
#Region "Constructor"
    ''' <summary>
    ''' Both constructors store the settings, build the controls and then set the start-time picker
    ''' format. Initialize and PopulateFromTask later overwrite the stored settings with the
    ''' Navigator's settings.
    ''' </summary>
    Public Sub New(ByVal title As String, ByVal settings As TaskSettings)
        MyBase.New(title)
        scheduleSettings = settings
        Me.InitializeComponent()
        CreateScheduleSettings()
    End Sub
    ''' <summary>
    ''' Same setup as the public constructor, but it calls the base class's parameterless
    ''' constructor, so no title is passed on.
    ''' </summary>
    Friend Sub New(ByVal settings As TaskSettings)
        scheduleSettings = settings
        Me.InitializeComponent()
        CreateScheduleSettings()
    End Sub
#End Region
#Region "Interface Properties"
#Region "WizardPageAttributes"
    Public ReadOnly Property SupportsCancel() As Boolean Implements Wizard.NavigationInformation.SupportsCancel
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property SupportsFinish() As Boolean Implements Wizard.NavigationInformation.SupportsFinish
        Get
            ' Finish is offered only on the last page, where the Navigator reports no next view.
            Return (Navigator.NextViewName = String.Empty)
        End Get
    End Property

    Public ReadOnly Property SupportsBack() As Boolean Implements Wizard.NavigationInformation.SupportsBack
        Get
            Return (Not Navigator.PreviousViewName = String.Empty)
        End Get
    End Property

    Public ReadOnly Property SupportsNext() As Boolean Implements Wizard.NavigationInformation.SupportsNext
        Get
            Return Not (Navigator.NextViewName = String.Empty)
        End Get
    End Property

    Public ReadOnly Property ValidateOnBack() As Boolean Implements Wizard.NavigationInformation.ValidateOnBack
        Get
            Return False
        End Get
    End Property
#End Region
#End Region
#Region "Custom Methods: Internal"
    ''' <summary>
    ''' The block inside the guard runs once per page instance. ResetControls must run before
    ''' InitializeSchedules so that fields the stored run type does not set keep sensible defaults.
    ''' InitializeCredentials runs on every call and can override the run-as radio and user name
    ''' that InitializeSchedules set.
    ''' </summary>
    Public Sub PopulateFromTask()
        If Not blnReloaded Then
            scheduleSettings = CType(Navigator, BdcSearch.ITaskSettingsProvider).Settings
            ResetControls()

            ' A task that already has a name keeps it: the box becomes read-only, and
            ' ValidateInput then skips all name checks.
            If scheduleSettings.TaskName <> String.Empty Then
                TaskNameBox.Text = scheduleSettings.TaskName
                originalTitle = scheduleSettings.TaskName
                TaskNameBox.ReadOnly = True
            Else
                TaskNameBox.Text = ""
                originalTitle = ""
            End If

            InitializeSchedules()

            ' When the task is not found by IsTaskScheduled(..., True) but the stored settings say
            ' it is enabled, the page is marked dirty and HasPasswordChanged is forced on. This
            ' makes ValidateInput ask for credentials if no password is stored, and makes
            ' SaveToTask write the schedule again.
            If ScheduleTaskSettings.IsTaskScheduled(scheduleSettings.ScheduleSettings.ScheduleTaskName, True) = False Then
                If scheduleSettings.ScheduleSettings.EnableSchedule = True Then
                    Me.IsDirty = True
                    scheduleSettings.ScheduleSettings.HasPasswordChanged = True
                End If
            End If
            blnReloaded = True
        End If
        InitializeCredentials()
    End Sub

#End Region
#Region "Custom Methods: Interface Implementation"
    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, showing a message and returning
    ''' False so the wizard stays on this page. IsDirty is set unconditionally, so a successful pass
    ''' always reaches SaveControlScheduleTask through SaveToTask.
    ''' </summary>
    Public Function ValidateInput() As Boolean
        Dim objSP As New Application2.CredentialResolver
        Dim strTitle As String = StringTable.TextAt51128Len38()
        Me.IsDirty = True
        If TaskNameBox.Text.Trim().Length = 0 Then
            MessageBox.Show(StringTable.TextAt73022Len64(), strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' Name rules apply only to a new name. The trimmed text may be at most 100 characters. It
        ' must not equal either of two reserved strings or start with the first one. It must not
        ' match an existing task, and it must pass CredentialResolver.ValidateTaskName.
        If Not TaskNameBox.ReadOnly Then
            If TaskNameBox.Text.Trim().Length > 100 Then
                MessageBox.Show(StringTable.TextAt72182Len78(), strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' Or does not short-circuit, so both comparisons are evaluated each time.
            If TaskNameBox.Text.Trim() = StringTable.TextAt302Len2() Or TaskNameBox.Text.Trim() = StringTable.TextAt4596Len4() Then
                MessageBox.Show(StringTable.TextAt31094Len62(), strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            If TaskNameBox.Text.Trim().StartsWith(StringTable.TextAt302Len2()) Then
                MessageBox.Show(StringTable.TextAt20958Len70(), strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            If (objSP.TaskNameExists(TaskNameBox.Text.Trim())) Then
                MessageBox.Show(StringTable.TextAt68362Len36() + TaskNameBox.Text.Trim() + StringTable.TextAt67736Len98(), strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TaskNameBox.Select()
                Return False
            End If
            If Not Application2.CredentialResolver.ValidateTaskName(TaskNameBox.Text.Trim()) Then
                MessageBox.Show(Me, String.Format(StringTable.TextAt11930Len150(), StringTable.TextAt4196Len18()), strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                TaskNameBox.Select()
                Return False
            End If
        End If

        ' The schedule and credential checks below run only when the task is set to run as a
        ' specific user. Otherwise validation passes directly to SaveToTask.
        If Me.RunAsSpecificUserRadio.Checked = True Then
            ' Rejects a name that IsTaskScheduled finds with False but not with True. The message
            ' differs for an existing (read-only) name, and focus moves to the box only when the
            ' name is editable.
            If ScheduleTaskSettings.IsTaskScheduled(TaskNameBox.Text.Trim(), True) = False AndAlso ScheduleTaskSettings.IsTaskScheduled(TaskNameBox.Text.Trim(), False) = True Then
                If TaskNameBox.ReadOnly Then
                    MessageBox.Show(StringTable.TextAt9238Len56() + TaskNameBox.Text.Trim() + StringTable.TextAt62932Len196(), strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show(StringTable.TextAt9238Len56() + TaskNameBox.Text.Trim() + StringTable.TextAt4066Len150(), strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    TaskNameBox.Select()
                End If
                Return False
            End If

            If UserNameBox.Text.Trim().Length = 0 Then
                MessageBox.Show(StringTable.TextAt58024Len100(), strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' GetMonthOption returns -1 for run types other than weekly, so only a weekly schedule
            ' with no day checked (0) is rejected here.
            If GetMonthOption() = 0 Then
                MessageBox.Show(StringTable.TextAt56528Len114(), strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' GetYearOption returns 0 only for a monthly-by-day schedule whose day cannot form a
            ' valid date with any selected month. For example, day 31 with only 30-day months
            ' selected fails.
            If GetYearOption() = 0 Then
                MessageBox.Show(StringTable.TextAt54614Len154(), strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Credentials are requested when the typed user name differs from dupUsername, or the
            ' stored user name differs from it, or HasPasswordChanged is set, and the stored
            ' password is blank or equals a reserved string. Example: editing a task whose
            ' password is stored and unchanged, with the same user, skips the dialog.
            If (UserNameBox.Text.Trim() <> dupUsername Or scheduleSettings.ScheduleSettings.UserName <> dupUsername Or scheduleSettings.ScheduleSettings.HasPasswordChanged) AndAlso (scheduleSettings.ScheduleSettings.Password = StringTable.TextAt302Len2() Or scheduleSettings.ScheduleSettings.Password.Trim().Length = 0) Then
                ' The dialog is given the same ScheduleTaskSettings instance.
                ' DoDataExchange(False) runs only after OK and before SaveToTask, so whatever it
                ' transfers is in place when the schedule is written. Cancel returns False and
                ' leaves the page open without saving.
                Dim objFrmPassword As New Scheduling.CredentialsDialog(CType(scheduleSettings.ScheduleSettings, ScheduleTaskSettings))
                If objFrmPassword.ShowDialog(Me.FindForm()) = DialogResult.OK Then
                    Me.IsDirty = True
                    objFrmPassword.DoDataExchange(False)
                    objFrmPassword.Dispose()
                    objFrmPassword = Nothing
                    SaveToTask()
                    Return True
                Else
                    objFrmPassword.Dispose()
                    objFrmPassword = Nothing
                    Return False
                End If
            End If
        End If
        SaveToTask()
        Return True

    End Function
    ''' <summary>
    ''' TaskName is always copied from the box. The rest of the schedule is written only while the
    ''' page is dirty. IsDirty is cleared before SaveControlScheduleTask, so the wizard's Save right
    ''' after a successful Validate does not write the schedule a second time.
    ''' </summary>
    Public Sub SaveToTask()
        scheduleSettings.TaskName = TaskNameBox.Text.Trim()
        If Me.IsDirty Then
            Application2.CredentialResolver.SetRunAsDefaultUser(RunAsDefaultUserRadio.Checked)
            Me.IsDirty = False
            SaveControlScheduleTask()
        End If
    End Sub
    ''' <summary>
    ''' With a saved site credential, the user name is built from two environment variables joined
    ''' by a separator and locked. TaskType chooses which radio is checked. Otherwise, an enabled
    ''' schedule shows its stored user, and a disabled one shows the environment-derived name with
    ''' the default-user radio. Each branch also records the name in dupUsername.
    ''' </summary>
    Private Sub InitializeCredentials()
        If scheduleSettings.DestinationSite.SaveCredential Then
            CredentialsLabel.Text = String.Concat(StringTable.TextAt28546Len384(), scheduleSettings.DestinationSite.UserContextName, StringTable.TextAt13848Len152())
            UserNameBox.Text = String.Concat(Environ(StringTable.TextAt51172Len20()), StringTable.TextAt5610Len2(), Environ(StringTable.TextAt50804Len16()))
            dupUsername = String.Concat(Environ(StringTable.TextAt51172Len20()), StringTable.TextAt5610Len2(), Environ(StringTable.TextAt50804Len16()))
            If scheduleSettings.TaskType = StringTable.TextAt41224Len8() Then
                RunAsDefaultUserRadio.Checked = True
            Else
                RunAsSpecificUserRadio.Checked = True
            End If
        Else
            CredentialsLabel.Text = StringTable.TextAt19784Len162()
            If scheduleSettings.ScheduleSettings.EnableSchedule Then
                RunAsSpecificUserRadio.Checked = True
                UserNameBox.Text = scheduleSettings.ScheduleSettings.UserName
                dupUsername = scheduleSettings.ScheduleSettings.UserName
            Else
                RunAsDefaultUserRadio.Checked = True
                UserNameBox.Text = String.Concat(Environ(StringTable.TextAt51172Len20()), StringTable.TextAt5610Len2(), Environ(StringTable.TextAt50804Len16()))
                dupUsername = String.Concat(Environ(StringTable.TextAt51172Len20()), StringTable.TextAt5610Len2(), Environ(StringTable.TextAt50804Len16()))
            End If
        End If
        UserNameBox.ReadOnly = scheduleSettings.DestinationSite.SaveCredential
    End Sub
    ''' <summary>
    ''' CType throws InvalidCastException if the Navigator does not implement ITaskSettingsProvider.
    ''' This page depends on that interface for all of its data.
    ''' </summary>
    Public Overrides Sub Initialize()
        MyBase.Initialize()
        scheduleSettings = CType(Navigator, BdcSearch.ITaskSettingsProvider).Settings
    End Sub
    Public Overrides Sub Load()
        MyBase.Load()
        ' Load always goes through PopulateFromTask. The blnReloaded guard there is what keeps
        ' edits when the user comes back to this page.
        PopulateFromTask()
    End Sub
    Public Overrides Function Validate() As Boolean
        Return ValidateInput()
    End Function
    Public Overrides Sub Save()
        SaveToTask()
        MyBase.Save()
    End Sub
#End Region
#Region "Individual Controls"
#Region "Methods"
    ''' <summary>
    ''' Defaults used before a stored schedule is applied. The start time is the current time plus
    ''' 300 seconds (five minutes), Monday is the only day checked, and the monthly option is by day
    ''' 1. The XML settings file name is set here and again in SaveControlScheduleTask.
    ''' </summary>
    Private Sub ResetControls()
        ScheduleTaskSettings.SetXMLSettingsFileName(String.Concat(System.Windows.Forms.Application.StartupPath, StringTable.TextAt51692Len44()))
        RunAsSpecificUserRadio.Checked = False
        UserNameBox.Text = String.Concat(Environ(StringTable.TextAt51172Len20()), StringTable.TextAt5610Len2(), Environ(StringTable.TextAt50804Len16()))
        dupUsername = String.Concat(Environ(StringTable.TextAt51172Len20()), StringTable.TextAt5610Len2(), Environ(StringTable.TextAt50804Len16()))
        RunTypeCombo.SelectedIndex = 0
        StartTimePicker.Value = DateAdd(DateInterval.Second, 300, Date.Now)
        DaysIntervalBox.Value = 1
        WeeksIntervalBox.Value = 1
        MondayCheck.Checked = True
        TuesdayCheck.Checked = False
        WednesdayCheck.Checked = False
        ThursdayCheck.Checked = False
        FridayCheck.Checked = False
        SaturdayCheck.Checked = False
        SundayCheck.Checked = False
        MonthlyDayRadio.Checked = True
        DayOfMonthBox.Value = 1
        WeekPartCombo.SelectedIndex = 0
        WeekDayCombo.SelectedIndex = 0
        OnceDatePicker.Value = Now
        IdleIntervalBox.Value = 10

    End Sub

    ''' <summary>
    ''' Rebuilds SummaryLabel from the controls and the stored schedule settings. Combo indices 0–3
    ''' start with either repeat details or the start time. The case on the combo text then adds the
    ''' run-type part. Indices 4–6 replace everything with fixed text. Start and end dates are added
    ''' only for indices 0–2.
    ''' </summary>
    Private Sub SetDetailsGridText()
        Dim strDetail As String = ""
        If RunTypeCombo.SelectedIndex < 4 Then
            If scheduleSettings.ScheduleSettings.IsRepeated Then
                strDetail = StringTable.TextAt50690Len12()
                ' A count divisible by 60 is shown divided by 60 with one suffix, and any other
                ' count is shown as-is with a different suffix. For example, 120 prints as 2 and
                ' 90 prints as 90. RepeatedDuration below is handled the same way.
                If scheduleSettings.ScheduleSettings.RepeatedCount Mod 60 = 0 Then
                    strDetail = strDetail & scheduleSettings.ScheduleSettings.RepeatedCount / 60 & StringTable.TextAt50428Len16()
                Else
                    strDetail = strDetail & scheduleSettings.ScheduleSettings.RepeatedCount & StringTable.TextAt50186Len20()
                End If

                strDetail += StringTable.TextAt3428Len12()
                strDetail = strDetail & StartTimePicker.Value.ToShortTimeString() & StringTable.TextAt954Len10()

                If scheduleSettings.ScheduleSettings.RepeatedDuration Mod 60 = 0 Then
                    strDetail = strDetail & scheduleSettings.ScheduleSettings.RepeatedDuration / 60 & StringTable.TextAt50428Len16()
                Else
                    strDetail = strDetail & scheduleSettings.ScheduleSettings.RepeatedDuration & StringTable.TextAt50186Len20()
                End If
            Else
                strDetail = StringTable.TextAt15194Len6()
                strDetail = strDetail & StartTimePicker.Value.ToShortTimeString()
            End If
        End If

        ' The combo text is matched against the same table strings that SaveControlScheduleTask
        ' maps to run types. Text that matches none of them leaves only the prefix built above.
        Select Case RunTypeCombo.Text

            Case StringTable.TextAt16310Len10()
                strDetail += StringTable.TextAt48706Len14()
                If Val(DaysIntervalBox.Value) = 1 Then
                    strDetail += StringTable.TextAt9602Len6()
                Else
                    strDetail = strDetail & Val(DaysIntervalBox.Value) & StringTable.TextAt49212Len10()
                End If
            Case StringTable.TextAt16194Len12()
                Dim strDetail1 As String = String.Empty
                ' Captions of the checked day boxes are joined from Sunday to Saturday, with a
                ' separator inserted only after the first entry. If no day is checked, nothing
                ' weekly is added.
                strDetail1 = IIf(SundayCheck.Checked = True, SundayCheck.Text, "")
                strDetail1 = strDetail1 & IIf(MondayCheck.Checked = True, IIf(strDetail1 <> String.Empty, StringTable.TextAt628Len4(), "") & MondayCheck.Text, "")
                strDetail1 = strDetail1 & IIf(TuesdayCheck.Checked = True, IIf(strDetail1 <> String.Empty, StringTable.TextAt628Len4(), "") & TuesdayCheck.Text, "")
                strDetail1 = strDetail1 & IIf(WednesdayCheck.Checked = True, IIf(strDetail1 <> String.Empty, StringTable.TextAt628Len4(), "") & WednesdayCheck.Text, "")
                strDetail1 = strDetail1 & IIf(ThursdayCheck.Checked = True, IIf(strDetail1 <> String.Empty, StringTable.TextAt628Len4(), "") & ThursdayCheck.Text, "")
                strDetail1 = strDetail1 & IIf(FridayCheck.Checked = True, IIf(strDetail1 <> String.Empty, StringTable.TextAt628Len4(), "") & FridayCheck.Text, "")
                strDetail1 = strDetail1 & IIf(SaturdayCheck.Checked = True, IIf(strDetail1 <> String.Empty, StringTable.TextAt628Len4(), "") & SaturdayCheck.Text, "")
                If strDetail1 <> "" Then
                    strDetail = strDetail & StringTable.TextAt48706Len14() & strDetail1 & StringTable.TextAt48700Len20()
                    If Val(WeeksIntervalBox.Value) = 1 Then
                        strDetail += StringTable.TextAt25086Len8()
                    Else
                        strDetail = strDetail & Val(WeeksIntervalBox.Value) & StringTable.TextAt48206Len12()
                    End If
                End If

            Case StringTable.TextAt13610Len14()
                strDetail += StringTable.TextAt7686Len8()
                If MonthlyDayRadio.Checked Then
                    strDetail = strDetail & StringTable.TextAt21134Len8() & Val(DayOfMonthBox.Value)
                ElseIf MonthlyWeekdayRadio.Checked Then
                    strDetail = strDetail & StringTable.TextAt486Len8() & LCase(WeekPartCombo.Text) & StringTable.TextAt8Len2() & WeekDayCombo.Text.Substring(0, 3)
                End If
                Dim months As String = StringTable.TextAt47638Len22()
                ' A selection of fewer than 12 entries is listed by the first three characters of
                ' each entry, in proper case. Twelve or more entries keep the default text set
                ' above.
                Dim strParts As String() = Me.scheduleSettings.ScheduleSettings.SelectedMonths.Split("|"c)
                If (strParts.Length < 12) Then
                    months = String.Empty
                    For Each strPart As String In strParts
                        months = months & (IIf(months <> String.Empty, StringTable.TextAt628Len4(), "") & StrConv(strPart.Trim().Substring(0, 3), VbStrConv.ProperCase))
                    Next
                End If
                strDetail = strDetail & StringTable.TextAt5530Len8() & months
            Case StringTable.TextAt15744Len8()
                strDetail = strDetail & StringTable.TextAt7686Len8() & OnceDatePicker.Value.ToShortDateString()
            Case StringTable.TextAt15578Len34()
                strDetail = StringTable.TextAt47334Len42()
            Case StringTable.TextAt15194Len16()
                strDetail = StringTable.TextAt47062Len34()
            Case StringTable.TextAt14966Len18()
                strDetail = StringTable.TextAt46268Len26()
        End Select
        ' Index 3 is left out here, so the once-only summary shows just its own date.
        If RunTypeCombo.SelectedIndex < 3 Then
            If scheduleSettings.ScheduleSettings.StartDate <> "" Then
                strDetail = strDetail & StringTable.TextAt21800Len22() & CDate(scheduleSettings.ScheduleSettings.StartDate).ToShortDateString()
            End If
            ' An end date is shown only when HasEndDate is set, the date is non-empty and differs
            ' from a reserved value, and either no start date exists or the end falls on or after
            ' the start (DateDiff in days is at least 0). For example, a start of the 10th and an
            ' end of the 9th shows no end date.
            If scheduleSettings.ScheduleSettings.HasEndDate And scheduleSettings.ScheduleSettings.EndDate <> "" And scheduleSettings.ScheduleSettings.EndDate <> StringTable.TextAt45412Len20() Then
                If (scheduleSettings.ScheduleSettings.StartDate = "" OrElse DateDiff(DateInterval.Day, CDate(scheduleSettings.ScheduleSettings.StartDate), CDate(scheduleSettings.ScheduleSettings.EndDate)) >= 0) And scheduleSettings.ScheduleSettings.HasEndDate Then
                    strDetail = strDetail & StringTable.TextAt45324Len24() & CDate(scheduleSettings.ScheduleSettings.EndDate).ToShortDateString()
                End If
            End If
        End If
        SummaryLabel.Text = strDetail
    End Sub
    ''' <summary>
    ''' Monthly-by-day enables only the day-of-month box. Monthly-by-weekday enables the two weekday
    ''' combos and gives them window background colors instead of control colors.
    ''' </summary>
    Private Sub SetCustomEnabled()
        Dim blnCheck As Boolean = MonthlyDayRadio.Checked
        SetDetailsGridText()
        DayOfMonthBox.Enabled = blnCheck
        WeekDayCombo.Enabled = Not blnCheck
        WeekDayCombo.BackColor = CType(IIf(Not blnCheck, SystemColors.Window, SystemColors.Control), System.Drawing.Color)
        WeekPartCombo.Enabled = Not blnCheck
        WeekPartCombo.BackColor = CType(IIf(Not blnCheck, SystemColors.Window, SystemColors.Control), System.Drawing.Color)
    End Sub
    ''' <summary>
    ''' Called when the run type or run-as radio changes. It hides the previous detail group and
    ''' shows the group for the new index; indices 4 and 5 have none. Start time and the Advanced
    ''' button are enabled only for indices 0–3, and only while running as a specific user.
    ''' </summary>
    Private Sub SetCustomEnabled1()
        Dim blnCheck As Boolean = True
        Me.IsDirty = True
        If pnlCurrentDetails Is Nothing = False Then
            pnlCurrentDetails.Visible = False
        End If
        ' Each index must match the order of entries in RunTypeCombo. An index outside 0–6 leaves
        ' pnlCurrentDetails unchanged, so the group that was just hidden is shown again.
        Select Case RunTypeCombo.SelectedIndex

            Case 0
                pnlCurrentDetails = DailyGroup
            Case 1
                pnlCurrentDetails = WeeklyGroup
            Case 2
                pnlCurrentDetails = MonthlyGroup
            Case 3
                pnlCurrentDetails = OnceGroup
            Case 4
                pnlCurrentDetails = Nothing
            Case 5
                pnlCurrentDetails = Nothing
            Case 6
                pnlCurrentDetails = IdleGroup

        End Select
        Select Case RunTypeCombo.SelectedIndex
            Case 0, 1, 2, 3
                blnCheck = True
            Case 4, 5, 6
                blnCheck = False
        End Select
        StartTimeLabel.Enabled = (RunAsSpecificUserRadio.Checked And blnCheck)
        StartTimePicker.Enabled = (RunAsSpecificUserRadio.Checked And blnCheck)
        AdvancedButton.Enabled = (RunAsSpecificUserRadio.Checked And blnCheck)
        If pnlCurrentDetails Is Nothing = False Then
            pnlCurrentDetails.Visible = True
            pnlCurrentDetails.BringToFront()
            pnlCurrentDetails.Enabled = RunAsSpecificUserRadio.Checked
        End If

        SetDetailsGridText()
    End Sub
#End Region
#Region "Schedule(Tab General) Methods"
    ''' <summary>
    ''' Copies the stored schedule into the controls. Run-type values above 2 are shifted down by
    ''' one, so two consecutive values share one combo entry: 2 and 3 both select index 2, and 7
    ''' selects index 6. The radio choices in the monthly group then distinguish the two values that
    ''' share that entry.
    ''' </summary>
    Private Sub InitializeSchedules()
        RunAsSpecificUserRadio.Checked = scheduleSettings.ScheduleSettings.EnableSchedule
        ' HasPasswordChanged becomes True when the schedule is disabled, or when the OS major
        ' version is 6 or higher. This flag feeds the credential prompt in ValidateInput.
        scheduleSettings.ScheduleSettings.HasPasswordChanged = Not scheduleSettings.ScheduleSettings.EnableSchedule Or System.Environment.OSVersion.Version.Major >= 6
        UserNameBox.Text = scheduleSettings.ScheduleSettings.UserName
        dupUsername = scheduleSettings.ScheduleSettings.UserName
        If scheduleSettings.ScheduleSettings.ScheduleRunType > 2 Then
            RunTypeCombo.SelectedIndex = scheduleSettings.ScheduleSettings.ScheduleRunType - 1
        Else
            RunTypeCombo.SelectedIndex = scheduleSettings.ScheduleSettings.ScheduleRunType
        End If
        StartTimePicker.Value = ConvertStringToTime(scheduleSettings.ScheduleSettings.StartTime)

        Select Case scheduleSettings.ScheduleSettings.ScheduleRunType
            Case ScheduleTaskRunType.Daily
                DaysIntervalBox.Value = CType(scheduleSettings.ScheduleSettings.DaysInterval, Decimal)
            Case ScheduleTaskRunType.Weekly
                WeeksIntervalBox.Value = CType(scheduleSettings.ScheduleSettings.WeeksInterval, Decimal)

                Dim selectedWeekdays As String = scheduleSettings.ScheduleSettings.SelectedWeekDays
                ' A day is checked when its uppercase caption occurs anywhere in the stored text.
                ' Loading therefore matches only when the day names that SaveControlScheduleTask
                ' writes contain those captions.
                MondayCheck.Checked = selectedWeekdays.IndexOf(MondayCheck.Text.ToUpper) > -1
                TuesdayCheck.Checked = selectedWeekdays.IndexOf(TuesdayCheck.Text.ToUpper) > -1
                WednesdayCheck.Checked = selectedWeekdays.IndexOf(WednesdayCheck.Text.ToUpper) > -1
                ThursdayCheck.Checked = selectedWeekdays.IndexOf(ThursdayCheck.Text.ToUpper) > -1
                FridayCheck.Checked = selectedWeekdays.IndexOf(FridayCheck.Text.ToUpper) > -1
                SaturdayCheck.Checked = selectedWeekdays.IndexOf(SaturdayCheck.Text.ToUpper) > -1
                SundayCheck.Checked = selectedWeekdays.IndexOf(SundayCheck.Text.ToUpper) > -1
            Case ScheduleTaskRunType.Monthly
                ' Checking the radio also raises MonthlyOption_CheckedChanged. Calling
                ' SetCustomEnabled here as well keeps the enabled states right even if the radio
                ' was already checked.
                MonthlyDayRadio.Checked = True
                SetCustomEnabled()
                DayOfMonthBox.Value = CType(scheduleSettings.ScheduleSettings.DayOfMonth, Decimal)
            Case ScheduleTaskRunType.MonthlyDow
                MonthlyWeekdayRadio.Checked = True
                SetCustomEnabled()
                WeekPartCombo.SelectedIndex = scheduleSettings.ScheduleSettings.WeekPart
                WeekDayCombo.SelectedIndex = scheduleSettings.ScheduleSettings.WeekDays
            Case ScheduleTaskRunType.OnceOnly
                ' CDate reads the string that SaveControlScheduleTask wrote with CStr, and it
                ' throws if that text cannot be parsed as a date.
                OnceDatePicker.Value = CDate(scheduleSettings.ScheduleSettings.StartDate)
            Case ScheduleTaskRunType.AtLogOn
            Case ScheduleTaskRunType.AtComputerStartup
            Case ScheduleTaskRunType.OnIdle
                IdleIntervalBox.Value = CType(scheduleSettings.ScheduleSettings.IdleInterval, Decimal)
        End Select
    End Sub
    ''' <summary>
    ''' Writes the controls back into ScheduleSettings. An empty user name box leaves the stored
    ''' user untouched. The run type is chosen by matching the combo text. Any other combo text
    ''' leaves the stored run type and its fields unchanged.
    ''' </summary>
    Private Sub SaveControlScheduleTask()
        scheduleSettings.ScheduleSettings.ScheduleTaskName = scheduleSettings.TaskName
        ScheduleTaskSettings.SetXMLSettingsFileName(String.Concat(System.Windows.Forms.Application.StartupPath, StringTable.TextAt51692Len44()))
        scheduleSettings.ScheduleSettings.EnableSchedule = RunAsSpecificUserRadio.Checked
        If UserNameBox.Text <> "" Then
            scheduleSettings.ScheduleSettings.UserName = UserNameBox.Text
        End If
        Dim selectedDays As String
        Select Case RunTypeCombo.Text

            Case StringTable.TextAt16310Len10()
                scheduleSettings.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.Daily
                scheduleSettings.ScheduleSettings.DaysInterval = CType(Val(DaysIntervalBox.Value), Integer)
            Case StringTable.TextAt16194Len12()
                scheduleSettings.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.Weekly
                scheduleSettings.ScheduleSettings.WeeksInterval = Convert.ToInt32(WeeksIntervalBox.Value)
                selectedDays = String.Empty
                ' Stored day names come from the string table, not from the checkbox captions.
                ' They are joined with a separator and uppercased, which is the form
                ' InitializeSchedules searches when it loads.
                selectedDays = IIf(SundayCheck.Checked = True, StringTable.TextAt9596Len12(), "")
                selectedDays = selectedDays & IIf(MondayCheck.Checked = True, IIf(selectedDays <> String.Empty, StringTable.TextAt44966Len6(), "") & StringTable.TextAt31910Len12(), "")
                selectedDays = selectedDays & IIf(TuesdayCheck.Checked = True, IIf(selectedDays <> String.Empty, StringTable.TextAt44966Len6(), "") & StringTable.TextAt11002Len14(), "")
                selectedDays = selectedDays & IIf(WednesdayCheck.Checked = True, IIf(selectedDays <> String.Empty, StringTable.TextAt44966Len6(), "") & StringTable.TextAt10782Len18(), "")
                selectedDays = selectedDays & IIf(ThursdayCheck.Checked = True, IIf(selectedDays <> String.Empty, StringTable.TextAt44966Len6(), "") & StringTable.TextAt30812Len16(), "")
                selectedDays = selectedDays & IIf(FridayCheck.Checked = True, IIf(selectedDays <> String.Empty, StringTable.TextAt44966Len6(), "") & StringTable.TextAt10088Len12(), "")
                selectedDays = selectedDays & IIf(SaturdayCheck.Checked = True, IIf(selectedDays <> String.Empty, StringTable.TextAt44966Len6(), "") & StringTable.TextAt9996Len16(), "")

                scheduleSettings.ScheduleSettings.SelectedWeekDays = selectedDays.ToUpper
            Case StringTable.TextAt13610Len14()
                If MonthlyDayRadio.Checked Then
                    scheduleSettings.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.Monthly
                    scheduleSettings.ScheduleSettings.DayOfMonth = CType(Val(DayOfMonthBox.Value), Integer)
                Else
                    scheduleSettings.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.MonthlyDow
                    scheduleSettings.ScheduleSettings.WeekPart = CType(WeekPartCombo.SelectedIndex, ScheduleTaskWeekPart)
                    scheduleSettings.ScheduleSettings.WeekDays = CType(WeekDayCombo.SelectedIndex, ScheduleTaskWeekDays)
                End If
            Case StringTable.TextAt15744Len8()
                scheduleSettings.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.OnceOnly
                scheduleSettings.ScheduleSettings.StartDate = CStr(OnceDatePicker.Value)
            Case StringTable.TextAt15578Len34()
                scheduleSettings.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.AtLogOn
            Case StringTable.TextAt15194Len16()
                scheduleSettings.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.AtComputerStartup
            Case StringTable.TextAt14966Len18()
                scheduleSettings.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.OnIdle
                scheduleSettings.ScheduleSettings.IdleInterval = Convert.ToInt32(IdleIntervalBox.Value)
        End Select

        ' Start time is written only for indices 0–3, using the same format string that
        ' ConvertStringToTime parses on load. Other run types keep whatever StartTime was stored
        ' before.
        Select Case RunTypeCombo.SelectedIndex
            Case 0, 1, 2
                scheduleSettings.ScheduleSettings.StartTime = StartTimePicker.Value.ToString(StringTable.TextAt37816Len10())
            Case 3
                scheduleSettings.ScheduleSettings.StartTime = StartTimePicker.Value.ToString(StringTable.TextAt37816Len10())
        End Select

    End Sub
    ''' <summary>
    ''' Returns -1 when the combo text is not the weekly entry, 1 when at least one day is checked,
    ''' and 0 when none are. The empty ElseIf branches only stop the search at the first checked
    ''' day.
    ''' </summary>
    Private Function GetMonthOption() As Integer
        If (RunTypeCombo.Text = StringTable.TextAt16194Len12()) Then
            Dim blnFlag As Boolean = True
            If MondayCheck.Checked = False Then
                If (TuesdayCheck.Checked) Then
                ElseIf (WednesdayCheck.Checked) Then
                ElseIf (ThursdayCheck.Checked) Then
                ElseIf (FridayCheck.Checked) Then
                ElseIf (SaturdayCheck.Checked) Then
                ElseIf (SundayCheck.Checked) Then
                Else
                    blnFlag = False
                End If
            End If
            Return IIf(blnFlag, 1, 0)
        End If
        Return -1
    End Function
    ''' <summary>
    ''' Returns -1 unless the schedule is monthly by day. Otherwise it tries each '|' separated
    ''' month with the day box text and the current year, and stops at the first string IsDate
    ''' accepts. If the loop ends without a match, i equals months.Length and the result is 0. An
    ''' empty SelectedMonths still splits into one empty entry.
    ''' </summary>
    Private Function GetYearOption() As Integer
        If (RunTypeCombo.Text = StringTable.TextAt13610Len14() And MonthlyDayRadio.Checked = True) Then
            Dim blnFlag As Boolean = True
            Dim selectedMonths As String = scheduleSettings.ScheduleSettings.SelectedMonths
            Dim months As String() = selectedMonths.Split("|"c)
            Dim i As Integer
            For i = 0 To months.Length - 1

                Dim dt As String = DayOfMonthBox.Text & StringTable.TextAt726Len2() & Trim(months(i)) & StringTable.TextAt726Len2() & Year(Now)
                If (IsDate(dt)) Then
                    Exit For
                End If
            Next
            If (i > months.Length - 1) Then
                blnFlag = False
            End If
            Return IIf(blnFlag, 1, 0)
        End If
        Return -1
    End Function
    ''' <summary>
    ''' Parses one exact format using the current culture, since the provider is Nothing. Any parse
    ''' failure returns the current date and time instead of throwing.
    ''' </summary>
    Private Function ConvertStringToDate(ByVal menString As String) As DateTime
        Dim dtMyDate As DateTime = DateTime.Now
        Try
            dtMyDate = DateTime.ParseExact(menString, StringTable.TextAt45412Len20(), Nothing)
        Catch ex As Exception
            dtMyDate = DateTime.Now
        End Try
        Return dtMyDate
    End Function
    ''' <summary>
    ''' Same fallback as ConvertStringToDate, but with a different exact format and the invariant
    ''' culture.
    ''' </summary>
    Private Function ConvertStringToDate1(ByVal menString As String) As DateTime
        Dim dtMyDate As DateTime = DateTime.Now
        Try
            dtMyDate = DateTime.ParseExact(menString, StringTable.TextAt59528Len16(), CultureInfo.InvariantCulture)
        Catch ex As Exception
            dtMyDate = DateTime.Now
        End Try
        Return dtMyDate
    End Function
    ''' <summary>
    ''' Reads StartTime in the same format SaveControlScheduleTask writes. A blank or malformed
    ''' value silently becomes the current time.
    ''' </summary>
    Private Function ConvertStringToTime(ByVal menString As String) As DateTime
        Dim dtMyDate As DateTime = DateTime.Now
        Try
            dtMyDate = DateTime.ParseExact(menString, StringTable.TextAt37816Len10(), CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AssumeLocal)

        Catch exp As Exception
            dtMyDate = DateTime.Now
        End Try
        Return dtMyDate
    End Function
    ''' <summary>
    ''' Shows the start-time picker in the current culture's short-time pattern. A failure is logged
    ''' and does not stop page construction. The constructors ignore the returned value.
    ''' </summary>
    Private Function CreateScheduleSettings() As Object
        Dim objColumnHeader As Object
        Try
            Me.StartTimePicker.Format = DateTimePickerFormat.Custom
            Me.StartTimePicker.CustomFormat = CultureInfo.CurrentCulture.DateTimeFormat.ShortTimePattern

        Catch exp As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt19368Len32(), StringTable.TextAt62310Len50(), exp.Message)
        End Try
        Return objColumnHeader
    End Function
#End Region
#End Region
#Region "Control Events: Schedule Tab"
    Private Sub TaskNameBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TaskNameBox.TextChanged
        Me.IsDirty = True
    End Sub
    Private Sub RunTypeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RunTypeCombo.SelectedIndexChanged
        SetCustomEnabled1()
    End Sub
    ''' <summary>
    ''' Handles all three run-as radios, so one switch raises it twice: once for the radio losing
    ''' its check and once for the one gaining it. Only the specific-user choice enables the
    ''' schedule panel and credentials label, and it re-applies the run-type layout.
    ''' </summary>
    Private Sub RunAs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RunAsDefaultUserRadio.CheckedChanged, RunAsSpecificUserRadio.CheckedChanged, RunAsSystemRadio.CheckedChanged
        Dim blnCheck As Boolean = RunAsSpecificUserRadio.Checked
        Me.IsDirty = True
        ContentPanel.Enabled = blnCheck
        CredentialsLabel.Enabled = blnCheck
        If blnCheck = True Then
            SetCustomEnabled1()
        End If
    End Sub
    ''' <summary>
    ''' On OK it sets HasPasswordChanged before transferring the dialog's data. ValidateInput then
    ''' asks again only if the stored password is still blank or reserved.
    ''' </summary>
    Private Sub ChangePasswordButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangePasswordButton.Click
        Dim objFrmPassword As New Scheduling.CredentialsDialog(CType(scheduleSettings.ScheduleSettings, ScheduleTaskSettings))

        If objFrmPassword.ShowDialog(Me.FindForm()) = DialogResult.OK Then
            Me.Refresh()
            Me.IsDirty = True
            scheduleSettings.ScheduleSettings.HasPasswordChanged = True
            objFrmPassword.DoDataExchange(False)
        End If
        objFrmPassword.Dispose()
        objFrmPassword = Nothing
    End Sub
    ''' <summary>
    ''' DoDataExchange(True) loads the dialog before it is shown, and DoDataExchange(False) runs
    ''' only on OK. The summary is then rebuilt because it shows repeat and date values edited in
    ''' this dialog.
    ''' </summary>
    Private Sub AdvancedButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdvancedButton.Click
        Dim objFrmAdvanced As New Scheduling.AdvancedScheduleDialog(CType(scheduleSettings.ScheduleSettings, ScheduleTaskSettings))
        objFrmAdvanced.DoDataExchange(True)
        If objFrmAdvanced.ShowDialog(Me.FindForm()) = DialogResult.OK Then
            Me.Refresh()
            Me.IsDirty = True
            objFrmAdvanced.DoDataExchange(False)
            SetDetailsGridText()
        End If
        objFrmAdvanced.Dispose()
        objFrmAdvanced = Nothing
    End Sub
    ''' <summary>
    ''' The summary's month list comes from SelectedMonths, which is why it is rebuilt after OK.
    ''' GetYearOption also reads that list during validation.
    ''' </summary>
    Private Sub SelectMonthsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectMonthsButton.Click
        Dim objFrmMonths As New Scheduling.MonthSelectionDialog(CType(scheduleSettings.ScheduleSettings, ScheduleTaskSettings))
        objFrmMonths.DoDataExchange(True)
        If objFrmMonths.ShowDialog(Me.FindForm()) = DialogResult.OK Then
            Me.IsDirty = True
            objFrmMonths.DoDataExchange(False)
            SetDetailsGridText()
        End If
        objFrmMonths.Dispose()
        objFrmMonths = Nothing
    End Sub
    Private Sub AnyCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SundayCheck.CheckedChanged, SaturdayCheck.CheckedChanged, FridayCheck.CheckedChanged, ThursdayCheck.CheckedChanged, WednesdayCheck.CheckedChanged, TuesdayCheck.CheckedChanged, MondayCheck.CheckedChanged
        Me.IsDirty = True
        SetDetailsGridText()
    End Sub

    Private Sub Numeric_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IdleIntervalBox.ValueChanged, DayOfMonthBox.ValueChanged, DaysIntervalBox.ValueChanged, WeeksIntervalBox.ValueChanged
        Me.IsDirty = True
        SetDetailsGridText()
    End Sub
    ''' <summary>
    ''' Reads two properties of the sender by late-bound name, the first through a nested object.
    ''' When they are equal and the key is a digit, the key is marked handled so it is not entered.
    ''' </summary>
    Private Sub Numeric_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles IdleIntervalBox.KeyPress, DayOfMonthBox.KeyPress, DaysIntervalBox.KeyPress, WeeksIntervalBox.KeyPress
        Me.IsDirty = True
        If CallByName(CallByName(sender, StringTable.TextAt2634Len8(), CallType.Get), StringTable.TextAt52124Len12(), CallType.Get) = CallByName(sender, StringTable.TextAt28272Len6(), CallType.Get) And Char.IsNumber(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub StartTimePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartTimePicker.ValueChanged
        Me.IsDirty = True
        SetDetailsGridText()
    End Sub
    ''' <summary>
    ''' Typing in the picker may not raise ValueChanged on every key, so the summary is also
    ''' refreshed on key release.
    ''' </summary>
    Private Sub StartTimePicker_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles StartTimePicker.KeyUp
        Me.IsDirty = True
        SetDetailsGridText()
    End Sub
    Private Sub MonthlyCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WeekDayCombo.SelectedIndexChanged, WeekPartCombo.SelectedIndexChanged
        Me.IsDirty = True
        SetDetailsGridText()
    End Sub
    ''' <summary>
    ''' Fires for both radios when the choice switches, and each call re-applies the day versus
    ''' weekday enabling.
    ''' </summary>
    Private Sub MonthlyOption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonthlyWeekdayRadio.CheckedChanged, MonthlyDayRadio.CheckedChanged
        Me.IsDirty = True
        SetCustomEnabled()
    End Sub
#End Region

  End Class
End Namespace
