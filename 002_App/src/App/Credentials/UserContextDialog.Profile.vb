Namespace App.Credentials
    Partial Public Class UserContextDialog

        ''' <summary>
        ''' Lists the stored profiles and selects the given user's.
        ''' </summary>
        Private Sub OnFormload(ByVal sender As Object, ByVal e As EventArgs)
            Dim name As String = UserName
            BindProfile()
            UserName = name
            UseUserContextRadio.Checked = Not UseCurrentUserContext
        End Sub

        ''' <summary>
        ''' Closes with OK once the user name passes ValidateSelection; a password typed for a
        ''' named user is stored as that user's profile when the credential is to be kept.
        ''' </summary>
        Private Sub OnOK(ByVal sender As Object, ByVal e As EventArgs)
            If Not ValidateSelection() Then Return
            If UseUserContextRadio.Checked AndAlso StoreCurrentUserCredential AndAlso String.IsNullOrEmpty(CStr(PasswordTextBox.Tag)) Then
                If App.Core.ProfileManager.IsProfileExists(UserName.Trim()) Then
                    App.Core.ProfileManager.UpdateProfile(UserName.Trim(), PasswordTextBox.Text)
                Else
                    App.Core.ProfileManager.AddProfile(UserName.Trim(), PasswordTextBox.Text)
                End If
            End If
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End Sub
    End Class
End Namespace
