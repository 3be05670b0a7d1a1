''' <summary>
''' Settings of the wizard's SharePoint sessions: GetConnectionOptions is the service name that
''' 006's SharePointRequestClient sends to the product's definition service, the slot 005 fills
''' with its hidden au.oz(); none is known here, so none is sent.
''' </summary>
Friend NotInheritable Class AppSettings
    Friend Shared Function GetConnectionOptions() As String
        Return Nothing
    End Function
End Class
