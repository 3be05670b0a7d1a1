Imports Pelvera.Office.Application.Schedule

Namespace Scheduling
    ''' <summary>
    ''' The advanced schedule options: start date, an optional end date and a repetition every so
    ''' many minutes for so long. OK needs the end date on or after the start date and a
    ''' repetition that lasts longer than its interval.
    ''' </summary>
    Public Class AdvancedScheduleDialog
        Inherits Form

        ''' <summary>
        ''' The dialog edits this settings object directly instead of a copy. The constructor never
        ''' fills the controls from it, so the caller must call DoDataExchange(True) before showing
        ''' the dialog and DoDataExchange(False) after OK.
        ''' </summary>
        Private ReadOnly _settings As ScheduleTaskSettings
        Private ReadOnly _startDatePicker As New DateTimePicker()
        ''' <summary>
        ''' WithEvents lets Option_CheckedChanged follow both check boxes, so the boxes they govern
        ''' turn on and off as they are ticked.
        ''' </summary>
        Private WithEvents _endDateCheck As New CheckBox()
        Private ReadOnly _endDatePicker As New DateTimePicker()
        Private WithEvents _repeatCheck As New CheckBox()
        Private ReadOnly _intervalBox As New NumericUpDown()
        Private ReadOnly _durationBox As New NumericUpDown()
        ''' <summary>
        ''' OK has no DialogResult of its own, so the dialog closes only when OkButton_Click accepts
        ''' the values.
        ''' </summary>
        Private WithEvents _okButton As New Button()
        Private ReadOnly _cancelButton As New Button()

        Public Sub New(ByVal settings As ScheduleTaskSettings)
            _settings = settings
            Text = "Advanced Schedule Options"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(340, 180)
            Dim startLabel As New Label()
            startLabel.SetBounds(12, 15, 120, 20)
            startLabel.Text = "Start date:"
            _startDatePicker.SetBounds(138, 12, 190, 20)
            _startDatePicker.Format = DateTimePickerFormat.Short
            _endDateCheck.SetBounds(12, 42, 120, 20)
            _endDateCheck.Text = "End date:"
            _endDatePicker.SetBounds(138, 40, 190, 20)
            _endDatePicker.Format = DateTimePickerFormat.Short
            _repeatCheck.SetBounds(12, 72, 316, 20)
            _repeatCheck.Text = "Repeat the task"
            Dim intervalLabel As New Label()
            intervalLabel.SetBounds(30, 101, 102, 20)
            intervalLabel.Text = "Every (minutes):"
            _intervalBox.SetBounds(138, 98, 80, 20)
            ' The limits must be set before DoDataExchange(True) assigns a value, because
            ' NumericUpDown throws on a value above Maximum. The default Minimum of 0 stays, so
            ' negative minutes can't be entered.
            _intervalBox.Maximum = 9999
            Dim durationLabel As New Label()
            durationLabel.SetBounds(30, 127, 102, 20)
            durationLabel.Text = "For (minutes):"
            _durationBox.SetBounds(138, 124, 80, 20)
            _durationBox.Maximum = 99999
            _okButton.SetBounds(172, 150, 75, 23)
            _okButton.Text = "OK"
            _cancelButton.SetBounds(253, 150, 75, 23)
            _cancelButton.Text = "Cancel"
            ' Cancel closes the dialog through its DialogResult without any check.
            _cancelButton.DialogResult = DialogResult.Cancel
            ' AcceptButton routes the Enter key through OK, so Enter runs the same checks.
            AcceptButton = _okButton
            CancelButton = _cancelButton
            Controls.AddRange(New Control() {startLabel, _startDatePicker, _endDateCheck, _endDatePicker, _repeatCheck, intervalLabel, _intervalBox, durationLabel, _durationBox, _okButton, _cancelButton})
        End Sub

        ''' <summary>
        ''' True copies the settings into the controls, and False copies the controls back into the
        ''' settings.
        ''' </summary>
        Public Sub DoDataExchange(ByVal toControls As Boolean)
            If toControls Then
                ' StartDate is stored as text. When IsDate can't parse it, as with an empty
                ' string, the picker falls back to today.
                _startDatePicker.Value = If(IsDate(_settings.StartDate), CDate(_settings.StartDate), Date.Today)
                _endDateCheck.Checked = _settings.HasEndDate
                ' A missing end date defaults to the start date just shown. A box ticked later
                ' therefore starts on a date that passes the end-before-start check.
                _endDatePicker.Value = If(IsDate(_settings.EndDate), CDate(_settings.EndDate), _startDatePicker.Value)
                _repeatCheck.Checked = _settings.IsRepeated
                ' The stored integer is clamped into the box's range before assignment. For
                ' example, -5 becomes 0 and 12000 becomes 9999, so an out-of-range stored value
                ' can't throw.
                _intervalBox.Value = Math.Min(_intervalBox.Maximum, Math.Max(0, _settings.RepeatedCount))
                _durationBox.Value = Math.Min(_durationBox.Maximum, Math.Max(0, _settings.RepeatedDuration))
                ' Setting Checked raises CheckedChanged only when the value changes. An unchanged
                ' False would leave the boxes enabled without this call.
                SetEnabled()
            Else
                ' Dates are written in the current culture's short format and read back with
                ' IsDate/CDate in the same culture. A change of culture between saves can
                ' therefore break the round trip.
                _settings.StartDate = _startDatePicker.Value.ToShortDateString()
                _settings.HasEndDate = _endDateCheck.Checked
                ' When the box is unticked, HasEndDate is False and EndDate is emptied, whatever
                ' the picker holds.
                _settings.EndDate = If(_endDateCheck.Checked, _endDatePicker.Value.ToShortDateString(), String.Empty)
                _settings.IsRepeated = _repeatCheck.Checked
                ' The interval and duration are written even when repetition is off, because
                ' disabling the boxes keeps their values.
                _settings.RepeatedCount = CInt(_intervalBox.Value)
                _settings.RepeatedDuration = CInt(_durationBox.Value)
            End If
        End Sub

        Private Sub SetEnabled()
            _endDatePicker.Enabled = _endDateCheck.Checked
            _intervalBox.Enabled = _repeatCheck.Checked
            _durationBox.Enabled = _repeatCheck.Checked
        End Sub

        Private Sub Option_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _endDateCheck.CheckedChanged, _repeatCheck.CheckedChanged
            SetEnabled()
        End Sub

        ''' <summary>
        ''' A failed check shows a message and leaves DialogResult unset, so the dialog stays open.
        ''' For example, an interval of 10 with a duration of 10 is refused, while a duration of 11
        ''' passes. An interval of 0 is always refused when repeating.
        ''' </summary>
        Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _okButton.Click
            ' Only the date parts are compared, because each picker's Value also carries a time of
            ' day. An end date on the same day as the start is allowed.
            If _endDateCheck.Checked AndAlso _endDatePicker.Value.Date < _startDatePicker.Value.Date Then
                MessageBox.Show(Me, "The end date can't be before the start date.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf _repeatCheck.Checked AndAlso (_intervalBox.Value = 0 OrElse _durationBox.Value <= _intervalBox.Value) Then
                MessageBox.Show(Me, "A repetition must last longer than its interval.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                DialogResult = DialogResult.OK
            End If
        End Sub
    End Class
End Namespace
