Imports System.Globalization
Imports Pelvera.Office.Application.Schedule

Namespace Scheduling
    ''' <summary>
    ''' Chooses the months a monthly schedule runs in, kept as month names separated by "|" in
    ''' SelectedMonths. OK needs at least one month.
    ''' </summary>
    Public Class MonthSelectionDialog
        Inherits Form

        ''' <summary>
        ''' This is the caller's settings object. The constructor doesn't load it, so
        ''' DoDataExchange(True) must be called before showing the dialog.
        ''' </summary>
        Private ReadOnly _settings As ScheduleTaskSettings
        Private ReadOnly _monthList As New CheckedListBox()
        Private WithEvents _okButton As New Button()
        Private ReadOnly _cancelButton As New Button()

        Public Sub New(ByVal settings As ScheduleTaskSettings)
            _settings = settings
            Text = "Select Months"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(220, 250)
            _monthList.SetBounds(12, 12, 196, 196)
            ' With CheckOnClick, one click ticks a month instead of first selecting it.
            _monthList.CheckOnClick = True
            _monthList.Items.AddRange(MonthNames())
            _okButton.SetBounds(52, 218, 75, 23)
            _okButton.Text = "OK"
            _cancelButton.SetBounds(133, 218, 75, 23)
            _cancelButton.Text = "Cancel"
            _cancelButton.DialogResult = DialogResult.Cancel
            AcceptButton = _okButton
            CancelButton = _cancelButton
            Controls.AddRange(New Control() {_monthList, _okButton, _cancelButton})
        End Sub

        ''' <summary>
        ''' InvariantCulture's MonthNames array has 13 entries, the last one empty, so only the
        ''' first 12 are copied. Invariant names keep the stored SelectedMonths independent of the
        ''' user's culture.
        ''' </summary>
        Private Shared Function MonthNames() As String()
            Dim names(11) As String
            Array.Copy(CultureInfo.InvariantCulture.DateTimeFormat.MonthNames, names, 12)
            Return names
        End Function

        Public Sub DoDataExchange(ByVal toControls As Boolean)
            If toControls Then
                ' Stored names are matched exactly and case-sensitively against the item texts. A
                ' name such as "january" or " March" ticks nothing.
                Dim selected As New List(Of String)(_settings.SelectedMonths.Split("|"c))
                For i As Integer = 0 To _monthList.Items.Count - 1
                    _monthList.SetItemChecked(i, selected.Contains(CStr(_monthList.Items(i))))
                Next
            Else
                Dim selected As New List(Of String)
                ' CheckedItems keeps list order, so the result is in calendar order, for example
                ' "January|March".
                For Each month As String In _monthList.CheckedItems
                    selected.Add(month)
                Next
                ' String.Join puts separators only between names, so there is no trailing "|".
                _settings.SelectedMonths = String.Join("|", selected.ToArray())
            End If
        End Sub

        ''' <summary>
        ''' OK refuses an empty choice and keeps the dialog open. Cancel closes through its own
        ''' DialogResult.
        ''' </summary>
        Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _okButton.Click
            If _monthList.CheckedItems.Count = 0 Then
                MessageBox.Show(Me, "Select at least one month.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                DialogResult = DialogResult.OK
            End If
        End Sub
    End Class
End Namespace
