' Describes an object that holds task settings, separate source and destination credentials and an
' enabled flag, and extends the inherited connection information.
Namespace BdcSearch

    Public Interface ITaskSettingsProvider
        Inherits Wizard.ConnectionInfo

        Property Settings() As Global.Pelvera.SPListM.Updating.Model.TaskSettings

        ReadOnly Property SourceCredentials() As Global.System.Net.ICredentials

        ReadOnly Property DestinationCredentials() As Global.System.Net.ICredentials

        Property IsEnabled() As Boolean

    End Interface

End Namespace
