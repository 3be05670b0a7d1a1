Namespace App.Credentials
    ''' <summary>
    ''' Stores a new profile: an account name (DOMAIN\user) and its password, kept by 007's
    ''' ProfileManager. OK needs a name that is no profile yet and the password typed twice alike.
    ''' </summary>
    Public Class AddProfileDialog
        Inherits Form

        Private ReadOnly _nameBox As New TextBox()
        Private ReadOnly _passwordBox As New TextBox()
        Private ReadOnly _confirmBox As New TextBox()
        Private WithEvents _okButton As New Button()
        Private ReadOnly _cancelButton As New Button()

        Public Sub New()
            Text = "Add Profile"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(322, 150)
            AddRow("User name:", _nameBox, 12)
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
        End Sub

        Private Sub AddRow(ByVal caption As String, ByVal box As TextBox, ByVal top As Integer)
            Dim label As New Label()
            label.SetBounds(12, top + 3, 110, 20)
            label.Text = caption
            box.SetBounds(128, top, 182, 20)
            Controls.AddRange(New Control() {label, box})
        End Sub

        Public ReadOnly Property ProfileName() As String
            Get
                Return _nameBox.Text.Trim()
            End Get
        End Property

        Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _okButton.Click
            If ProfileName.Length = 0 Then
                MessageBox.Show(Me, "Enter the user name of the profile.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf App.Core.ProfileManager.IsProfileExists(ProfileName) Then
                MessageBox.Show(Me, "A profile of this name exists already.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf _passwordBox.Text <> _confirmBox.Text Then
                MessageBox.Show(Me, "The passwords don't match.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf App.Core.ProfileManager.AddProfile(ProfileName, _passwordBox.Text) Then
                DialogResult = DialogResult.OK
            End If
        End Sub
    End Class
End Namespace
