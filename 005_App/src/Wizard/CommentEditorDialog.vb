Imports Pelvera.Office.Application.UI

Namespace Global.Wizard
    ''' <summary>
    ''' Edits a text (a check-in comment) that may hold macros: the list shows the macros and the
    ''' values they stand for, Insert puts the selected one at the caret in the brackets that
    ''' SetMacroFieldParenthesis chose, as [User Name]. With SetValidation(True), OK is refused
    ''' while the text names a macro that is not in the list. UpdatedExpression is the text on OK.
    ''' </summary>
    Public Class CommentEditorDialog
        Inherits Form

        ''' <summary>
        ''' Keys are the macro names that Insert writes and that OK checks the text against, using
        ''' the dictionary's own key comparer; values are only shown in the list.
        ''' </summary>
        Private ReadOnly _macros As Dictionary(Of String, String)
        Private _validate As Boolean
        ''' <summary>
        ''' Both Insert and the OK check use this pair. SetMacroFieldParenthesis changes it only for
        ''' Locale, which sets these same brackets, so any other value keeps the current pair.
        ''' </summary>
        Private _opening As String = "["
        Private _closing As String = "]"
        Private ReadOnly _bannerLabel As New Label()
        Private ReadOnly _textBox As New TextBox()
        Private ReadOnly _macroList As New ListView()
        Private WithEvents _insertButton As New Button()
        Private WithEvents _okButton As New Button()
        Private ReadOnly _cancelButton As New Button()

        Public Sub New(ByVal bannerText As String, ByVal text As String, ByVal macros As Dictionary(Of String, String))
            _macros = macros
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(420, 300)
            _bannerLabel.SetBounds(12, 9, 396, 32)
            _bannerLabel.Text = bannerText
            _textBox.SetBounds(12, 44, 396, 80)
            _textBox.Multiline = True
            _textBox.Text = text
            _macroList.SetBounds(12, 130, 315, 124)
            _macroList.View = View.Details
            _macroList.FullRowSelect = True
            _macroList.MultiSelect = False
            ' The columns start with empty headers so that CreateParameters can name them later by
            ' position 0 and 1, so these two must stay the first columns added.
            _macroList.Columns.Add(String.Empty, 150)
            _macroList.Columns.Add(String.Empty, 160)
            ' One row per macro, in the dictionary's enumeration order. Column 0 holds the key,
            ' which is the text Insert puts in the comment.
            For Each macro As KeyValuePair(Of String, String) In macros
                _macroList.Items.Add(New ListViewItem(New String() {macro.Key, macro.Value}))
            Next
            _insertButton.SetBounds(333, 130, 75, 23)
            _insertButton.Text = "Insert"
            _okButton.SetBounds(252, 265, 75, 23)
            _okButton.Text = "OK"
            _cancelButton.SetBounds(333, 265, 75, 23)
            _cancelButton.Text = "Cancel"
            ' Only Cancel closes the dialog by itself. OK has no DialogResult, so OkButton_Click
            ' can keep the dialog open when validation fails.
            _cancelButton.DialogResult = DialogResult.Cancel
            AcceptButton = _okButton
            CancelButton = _cancelButton
            Controls.AddRange(New Control() {_bannerLabel, _textBox, _macroList, _insertButton, _okButton, _cancelButton})
        End Sub

        Public Sub SetValidation(ByVal validate As Boolean)
            _validate = validate
        End Sub

        ''' <summary>
        ''' The headers of the macro list's two columns: the macro and its value.
        ''' </summary>
        Public Sub CreateParameters(ByVal macroHeader As String, ByVal valueHeader As String)
            _macroList.Columns(0).Text = macroHeader
            _macroList.Columns(1).Text = valueHeader
        End Sub

        Public Sub SetMacroFieldParenthesis(ByVal parenthesis As MacroFieldParenthesis)
            ' Values other than Locale have no case here and leave the brackets as they were.
            Select Case parenthesis
                Case MacroFieldParenthesis.Locale
                    _opening = "["
                    _closing = "]"
            End Select
        End Sub

        Public Function UpdatedExpression() As String
            Return _textBox.Text
        End Function

        ''' <summary>
        ''' The macro names written in the text between the brackets, in order.
        ''' </summary>
        Private Function GetMacroNames(ByVal text As String) As List(Of String)
            Dim names As New List(Of String)
            ' Each name runs from an opening bracket to the next closing bracket after it. For
            ' example, "By [User Name] on [Date]" gives "User Name" and "Date", and "[a[b]" gives
            ' "a[b". An opening bracket with no closing one ends the scan, and "[]" gives an empty
            ' name.
            Dim start As Integer = text.IndexOf(_opening)
            While start >= 0
                Dim finish As Integer = text.IndexOf(_closing, start + _opening.Length)
                If finish < 0 Then Exit While
                names.Add(text.Substring(start + _opening.Length, finish - start - _opening.Length))
                start = text.IndexOf(_opening, finish + _closing.Length)
            End While
            Return names
        End Function

        Private Sub InsertButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _insertButton.Click
            If _macroList.SelectedItems.Count = 0 Then Return
            ' SelectedText replaces the selected text, or inserts at the caret when nothing is
            ' selected. Focus then returns to the text box so typing can go on.
            _textBox.SelectedText = _opening & _macroList.SelectedItems(0).Text & _closing
            _textBox.Focus()
        End Sub

        Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _okButton.Click
            If _validate Then
                ' The check stops at the first name that is not a key. It shows that name in
                ' brackets and returns without setting DialogResult, so the dialog stays open for
                ' editing.
                For Each name As String In GetMacroNames(_textBox.Text)
                    If Not _macros.ContainsKey(name) Then
                        MessageBox.Show(Me, "The text names the macro " & _opening & name & _closing & ", which is not in the list.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return
                    End If
                Next
            End If
            ' Setting DialogResult closes the modal dialog with OK. With validation off, any text
            ' is accepted, including unknown or unclosed macros.
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
