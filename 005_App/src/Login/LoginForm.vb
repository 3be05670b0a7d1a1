' Dialog that takes either the current-user choice or an explicit user name and password. OK
' closes it with DialogResult.OK only after the user name check passes, and Cancel closes it with
' DialogResult.Cancel. SplitUserName separates a domain prefix from the logon name for callers.
Namespace Login

    Partial Public Class LoginForm
        Implements ICredentialProvider

        Public Sub New()
            MyBase.New()
            InitializeComponent()
            ' fnkyy runs each time the Shown event fires.
            AddHandler Shown, AddressOf fnkyy
        End Sub

        Public Property UseCurrentUserContext() As Boolean
            Get
                Return CurrentUserRadio.Checked
            End Get

            Set(ByVal value As Boolean)
                CurrentUserRadio.Checked = value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return UserNameBox.Text
            End Get

            Set(ByVal value As String)
                UserNameBox.Text = value
            End Set
        End Property

        Private Sub OptCustomUserContext_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UseSpecifiedUserRadio.CheckedChanged
            ' The name and password controls can be used only while the specified-user option is
            ' selected.
            Dim enabled = UseSpecifiedUserRadio.Checked
            UserNameLabel.Enabled = enabled
            PasswordLabel.Enabled = enabled
            ExampleLabel.Enabled = enabled
            UserNameBox.Enabled = enabled
            PasswordBox.Enabled = enabled
        End Sub

        Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
            ' When validation fails, the dialog stays open and DialogResult keeps its earlier
            ' value.
            If (Validation_Required()) Then
                DialogResult = DialogResult.OK
                Close()
            End If
        End Sub

        ''' <summary>
        ''' Checks the name only for the specified-user option. Empty text is rejected, and so is a
        ''' backslash or at-sign as the first or last character: "\bob" and "bob@" fail, while
        ''' "corp\bob" and "bob@corp" pass. The empty test must run first, because for empty text
        ''' lastIndex is -1 and would equal the -1 that IndexOf returns for an absent character.
        ''' </summary>
        Private Function Validation_Required() As Boolean
            'Check whether the user name has been entered
            ' - domain only
            ' - name only 
            'Domain\Name
            'Name@Domain

            Dim atIndex As Integer
            Dim slashIndex As Integer

            If (UseSpecifiedUserRadio.Checked) Then

                Dim userText = UserNameBox.Text.Trim()
                slashIndex = userText.IndexOf(Chr(92))
                atIndex = userText.IndexOf(Chr(64))
                Dim lastIndex = userText.Length - 1


                'Check for null value 
                If (String.IsNullOrEmpty(userText)) Then
                    MessageBox.Show(Strings.ug(), Strings.uh(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False

                ElseIf (slashIndex = 0 OrElse slashIndex = lastIndex OrElse atIndex = 0 OrElse atIndex = lastIndex) Then
                    MessageBox.Show(Strings.ui(), Strings.uj(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If

            Return True
        End Function

        Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
            DialogResult = DialogResult.Cancel
            Close()
        End Sub

        ''' <summary>
        ''' Splits at the first backslash when it is past position 0 and the name does not end with
        ''' Strings.qn(); " corp\bob " gives domain "corp" and logon "bob". Otherwise domain is
        ''' empty and the whole trimmed name becomes the logon. A Nothing name makes Trim throw, so
        ''' the error is logged, False is returned and the ByRef outputs are left unchanged.
        ''' </summary>
        Public Function SplitUserName(ByVal userName As String, ByRef userLogon As String, ByRef domain As String) As Boolean

            Dim succeeded = True
            Dim slashIndex = -1
            Try
                'in case of invalid user name clear out the spaces if any.
                userName = userName.Trim()

                'try searching for backslash.
                slashIndex = userName.IndexOf(Chr(92))


                If slashIndex > 0 And userName.EndsWith(Strings.qn()) = False Then
                    'user has entered domain then store domain for later processing
                    domain = userName.Substring(0, slashIndex)
                    userLogon = userName.Substring(slashIndex + 1)
                Else
                    'there is no backslash found or  this may be only the user name.
                    domain = String.Empty
                    userLogon = userName
                End If
            Catch ex As Exception
                'in case of any exception inform main module as false.
                succeeded = False
                Global.Logging.LogManager.GetInstance().WriteToLog(Strings.ue(), Strings.uf(), ex.Message)
            End Try
            Return succeeded

        End Function
    End Class

End Namespace
