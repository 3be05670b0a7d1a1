Namespace Login

    Partial Public Class LoginForm

        ''' <summary>
        ''' The account chosen: the current user's default credentials, or the name and password
        ''' typed, split into domain and logon by SplitUserName.
        ''' </summary>
        Public ReadOnly Property Credentials() As System.Net.ICredentials Implements ICredentialProvider.Credential
            Get
                If UseCurrentUserContext Then
                    Return System.Net.CredentialCache.DefaultCredentials
                End If
                Dim userLogon As String = String.Empty
                Dim domain As String = String.Empty
                SplitUserName(UserName, userLogon, domain)
                Return New System.Net.NetworkCredential(userLogon, PasswordBox.Text, domain)
            End Get
        End Property

        ''' <summary>
        ''' The runner opens this dialog with no window of its own, so it is brought to the front.
        ''' </summary>
        Private Sub fnkyy(ByVal sender As Object, ByVal e As EventArgs)
            Activate()
        End Sub

    End Class

End Namespace
