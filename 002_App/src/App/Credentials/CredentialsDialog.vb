' Backs a dialog that chooses the credentials used elsewhere: either the current user's security
' context or a named profile with a password. The Shown handler loads the profile list, picks the
' mode from the preset ProfileName and then sets CanConfigDataModified, so only later edits set
' ChangeState to 1. For a profile that already exists, the dialog puts the text from
' ReadText52434Of34 in the password box and the value from ReadText21536Of46 in its Tag.
' Credentials and the OK handler use that pair to fetch the saved password from ProfileManager
' instead of the box text. OK validates the input, saves the profile if that option is checked,
' and closes with DialogResult.OK.
Imports App.Localization

Namespace App.Credentials
Public Class CredentialsDialog

    ''' <summary>
    ''' Starts at 0 and is set to 1 by user edits made after Shown finishes; nothing in this class
    ''' resets it.
    ''' </summary>
    Public ChangeState As Byte = 0

    ''' <summary>
    ''' Stays False while Shown sets up the controls, so those programmatic changes do not set
    ''' ChangeState.
    ''' </summary>
    Private CanConfigDataModified As Boolean = False

    Public ReadOnly Property ChangeLevel() As Byte
        Get
            Return ChangeState
        End Get
    End Property

    Public Property UseCurrentUserContext() As Boolean
        Get
            Return CurrentUserContextRadio.Checked
        End Get
        Set(ByVal value As Boolean)
            CurrentUserContextRadio.Checked = value
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return ProfileCombo.Text
        End Get
        Set(ByVal value As String)
            ProfileCombo.Text = value
        End Set
    End Property

    Public Property UseSpecifiedCredentials() As Boolean
        Get
            Return UseSpecifiedCredentialsCheck.Checked
        End Get
        Set(ByVal value As Boolean)
            UseSpecifiedCredentialsCheck.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the credential from the current control state each time it is read, so it reflects
    ''' any edits made since the last read.
    ''' </summary>
    Public ReadOnly Property Credentials() As System.Net.ICredentials
        Get
            If UseCurrentUserContext Then
                Return System.Net.CredentialCache.DefaultCredentials
            End If

            Dim domainName As String = String.Empty
            Dim user As String
            Dim userNameTemp As String = String.Empty
            user = PasswordTextBox.Text
            ' Tag still holds ReadText21536Of46 only if the password box has not changed since a
            ' saved profile was selected, because TextChanged clears Tag. In that case the stored
            ' credential is returned and the box text is ignored.
            If String.Compare(CStr(PasswordTextBox.Tag), StringTable.ReadText21536Of46(), _
            StringComparison.InvariantCultureIgnoreCase) = 0 Then
                Return App.Core.ProfileManager.GetNetworkCredential(ProfileCombo.Text)
            End If
            ' Otherwise the profile text is split into a user name and a domain, and user, which
            ' holds the password box text, is passed as the password.
            If Application2.CredentialResolver.GetDomainAndUserName(ProfileCombo.Text, userNameTemp, domainName) Then
                Return New System.Net.NetworkCredential(userNameTemp, user, domainName)
            Else
                ' If the split fails, the failure is logged and the current user context is
                ' returned instead.
                Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText336(), StringTable.EncodedText337(), StringTable.EncodedText338())
                Return System.Net.CredentialCache.DefaultCredentials
            End If

        End Get
    End Property

    ''' <summary>
    ''' The profile and password panel and the help icon are available only while
    ''' UseUserContextRadio is checked.
    ''' </summary>
    Private Sub selectCredentialOptions(ByVal sender As Object, ByVal e As EventArgs) Handles UseUserContextRadio.CheckedChanged

        Dim selection As Boolean = UseUserContextRadio.Checked
        UserCredentialPanel.Enabled = selection
        HelpPictureBox.Visible = selection
        If (CanConfigDataModified = True) Then
            ChangeState = 1
        End If
    End Sub

    Private Sub ProfileBrowseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ProfileBrowseButton.Click
        Dim credentialProfileform As New ProfileManagerForm
        credentialProfileform.ShowDialog(Me)
        ' After the modal profile manager closes, the list is reloaded so it shows the profiles as
        ' they are now.
        credentialProfileform.Dispose()
        populateProfileList()
    End Sub

    Private Sub okButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        If validateCredentialProfileSelection() Then
            If UseCurrentUserContext = False Then
                Dim password As String
                Dim profile As String = ProfileName
                password = PasswordTextBox.Text
                ' If the box still shows the marker text, the real password is read back through
                ' Credentials. This keeps the marker text from being saved as the password.
                If String.Compare(StringTable.ReadText52434Of34(), password, StringComparison.InvariantCultureIgnoreCase) = 0 Then
                    password = CType(Credentials, System.Net.NetworkCredential).Password
                End If
                ' A profile is written only when this box is checked; an existing name is updated
                ' and a new name is added.
                If UseSpecifiedCredentialsCheck.Checked Then
                    If App.Core.ProfileManager.IsProfileExists(profile) Then
                        App.Core.ProfileManager.UpdateProfile(profile, password)
                    Else
                        App.Core.ProfileManager.AddProfile(profile, password)
                    End If
                End If
            End If

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' This only checks anything when a profile must be given. It rejects an empty name, or a name
    ''' whose first '\' or '@' is the first or last character. For example, "CORP\" has '\' at index
    ''' 4, which is length minus 1, so it is rejected; "CORP\ann" passes.
    ''' </summary>
    Private Function validateCredentialProfileSelection() As Boolean
        If UseUserContextRadio.Checked Then
            Dim userNameIndex As Integer
            Dim domainNameIndex As Integer
            Dim enteredProfileName As String = ProfileCombo.Text.Trim()
            domainNameIndex = enteredProfileName.IndexOf("\"c)
            userNameIndex = enteredProfileName.IndexOf("@"c)
            Dim userProfileNameLength As Integer = enteredProfileName.Length - 1
            If String.IsNullOrEmpty(enteredProfileName) Then
                MessageBox.Show(StringTable.ReadText58974Of374(), StringTable.EncodedText334(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Return False
            End If
            If domainNameIndex = 0 OrElse domainNameIndex = userProfileNameLength OrElse userNameIndex = 0 OrElse userNameIndex = userProfileNameLength Then
                MessageBox.Show(StringTable.EncodedText335(), StringTable.ReadText1286Of14(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub cancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CredentialsDialog_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Me.Refresh()
        populateProfileList()
        Dim applicationUserContext As String = String.Concat(System.Environment.UserDomainName, StringTable.TextAt5610Len2(), System.Environment.UserName)
        ' A preset profile that is empty or matches the running account, ignoring case, means the
        ' current user context.
        If String.Compare(applicationUserContext, ProfileName, StringComparison.InvariantCultureIgnoreCase) = 0 Or String.IsNullOrEmpty(ProfileName) Then
            UseCurrentUserContext = True
            UseSpecifiedCredentialsCheck.Checked = False
        Else
            UseUserContextRadio.Checked = True
            If App.Core.ProfileManager.IsProfileExists(ProfileCombo.Text) Then
                populateCredentialProfileCombo(ProfileCombo, ProfileName)
                ' Text must be set before Tag, because the TextChanged this raises clears Tag.
                PasswordTextBox.Text = StringTable.ReadText52434Of34()
                PasswordTextBox.Tag = StringTable.ReadText21536Of46()
            Else
                ProfileCombo.Text = ProfileName
                PasswordTextBox.Focus()
            End If
        End If
        ' From here on, edits count as changes.
        CanConfigDataModified = True
    End Sub

    Private Sub populateCredentialProfileCombo(ByVal profileComboControl As ComboBox, ByVal profileName As String)
        Try
            ' FindStringExact returns -1 when there is no match, and setting SelectedIndex to -1
            ' clears the selection.
            Dim index As Integer = profileComboControl.FindStringExact(profileName)
            If profileComboControl.Items.Count > 0 Then
                profileComboControl.SelectedIndex = index
            End If
        Catch excp As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText333(), StringTable.TextAt22594Len52(), excp.Message)
        End Try
    End Sub

    Private Sub populateProfileList()
        ProfileCombo.Items.Clear()
        ProfileCombo.Items.AddRange(App.Core.ProfileManager.GetProfiles())
    End Sub

    Private Sub ProfileCombo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ProfileCombo.KeyPress
        ' Typing a name makes any shown password invalid. Clearing the box also clears Tag through
        ' TextChanged.
        PasswordTextBox.Text = ""
        If (CanConfigDataModified = True) Then
            ChangeState = 1
        End If
    End Sub

    Private Sub ProfileCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ProfileCombo.SelectedIndexChanged
        Dim credentialKeyName As String = ProfileCombo.Text.Trim()
        If App.Core.ProfileManager.IsProfileExists(credentialKeyName) Then
            populateCredentialProfileCombo(ProfileCombo, credentialKeyName)
            PasswordTextBox.Text = StringTable.ReadText52434Of34()
            PasswordTextBox.Tag = StringTable.ReadText21536Of46()
        End If
        If (CanConfigDataModified = True) Then
            ChangeState = 1
        End If
    End Sub

    Private Sub ProfileCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles ProfileCombo.SelectionChangeCommitted
        ' A new choice from the list drops the old password before SelectedIndexChanged may put in
        ' the marker for a saved profile.
        PasswordTextBox.Text = ""
    End Sub

    Private Sub PasswordTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PasswordTextBox.TextChanged
        ' Any edit ends the use of the saved password, so Credentials falls back to the typed
        ' text.
        PasswordTextBox.Tag = ""
        If (CanConfigDataModified = True) Then
            ChangeState = 1
        End If
    End Sub

    Private Sub HelpPictureBox_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpPictureBox.Click
        ' The help file path is made from a StringTable prefix, the application path and a
        ' StringTable suffix.
        Help.ShowHelp(HelpPictureBox, String.Concat(StringTable.ReadText38592Of28(), App.Core.ActivityLogStore.GetApplicationPath(), StringTable.EncodedText332()))
    End Sub
End Class
End Namespace
