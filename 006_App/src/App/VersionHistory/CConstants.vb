Namespace App.VersionHistory

    ''' <summary>
    ''' Attribute and server-property names of a user profile element, and the log texts of
    ''' UserProfile.
    ''' </summary>
    Friend NotInheritable Class CConstants

        Private Sub New()
        End Sub

        Friend Const XmlAttribute_ServerName As String = "ServerName"
        Friend Const XmlAttribute_LastUpdateDate As String = "LastUpdateDate"
        Friend Const XmlAttribute_UpdatedBy As String = "UpdatedBy"
        Friend Const XmlAttribute_VersionInfo As String = "VersionInfo"
        Friend Const XmlAttribute_SharePointVersion As String = "SharePointVersion"
        Friend Const XmlAttribute_VirtualPath As String = "VirtualPath"

        Friend Const ServerProperty_VirtualPath As String = "VirtualPath"
        Friend Const ServerProperty_AuthenticateServer As String = "AuthenticateServer"
        Friend Const ServerProperty_UrlEncodingServer As String = "UrlEncodingServer"

        ''' <summary>
        ''' A version text that starts with this has it dropped before parsing (R1.2 gives 1.2).
        ''' </summary>
        Friend Const VersionInfoStartR As String = "R"
        ''' <summary>
        ''' Author names that contain this are kept as the server wrote them.
        ''' </summary>
        Friend Const UsernameStringSsecHostName As String = "SSEC"

        Friend Const ErrCtx_Configuration As String = "UserProfile"
        Friend Const LogDetail_ReadConfiguration As String = "Reading the profile element failed."
        Friend Const LogDetail_SetServerProperty As String = "Copying the server properties failed."
        Friend Const LogDetail_ServerProperty_VirtualPathFailure As String = "Reading the VirtualPath server property failed."
        Friend Const LogDetail_ServerProperty_AuthenticateServerFailure As String = "Reading the AuthenticateServer server property failed."
        Friend Const LogDetail_ServerProperty_UrlEncodingServerFailure As String = "Reading the UrlEncodingServer server property failed."
    End Class
End Namespace
