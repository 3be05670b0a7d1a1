Namespace App.Localization
    Partial Friend Class CheckInOptionsPage

        ''' <summary>
        ''' Scrolls the page so that the control of the chosen comment option is in view.
        ''' </summary>
        Private Sub DSCAutoscroll()
            If CustomCommentRadio.Checked Then
                ScrollControlIntoView(CustomCommentTextBox)
            ElseIf ComboCommentRadio.Checked Then
                ScrollControlIntoView(CommentComboBox)
            End If
        End Sub
    End Class
End Namespace
