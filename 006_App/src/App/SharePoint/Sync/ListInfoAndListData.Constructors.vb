Namespace App.SharePoint.Sync

    Partial Public Class ListInfo
        ''' <summary>
        ''' Takes the values in the order the fields are declared; idText must be a GUID.
        ''' </summary>
        Friend Sub New(ByVal title As String, ByVal idText As String, ByVal url As String, ByVal rootFolder As String, ByVal serverTemplate As String, ByVal hidden As Boolean, ByVal itemCount As Integer)
            MyBase.New(0)
            _title = title
            ' Text not in GUID format makes this throw, so the constructor fails and the fields
            ' below are not set.
            _id = New Guid(idText)
            _url = url
            _rootFolder = rootFolder
            _serverTemplate = serverTemplate
            _hidden = hidden
            _itemCount = itemCount
        End Sub
    End Class

    Partial Public Class ListData
        Friend Sub New(ByVal name As String, ByVal idText As String, ByVal isEnabled As Boolean, ByVal isForced As Boolean)
            MyBase.New(0)
            _name = name
            ' As with ListInfo, an idText that is not a GUID throws here, before the two flags are
            ' stored.
            _id = New Guid(idText)
            _isEnabled = isEnabled
            _isForced = isForced
        End Sub
    End Class
End Namespace
