Namespace App.Localization
    Partial Public Class TaskSettingsPage

        ''' <summary>
        ''' The column list and Select All can be changed unless no metadata is imported; Select
        ''' All is offered only while there are columns.
        ''' </summary>
        Private Sub SetControlStatus()
            ColumnsCheckedList.Enabled = Not NoMetadataRadio.Checked
            SelectAllCheckBox.Enabled = Not NoMetadataRadio.Checked AndAlso ColumnsCheckedList.Items.Count > 0
        End Sub
    End Class
End Namespace
