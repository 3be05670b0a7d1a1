Namespace App.Localization
    Partial Public Class LookupSettingsPage

        ''' <summary>
        ''' Drops the outcome of the last row count: the count, its label and the details button
        ''' (which Validate reads as "the last count succeeded").
        ''' </summary>
        Private Sub Result_Clear()
            Recordcount = 0
            Me.CountLabel.Text = ""
            Me.DetailsButton.Enabled = False
        End Sub

        ''' <summary>
        ''' True when the path in the file box names an existing file.
        ''' </summary>
        Private Function FilePresent() As Boolean
            Return IO.File.Exists(Me.FilePathTextBox.Text.Trim())
        End Function
    End Class
End Namespace
