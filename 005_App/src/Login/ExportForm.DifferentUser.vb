Namespace Login
Partial Class ExportForm

    ''' <summary>
    ''' Asks for another account; the next load or export signs in with it.
    ''' </summary>
    Private Sub DifferentUserMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Using login As New LoginForm()
            If login.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                credentials = login.Credentials
            End If
        End Using
    End Sub

End Class
End Namespace
