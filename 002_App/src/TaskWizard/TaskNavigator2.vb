' Builds a wizard with three starting views and creates each view's page on demand, giving every
' page the same task settings. It also serves pages as an ITaskSettingsProvider: settings, source
' and destination credentials taken from the two SharePoint web contexts, and the linked-sequence
' flag. When the user leaves a view that is marked dirty, OnBeforeDeactiviate may call Validate,
' which grows or shrinks ViewNames according to LinkedSequence. It then marks dependent pages as
' not loaded, and always clears IsDirty afterwards. Views removed from the list also lose any
' created page, which is disposed.
Imports System.Net
Imports Pelvera.SPListM.Updating.Model
Imports App.Localization

Namespace TaskWizard
	''' <summary>
	''' Describes the transfer task navigator
	''' </summary>
	'''<remarks>
	'''inherits WizardNavigator
	'''</remarks>
    Public Class TaskNavigator2
        Inherits Wizard.WizardNavigator
        Implements BdcSearch.ITaskSettingsProvider

#Region "Fields"

        Private _taskSettings As TaskSettings
        Private _sourceCredential As ICredentials
        ''' <summary>
        ''' Read by Validate: True inserts three extra views, False removes them. Changing it alters
        ''' ViewNames only when Validate next runs.
        ''' </summary>
        Private _linkedSequence As Boolean
        ''' <summary>
        ''' The credential properties read through these contexts without a check, so both must be
        ''' assigned before a page asks for credentials.
        ''' </summary>
        Private _sourceContext As App.VersionHistory.SharePointWeb
        Private _targetContext As App.VersionHistory.SharePointWeb
        Private _journal As App.VersionHistory.SharePointList
#End Region

#Region "Initialize"
        ''' <summary>
        ''' Creates a new instance of the TaskNavigator2 class
        ''' </summary>
        ''' <param name="containerPanel">Specify panel which will be used as container panel of the navigator</param>
        ''' <remarks>
        ''' 1. Calls the parent constructor<BR/>
        ''' 2. Assigns values to the passed fields
        ''' </remarks>
        Public Sub New(ByVal containerPanel As System.Windows.Forms.Panel, ByVal ts As TaskSettings)
            MyBase.New(containerPanel)
            MyBase.AllowRestartFromFirstView(True)
            ' Pages get _taskSettings as it stands when CreateFormView builds them.
            _taskSettings = ts
        End Sub

#Region "Properties"

        Public Property TaskSettings() As TaskSettings Implements BdcSearch.ITaskSettingsProvider.Settings
            Get
                Return _taskSettings
            End Get
            Set(ByVal value As TaskSettings)
                _taskSettings = value
            End Set
        End Property

        Public Property SourceContext() As App.VersionHistory.SharePointWeb
            Get
                Return _sourceContext
            End Get
            Set(ByVal value As App.VersionHistory.SharePointWeb)
                _sourceContext = value
            End Set
        End Property

        Public Property TargetContext() As App.VersionHistory.SharePointWeb
            Get
                Return _targetContext
            End Get
            Set(ByVal value As App.VersionHistory.SharePointWeb)
                _targetContext = value
            End Set
        End Property

        Public ReadOnly Property GetSourceCredentials() As ICredentials Implements BdcSearch.ITaskSettingsProvider.SourceCredentials
            Get
                ' Read from the request manager on each access rather than cached.
                Return _sourceContext.RequestManager.Credentials
            End Get
        End Property

        Public ReadOnly Property GetTargetCredentials() As ICredentials Implements BdcSearch.ITaskSettingsProvider.DestinationCredentials
            Get
                Return _targetContext.RequestManager.Credentials
            End Get
        End Property

        Public Property LinkedSequence() As Boolean Implements BdcSearch.ITaskSettingsProvider.IsEnabled
            Get
                Return _linkedSequence
            End Get
            Set(ByVal value As Boolean)
                _linkedSequence = value
            End Set
        End Property

        Public Property Journal() As App.VersionHistory.SharePointList
            Get
                Return _journal
            End Get
            Set(ByVal value As App.VersionHistory.SharePointList)
                _journal = value
            End Set
        End Property

#End Region


#End Region

#Region "Overridden Members"

        ''' <summary>
        ''' Initializes the navigator
        ''' </summary>
        ''' <remarks>
        ''' Adds the view names to the navigation links
        ''' </remarks>
        Protected Overrides Sub Initialize()
            ' These three names set the starting order of the wizard, and CreateFormView must
            ' match each one through the same string table calls.
            ViewNames.AddLast(StringTable.ReadText5914Of14())
            ViewNames.AddLast(StringTable.ReadText43540Of20())
            ViewNames.AddLast(StringTable.TextAt8004Len26())
        End Sub

        ''' <summary>
        ''' Creates the form views for the navigator
        ''' </summary>
        ''' <param name="viewName">Created forms will have the specified name</param>
        ''' <remarks>
        ''' This method will be calls once for each form<BR/>
        ''' Therefore have a 'select' statement.<BR/>
        ''' </remarks>
        Protected Overrides Function CreateFormView(ByVal viewName As String) As Wizard.WizardPageBase

            Dim returnFormView As Wizard.WizardPageBase = Nothing

            ' Cases compare against string table values. Any other name, including those Validate
            ' inserts, falls through, and Nothing is returned.
            Select Case viewName

                Case StringTable.ReadText5914Of14()
                    returnFormView = New ConfigurationPage(viewName, _taskSettings)
                Case StringTable.ReadText43540Of20()
                    returnFormView = New ExecutionPage(viewName, _taskSettings)
                Case StringTable.TextAt8004Len26()
                    returnFormView = New ScheduleWizardPage(viewName, _taskSettings)

            End Select

            Return returnFormView

        End Function

