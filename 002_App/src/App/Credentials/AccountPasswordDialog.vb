Namespace App.Credentials
    ''' <summary>
    ''' The layout the profile and schedule identity dialogs share: an account name, its password
    ''' typed twice, OK and Cancel. OK hands over to the dialog's own checks in OnOk.
    ''' </summary>
    Public MustInherit Class AccountPasswordDialog
        Inherits Form

        Protected ReadOnly NameBox As New TextBox()
        Protected ReadOnly PasswordBox As New TextBox()
        Protected ReadOnly ConfirmBox As New TextBox()
        ''' <summary>
        ''' WithEvents lets OkButton_Click use Handles. OK has no DialogResult, so the dialog stays
        ''' open until OnOk sets one, as AddProfileDialog does on success.
        ''' </summary>
        Private WithEvents _okButton As New Button()
        Private ReadOnly _cancelButton As New Button()

        Protected Sub New(ByVal title As String, ByVal nameCaption As String)
            Text = title
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ' 322 pixels wide: the boxes (128 + 182) and the Cancel button (235 + 75) both end at
            ' 310, which leaves a 12-pixel right margin matching the left one.
            ClientSize = New Size(322, 150)
            AddRow(nameCaption, NameBox, 12)
            AddRow("Password:", PasswordBox, 42)
            AddRow("Confirm password:", ConfirmBox, 72)
            PasswordBox.UseSystemPasswordChar = True
            ConfirmBox.UseSystemPasswordChar = True
            _okButton.SetBounds(154, 112, 75, 23)
            _okButton.Text = "OK"
            _cancelButton.SetBounds(235, 112, 75, 23)
            _cancelButton.Text = "Cancel"
            ' Clicking Cancel, or pressing Esc through CancelButton, closes the modal dialog with
            ' Cancel without any code in this class.
            _cancelButton.DialogResult = DialogResult.Cancel
            ' Enter presses OK, which runs OnOk.
            AcceptButton = _okButton
            CancelButton = _cancelButton
            Controls.AddRange(New Control() {_okButton, _cancelButton})
        End Sub

        Private Sub AddRow(ByVal caption As String, ByVal box As TextBox, ByVal top As Integer)
            Dim label As New Label()
            ' The label sits 3 pixels below its box's top so their texts line up; the rows are 30
            ' pixels apart (12, 42, 72).
            label.SetBounds(12, top + 3, 110, 20)
            label.Text = caption
            box.SetBounds(128, top, 182, 20)
            Controls.AddRange(New Control() {label, box})
        End Sub

        Protected MustOverride Sub OnOk()

        Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _okButton.Click
            OnOk()
        End Sub
    End Class
End Namespace
