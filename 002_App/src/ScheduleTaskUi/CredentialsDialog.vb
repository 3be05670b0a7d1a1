Imports Pelvera.Office.Application.Schedule

Namespace Scheduling
    ''' <summary>
    ''' Asks for the account a scheduled task runs as. DoDataExchange(True) shows the settings'
    ''' user name, DoDataExchange(False) writes the name and password back after OK; OK needs a
    ''' user name and the password typed twice alike.
    ''' </summary>
    Public Class CredentialsDialog
        Inherits Form

        Private ReadOnly _settings As ScheduleTaskSettings
        Private ReadOnly _userNameBox As New TextBox()
        Private ReadOnly _passwordBox As New TextBox()
        Private ReadOnly _confirmBox As New TextBox()
        Private WithEvents _okButton As New Button()
        Private ReadOnly _cancelButton As New Button()

        Public Sub New(ByVal settings As ScheduleTaskSettings)
            _settings = settings
            Text = "Schedule Task Identity"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(322, 150)
            AddRow("Run as:", _userNameBox, 12)
            AddRow("Password:", _passwordBox, 42)
            AddRow("Confirm password:", _confirmBox, 72)
            _passwordBox.UseSystemPasswordChar = True
            _confirmBox.UseSystemPasswordChar = True
            _okButton.SetBounds(154, 112, 75, 23)
            _okButton.Text = "OK"
            _cancelButton.SetBounds(235, 112, 75, 23)
            _cancelButton.Text = "Cancel"
            _cancelButton.DialogResult = DialogResult.Cancel
            AcceptButton = _okButton
            CancelButton = _cancelButton
            Controls.AddRange(New Control() {_okButton, _cancelButton})
            DoDataExchange(True)
        End Sub

        Private Sub AddRow(ByVal caption As String, ByVal box As TextBox, ByVal top As Integer)
            Dim label As New Label()
            label.SetBounds(12, top + 3, 110, 20)
            label.Text = caption
            box.SetBounds(128, top, 182, 20)
            Controls.AddRange(New Control() {label, box})
        End Sub

        Public Sub DoDataExchange(ByVal toControls As Boolean)
            If toControls Then
                _userNameBox.Text = _settings.UserName
            Else
                _settings.UserName = _userNameBox.Text.Trim()
                _settings.Password = _passwordBox.Text
                _settings.HasPasswordChanged = True
            End If
        End Sub

        Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _okButton.Click
            If _userNameBox.Text.Trim().Length = 0 Then
                MessageBox.Show(Me, "Enter the user the scheduled task runs as.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf _passwordBox.Text <> _confirmBox.Text Then
                MessageBox.Show(Me, "The passwords don't match.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                DialogResult = DialogResult.OK
            End If
        End Sub
    End Class
End Namespace
