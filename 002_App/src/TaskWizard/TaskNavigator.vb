' Drives a nine-page wizard over a single TaskSettings object and shares wizard-wide state between
' the pages: two SharePoint web connections, a list session and a pending-changes flag. Initialize
' fixes the page order, and CreateFormView builds each page from its name, passing every page the
' same TaskSettings instance, so edits made on one page are seen by the others.
' ITaskSettingsProvider is implemented through private properties that forward to the public
' getters and setters. When a page is left with unsaved edits, OnBeforeDeactiviate clears the
' loaded flag of dependent pages that were already created.
Imports Wizard
Imports Pelvera.SPListM.Updating.Model
Imports Logging
Imports App.Localization
Imports BdcSearch

Namespace TaskWizard
Public Class TaskNavigator
    Inherits WizardNavigator
    Implements ITaskSettingsProvider

    Private _taskSettings As TaskSettings
    Private _credentials As System.Net.ICredentials
    ''' <summary>
    ''' Exposed through the interface as IsEnabled, not under a pending-changes name.
    ''' </summary>
    Private _hasPendingChanges As Boolean
    Private _connection As App.VersionHistory.SharePointWeb
    Private _parentConnection As App.VersionHistory.SharePointWeb
    Private _session As App.VersionHistory.SharePointList

    Public Sub New(ByVal ContainerPanel As Panel, ByVal task As TaskSettings)
        MyBase.New(ContainerPanel)
        MyBase.AllowRestartFromFirstView(True)
        _taskSettings = task
    End Sub

    Public Function GetTaskSettings() As TaskSettings
        Return _taskSettings
    End Function

    Public Sub SetTaskSettings(ByVal value As TaskSettings)
        _taskSettings = value
    End Sub

    Public Function GetConnection() As App.VersionHistory.SharePointWeb
        Return _connection
    End Function

    Public Sub SetConnection(ByVal value As App.VersionHistory.SharePointWeb)
        _connection = value
    End Sub

    Public Function GetParentConnection() As App.VersionHistory.SharePointWeb
        Return _parentConnection
    End Function

    Public Sub SetParentConnection(ByVal value As App.VersionHistory.SharePointWeb)
        _parentConnection = value
    End Sub

    ''' <summary>
    ''' Reads the credentials from the connection's request manager, so SetConnection must be called
    ''' first; while _connection is Nothing this throws a NullReferenceException.
    ''' GetParentCredentials has the same precondition on SetParentConnection.
    ''' </summary>
    Public Function GetCredentials() As System.Net.ICredentials
        Return _connection.RequestManager.Credentials
    End Function

    Public Function GetParentCredentials() As System.Net.ICredentials
        Return _parentConnection.RequestManager.Credentials
    End Function

    Public Function GetHasPendingChanges() As Boolean
        Return _hasPendingChanges
    End Function

    Public Sub SetHasPendingChanges(ByVal value As Boolean)
        _hasPendingChanges = value
    End Sub

    Public Function GetSession() As App.VersionHistory.SharePointList
        Return _session
    End Function

    Public Sub SetSession(ByVal value As App.VersionHistory.SharePointList)
        _session = value
    End Sub

    ''' <summary>
    ''' These interface members are Private, so they are reachable only through an
    ''' ITaskSettingsProvider reference. Settings, SourceCredentials, DestinationCredentials and
    ''' IsEnabled map in turn to the task settings, the connection's credentials, the parent
    ''' connection's credentials and the pending-changes flag.
    ''' </summary>
    Private Property ProviderTaskSettings() As TaskSettings Implements ITaskSettingsProvider.Settings
        Get
            Return GetTaskSettings()
        End Get
        Set(ByVal value As TaskSettings)
            SetTaskSettings(value)
        End Set
    End Property

    Private ReadOnly Property ProviderCredentials() As System.Net.ICredentials Implements ITaskSettingsProvider.SourceCredentials
        Get
            Return GetCredentials()
        End Get
    End Property

    Private ReadOnly Property ProviderParentCredentials() As System.Net.ICredentials Implements ITaskSettingsProvider.DestinationCredentials
        Get
            Return GetParentCredentials()
        End Get
    End Property

    Private Property ProviderHasPendingChanges() As Boolean Implements ITaskSettingsProvider.IsEnabled
        Get
            Return GetHasPendingChanges()
        End Get
        Set(ByVal value As Boolean)
            SetHasPendingChanges(value)
        End Set
    End Property

    ''' <summary>
    ''' The order added here is the page order of the wizard, and CreateFormView must match each of
    ''' these names.
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.ViewNames.AddLast(StringTable.ReadText5914Of14())
        MyBase.ViewNames.AddLast(StringTable.ReadText49222Of38())
        MyBase.ViewNames.AddLast(StringTable.ReadText48244Of64())
        MyBase.ViewNames.AddLast(StringTable.ReadText47404Of46())
        MyBase.ViewNames.AddLast(StringTable.ReadText47134Of48())
        MyBase.ViewNames.AddLast(StringTable.ReadText49942Of28())
        MyBase.ViewNames.AddLast(StringTable.ReadText46184Of38())
        MyBase.ViewNames.AddLast(StringTable.ReadText84Of34())
        MyBase.ViewNames.AddLast(StringTable.TextAt8004Len26())
    End Sub

    ''' <summary>
    ''' Each Case calls StringTable again and compares strings by value. A name matching none of the
    ''' nine cases returns Nothing.
    ''' </summary>
    Protected Overrides Function CreateFormView(ByVal viewName As String) As WizardPageBase
        Dim view As WizardPageBase = Nothing
        Select Case viewName
            Case StringTable.ReadText5914Of14()
                view = New ConnectionView(viewName, Me._taskSettings)
            Case StringTable.ReadText49222Of38()
                view = New LoginView(viewName, Me._taskSettings)
            Case StringTable.ReadText48244Of64()
                view = New LookupSettingsPage(viewName, Me._taskSettings)
            Case StringTable.ReadText47404Of46()
                view = New TaskSettingsPage(viewName, Me._taskSettings)
            Case StringTable.ReadText47134Of48()
                view = New MetadataOptionsPage(viewName, Me._taskSettings)
            Case StringTable.ReadText49942Of28()
                view = New FolderOptionsPage(viewName, Me._taskSettings)
            Case StringTable.ReadText46184Of38()
                view = New CheckInOptionsPage(viewName, Me._taskSettings)
            Case StringTable.ReadText84Of34()
                view = New FinishView(viewName, Me._taskSettings)
            Case StringTable.TextAt8004Len26()
                view = New ScheduleWizardPage(viewName, Me._taskSettings)
        End Select
        Return view
    End Function

    ''' <summary>
    ''' Only the lookup-settings page and the login page have follow-up work. For any other page, or
    ''' when nothing is dirty, the method just resets the flag and calls the base.
    ''' </summary>
    Protected Overrides Sub OnBeforeDeactiviate()
        Try
            If IsDirty Then ' to detect any change because of which he did not press ok button
                Select Case CurrentView.ViewName
                    ' Leaving the lookup-settings page with edits clears the loaded flag of three
                    ' later pages. Pages not yet created are skipped by SetViewVisibility.
                    Case StringTable.ReadText48244Of64()
                        SetViewVisibility(StringTable.ReadText47404Of46(), False)
                        SetViewVisibility(StringTable.ReadText46184Of38(), False)
                        SetViewVisibility(StringTable.ReadText84Of34(), False)
                    ' After login edits, only the schedule page's loaded flag is reset, and only
                    ' if that page has already been created.
                    Case StringTable.ReadText49222Of38()
                        Me.Validate()
                        If MyBase.CreatedViews.ContainsKey(StringTable.TextAt8004Len26()) Then
                            CType(MyBase.CreatedViews(StringTable.TextAt8004Len26()), WizardPageBase).SetLoaded(False)
                        End If
                End Select
            End If
        Catch ex As Exception
            ' Failures are logged with the exception message only and are not rethrown.
            LogManager.GetInstance().WriteToLog(StringTable.ReadText45284Of40(), StringTable.ReadText44690Of38(), ex.Message)
        Finally
            ' The Finally block always clears IsDirty and hands off to the base class, so the page
            ' is left even if the work above failed.
            IsDirty = False
            MyBase.OnBeforeDeactiviate()
        End Try
    End Sub

    Protected Overrides Sub Validate()
        MyBase.Validate()
    End Sub

    Private Sub SetViewVisibility(ByVal viewName As String, ByVal visibility As Boolean)
        If (MyBase.CreatedViews.ContainsKey(viewName)) Then
            CType(MyBase.CreatedViews(viewName), WizardPageBase).SetLoaded(visibility)
        End If
    End Sub

    ''' <summary>
    ''' Does nothing if viewToAdd is already in the order or existingView is not found, so a name is
    ''' never inserted twice.
    ''' </summary>
    Private Sub AddViewAfter(ByVal existingView As String, ByVal viewToAdd As String)
        If (Not MyBase.ViewNames.Contains(viewToAdd)) Then
            Dim existingViewNode As LinkedListNode(Of String) = MyBase.ViewNames.Find(existingView)
            If (Not existingViewNode Is Nothing) Then
                MyBase.ViewNames.AddAfter(existingViewNode, viewToAdd)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the name from the page order and disposes the built page if one exists. The page is
    ''' removed from CreatedViews before Dispose, so the wizard no longer holds a reference to a
    ''' disposed page.
    ''' </summary>
    Private Sub RemoveView(ByVal viewName As String)
        If MyBase.ViewNames.Contains(viewName) Then
            MyBase.ViewNames.Remove(viewName)
        End If

        If MyBase.CreatedViews.ContainsKey(viewName) Then
            Dim viewObject As WizardPageBase = CType(MyBase.CreatedViews(viewName), WizardPageBase)
            MyBase.CreatedViews.Remove(viewName)
            viewObject.Dispose()
        End If
    End Sub
End Class
End Namespace
