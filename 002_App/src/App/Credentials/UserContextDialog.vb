Imports App.Localization

Namespace App.Credentials
Partial Public Class UserContextDialog : Implements IContextDialog
#Region " Property Implementations for IContextDialog "

    ''' <summary>
    ''' This property gets or sets the use current user context
    ''' </summary>
    ''' <exclude />
    Public Property UseCurrentUserContext() As Boolean Implements IContextDialog.UseCurrentUserContext
        Get
            Return CurrentUserContextRadio.Checked
        End Get
        Set(ByVal Value As Boolean)
            CurrentUserContextRadio.Checked = Value
        End Set
    End Property

    ''' <summary>
    ''' This property gets or sets the user name
    ''' </summary>
    ''' <exclude />
    Public Property UserName() As String Implements IContextDialog.UserName
        Get
            ' This is the combo text, so it may be a typed name that is not in the list.
            Return ProfileListCombo.Text
        End Get
        Set(ByVal Value As String)
            ProfileListCombo.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' This property gets or sets the StoreCurrentUserCredential property
    ''' </summary>
    ''' <exclude />
    Public Property StoreCurrentUserCredential() As Boolean Implements IContextDialog.StoreCurrentUserCredential
        Get
            Return RememberMeCheck.Checked
        End Get
        Set(ByVal Value As Boolean)
            RememberMeCheck.Checked = Value
        End Set
    End Property

#End Region

#Region "Event Declarations"

    ''' <summary>
    ''' This event handler enable or disable the 
    ''' control based on the radiobutton checked 
    ''' property
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToggleContext(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseUserContextRadio.CheckedChanged

        ' Both radios sit in DetailPanel and so exclude each other. This single handler therefore
        ' runs whenever either one changes.
        Dim enabled As Boolean = UseUserContextRadio.Checked
        UserNameLabel.Enabled = enabled
        PasswordLabel.Enabled = enabled
        ExampleLabel.Enabled = enabled
        ProfileListCombo.Enabled = enabled
        PasswordTextBox.Enabled = enabled
        RememberMeCheck.Enabled = enabled
        ProfileBrowseButton.Enabled = enabled
    End Sub

    ''' <summary>
    ''' This event handler displays the dialog box
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProfileBrowseButton.Click
        Dim profileDialog As ProfileManagerForm
        profileDialog = New ProfileManagerForm
        profileDialog.ShowDialog(Me)
        profileDialog.Dispose()
        ' Rebinds after the manager closes, whatever its result, so profiles added or removed
        ' there appear in the list.
        BindProfile()
    End Sub

    ''' <summary>
    ''' This function checks the validation for radiobutton 
    ''' selection of UserProfile radiobutton
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidateSelection() As Boolean

        ' When the current login is chosen, the name is never checked and the function returns
        ' True.
        If UseUserContextRadio.Checked Then
            Dim startBackSlash As Integer
            Dim startAt As Integer
            Dim lastChar As Integer
            Dim profileName As String

            ' Trimmed first so surrounding spaces cannot hide a leading or trailing separator, and
            ' a name of only spaces counts as empty.
            profileName = ProfileListCombo.Text.Trim

            startBackSlash = profileName.IndexOf("\"c)
            startAt = profileName.IndexOf("@"c)
            ' For a name with no "\" or "@", IndexOf gives -1, which never equals 0 or lastChar,
            ' so such names pass. An empty name would also give lastChar -1, so the empty check
            ' must stay ahead of this test.
            lastChar = profileName.Length - 1

            If String.IsNullOrEmpty(profileName) Then

                MessageBox.Show(StringTable.ReadText58974Of374(), _
                "User Identity", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)

                Return False

            Else

                ' Rejects a backslash or "@" as the first or last character, e.g. "\bob" (index 0)
                ' or "server\" (index 6 = lastChar 6). "server\bob" passes with index 6 against
                ' lastChar 9. Only the first occurrence of each character is checked.
                If startBackSlash = 0 OrElse startBackSlash = lastChar _
                    OrElse startAt = 0 OrElse startAt = lastChar Then

                    MessageBox.Show(StringTable.EncodedText335(), _
                                    StringTable.ReadText1286Of14(), _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Return False

                End If

            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' This event handler handles the click event of buttons
    ''' </summary>
    ''' <remarks>This sets the dialog box result property to cancel </remarks>
    Private Sub OnCancel(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' This function finds the string in combo box
    ''' </summary>
    ''' <param name="combo"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Private Sub FindString(ByVal combo As ComboBox, ByVal value As String)
        Try
            Dim index As Integer = combo.FindStringExact(value)
            ' FindStringExact gives -1 when there is no match, which clears the selection.
            If combo.Items.Count > 0 Then
                combo.SelectedIndex = index
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText333(), StringTable.TextAt22594Len52(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Bind the Profile to Dropdown
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BindProfile()
        ProfileListCombo.Items.Clear()
        ProfileListCombo.Items.AddRange(CType(App.Core.ProfileManager.GetProfiles(), Object()))
    End Sub

    ''' <summary>
    ''' This event handler handles the KeyPress event for a combobox and clears the password textbox.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub profileListCombo_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles ProfileListCombo.KeyPress
        ' Typing in the profile box discards the password, and through TextChanged its Tag as
        ' well.
        PasswordTextBox.Text = ""
    End Sub

    ''' <summary>
    ''' This event handler handles the SelectedIndexChanged event for a combobox and set the values.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub profileListCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ProfileListCombo.SelectedIndexChanged
        FindString(ProfileListCombo, ProfileListCombo.Text)
        ' Text is set before Tag because setting Text raises TextChanged, which clears Tag. In the
        ' other order the Tag value would be wiped at once.
        PasswordTextBox.Text = StringTable.ReadText52434Of34()
        PasswordTextBox.Tag = StringTable.ReadText21536Of46()
    End Sub

    ''' <summary>
    ''' This event handler changes the password value to null when the combobox value is changed.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub profileListCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles ProfileListCombo.SelectionChangeCommitted
        ' Setting Text here also clears Tag through txtPassword_TextChanged.
        PasswordTextBox.Text = ""
    End Sub

    ''' <summary>
    ''' This event handler changes the password value to null when the Password textbox value is changed.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PasswordTextBox.TextChanged
        ' Any change to the password text clears Tag, so Tag stays non-empty only while the text
        ' set on selection is untouched.
        PasswordTextBox.Tag = ""
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the form
    ''' </summary>
    ''' <exclude />
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler Me.Shown, AddressOf OnFormload
        ' cmdOK has no DialogResult in the designer, so closing with OK is left to OnOK.
        AddHandler cmdOK.Click, AddressOf OnOK
    End Sub

    ''' <summary>
    ''' This constructor sets the visibility of the chkRememberMe based on the flag value.
    ''' </summary>
    ''' <param name="flag"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal flag As Boolean)

        Me.New()
        ' A hidden check box still reports its Checked value through StoreCurrentUserCredential.
        RememberMeCheck.Visible = flag

        If Not flag Then
            Me.Size = New Point(370, 301)
        End If

    End Sub

#End Region

End Class
End Namespace