#End Region

#Region "Overridden Protected Members"

        ''' <summary>
        ''' Updates the dependent views before the current view is deactivated
        ''' </summary>
        Protected Overrides Sub OnBeforeDeactiviate()
            Try
                ' Work happens only when the view being left is marked dirty. Finally clears the
                ' flag even after an error, so a failed update is not retried on the next
                ' deactivation.
                If IsDirty Then
                    Select Case CurrentView.ViewName
                        ' Validate runs first so the view list is current. Then the created
                        ' ScheduleWizardPage is marked unloaded, and a created page under the
                        ' other name is refreshed. If that page does not implement
                        ' IRefreshablePage, the cast throws and the Catch logs it.
                        Case StringTable.ReadText43540Of20()
                            Validate()
                            If CreatedViews.ContainsKey(StringTable.TextAt8004Len26()) Then
                                CType(CreatedViews(StringTable.TextAt8004Len26()), Wizard.WizardPageBase).SetLoaded(False)
                            End If
                            If CreatedViews.ContainsKey(StringTable.ReadText43256Of30()) Then
                                CType(CreatedViews(StringTable.ReadText43256Of30()), BdcSearch.IRefreshablePage).RefreshView()
                            End If
                            UpdateView(StringTable.ReadText42852Of30(), False)

                        Case StringTable.ReadText43256Of30()
                            Validate()
                            UpdateView(StringTable.ReadText42852Of30(), False)

                        ' No Validate here, so the view list is not rebuilt; five views are only
                        ' marked unloaded, and each one not yet created is skipped.
                        Case StringTable.ReadText41732Of44()
                            UpdateView(StringTable.ReadText41062Of30(), False)
                            UpdateView(StringTable.ReadText6024Of24(), False)
                            UpdateView(StringTable.ReadText74990Of24(), False)
                            UpdateView(StringTable.ReadText40868Of42(), False)
                            UpdateView(StringTable.ReadText65486Of46(), False)

                    End Select
                End If
            Catch ex As Exception
                ' Only the message is logged; the exception is swallowed and deactivation
                ' continues.
                Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.ReadText45284Of40(), StringTable.ReadText44690Of38(), ex.Message)
            Finally
                Me.IsDirty = False
                ' The base deactivation runs on every path, after IsDirty is cleared.
                MyBase.OnBeforeDeactiviate()
            End Try
        End Sub


        Protected Overrides Sub Validate()
            ' The order of the insertions matters. Suppose the list holds P (ReadText41732Of44)
            ' and Q (ReadText40868Of42). The result is P, then ReadText6024Of24, then
            ' ReadText74990Of24, and later Q, then ReadText65486Of46. The second call finds its
            ' predecessor only because the first added it, so if P is missing neither view is
            ' added.
            If _linkedSequence Then
                InsertViewAfter(StringTable.ReadText41732Of44(), StringTable.ReadText6024Of24())
                InsertViewAfter(StringTable.ReadText6024Of24(), StringTable.ReadText74990Of24())
                InsertViewAfter(StringTable.ReadText40868Of42(), StringTable.ReadText65486Of46())
            Else
                ' Removal also disposes any page already created for these names, so setting the
                ' flag to True later needs new pages.
                RemoveView(StringTable.ReadText6024Of24())
                RemoveView(StringTable.ReadText74990Of24())
                RemoveView(StringTable.ReadText65486Of46())
            End If
            ' The base validation runs after the list has been adjusted.
            MyBase.Validate()
        End Sub

#End Region

#Region "Private Members"

        Private Sub UpdateView(ByVal viewName As String, ByVal value As Boolean)
            ' Views never visited have no page and are ignored.
            If CreatedViews.ContainsKey(viewName) Then
                CType(CreatedViews(viewName), Wizard.WizardPageBase).SetLoaded(value)
            End If
        End Sub

        Private Sub InsertViewAfter(ByVal previousViewName As String, ByVal viewName As String)
            ' Calling Validate again neither duplicates a name nor moves it.
            If Not ViewNames.Contains(viewName) Then
                Dim previousNode As LinkedListNode(Of String) = ViewNames.Find(previousViewName)
                ' If the predecessor is not in the list, the view is not inserted.
                If previousNode IsNot Nothing Then
                    ViewNames.AddAfter(previousNode, viewName)
                End If
            End If
        End Sub

        Private Sub RemoveView(ByVal viewName As String)
            If ViewNames.Contains(viewName) Then
                ViewNames.Remove(viewName)
            End If
            If CreatedViews.ContainsKey(viewName) Then
                Dim page As Wizard.WizardPageBase = CType(CreatedViews(viewName), Wizard.WizardPageBase)
                ' The page leaves the dictionary before it is disposed, so CreatedViews never
                ' holds a disposed page.
                CreatedViews.Remove(viewName)
                page.Dispose()
            End If
        End Sub

#End Region

    End Class
End Namespace
