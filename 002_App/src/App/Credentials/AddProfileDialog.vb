Namespace App.Credentials
    ''' <summary>
    ''' Stores a new profile: an account name (DOMAIN\user) and its password, kept by 007's
    ''' ProfileManager. OK needs a name that is no profile yet and the password typed twice alike.
    ''' </summary>
    Public Class AddProfileDialog
        Inherits AccountPasswordDialog

        Public Sub New()
            MyBase.New("Add Profile", "User name:")
        End Sub

        Public ReadOnly Property ProfileName() As String
            Get
                Return NameBox.Text.Trim()
            End Get
        End Property

        Protected Overrides Sub OnOk()
            If ProfileName.Length = 0 Then
                MessageBox.Show(Me, "Enter the user name of the profile.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf App.Core.ProfileManager.IsProfileExists(ProfileName) Then
                MessageBox.Show(Me, "A profile of this name exists already.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf PasswordBox.Text <> ConfirmBox.Text Then
                MessageBox.Show(Me, "The passwords don't match.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf App.Core.ProfileManager.AddProfile(ProfileName, PasswordBox.Text) Then
                DialogResult = DialogResult.OK
            End If
        End Sub
    End Class
End Namespace
