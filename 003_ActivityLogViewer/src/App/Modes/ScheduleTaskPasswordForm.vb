Imports Pelvera.Office.Application.Schedule

Namespace App.Modes
Public Class ScheduleTaskPasswordForm

    Private moScheduleTaskSettings As ScheduleTaskSettings

    ''' <summary>
    ''' ScheduleTaskPasswordForm Constructor
    ''' </summary>
    ''' <param name="oScheduleTaskSettings">
    ''' Settings of the scheduled task whose identity is edited.
    ''' </param>
    Public Sub New(ByVal oScheduleTaskSettings As ScheduleTaskSettings)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        moScheduleTaskSettings = oScheduleTaskSettings
        ' Set on the caller's object at construction, so it stays True even when the dialog is
        ' cancelled.
        moScheduleTaskSettings.HasPasswordChanged = True
    End Sub

    ''' <summary>
    ''' OnShown Event
    ''' Load Job settings in this window
    ''' </summary>
    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)
        'Load Job settings in this window 
        TaskNameTextBox.Text = moScheduleTaskSettings.ScheduleTaskName
        RunAsTextBox.Text = moScheduleTaskSettings.UserName
    End Sub

    ''' <summary>
    ''' Click Event
    ''' Save the Password settings
    ''' </summary>
    Private Sub OK(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Try
            moScheduleTaskSettings.HasPasswordChanged = True
            ' Surrounding spaces are dropped; a blank box saves an empty password.
            moScheduleTaskSettings.Password = PasswordTextBox.Text.Trim
            moScheduleTaskSettings.SaveScheduleSettings()

            ' Reached only if saving succeeds; cmdOK sets no DialogResult itself, so a failure
            ' leaves the dialog open.
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pelvera Windows Scheduler", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

End Class
End Namespace
