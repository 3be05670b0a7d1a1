Imports Pelvera.Office.Application.Schedule

Namespace Scheduling
    ''' <summary>
    ''' Asks for the account a scheduled task runs as. DoDataExchange(True) shows the settings'
    ''' user name, DoDataExchange(False) writes the name and password back after OK; OK needs a
    ''' user name and the password typed twice alike.
    ''' </summary>
    Public Class CredentialsDialog
        Inherits App.Credentials.AccountPasswordDialog

        Private ReadOnly _settings As ScheduleTaskSettings

        Public Sub New(ByVal settings As ScheduleTaskSettings)
            MyBase.New("Schedule Task Identity", "Run as:")
            _settings = settings
            DoDataExchange(True)
        End Sub

        Public Sub DoDataExchange(ByVal toControls As Boolean)
            If toControls Then
                NameBox.Text = _settings.UserName
            Else
                _settings.UserName = NameBox.Text.Trim()
                _settings.Password = PasswordBox.Text
                _settings.HasPasswordChanged = True
            End If
        End Sub

        Protected Overrides Sub OnOk()
            If NameBox.Text.Trim().Length = 0 Then
                MessageBox.Show(Me, "Enter the user the scheduled task runs as.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf PasswordBox.Text <> ConfirmBox.Text Then
                MessageBox.Show(Me, "The passwords don't match.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                DialogResult = DialogResult.OK
            End If
        End Sub
    End Class
End Namespace
