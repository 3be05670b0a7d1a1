Namespace Global.Wizard
    ''' <summary>
    ''' Leads through the pages of a wizard inside a panel of its form. A subclass names the pages
    ''' in order in Initialize (ViewNames) and builds each one on first use in CreateFormView; the
    ''' built pages stay in CreatedViews. The form calls Start, Navigate with NextAction, BackAction
    ''' or FinishAction, and CanCancel, and sets its banner and buttons in CurrentViewChanged.
    ''' </summary>
    Public MustInherit Class WizardNavigator
        Implements IDisposable

        Public Const NextAction As String = "Next"
        Public Const BackAction As String = "Back"
        Public Const FinishAction As String = "Finish"

        Private ReadOnly _containerPanel As Panel
        Private ReadOnly _viewNames As New LinkedList(Of String)
        Private ReadOnly _createdViews As New Dictionary(Of String, WizardPageBase)
        Private _currentView As WizardPageBase
        Private _restartFromFirstView As Boolean
        Private _initialized As Boolean
        Private _isDirty As Boolean

        Public Event CurrentViewChanged(ByVal sender As Object, ByVal e As PageChangedEventArgs)

        Public Sub New(ByVal containerPanel As Panel)
            _containerPanel = containerPanel
        End Sub

        ''' <summary>
        ''' The page order; a subclass may insert or remove names while the wizard runs.
        ''' </summary>
        Protected ReadOnly Property ViewNames() As LinkedList(Of String)
            Get
                Return _viewNames
            End Get
        End Property

        ''' <summary>
        ''' The pages built so far, by view name.
        ''' </summary>
        Protected ReadOnly Property CreatedViews() As Dictionary(Of String, WizardPageBase)
            Get
                Return _createdViews
            End Get
        End Property

        Protected ReadOnly Property CurrentView() As WizardPageBase
            Get
                Return _currentView
            End Get
        End Property

        ''' <summary>
        ''' Set by pages when they save a change that other pages depend on; a subclass reads and
        ''' clears it in OnBeforeDeactiviate.
        ''' </summary>
        Public Property IsDirty() As Boolean
            Get
                Return _isDirty
            End Get
            Set(ByVal value As Boolean)
                _isDirty = value
            End Set
        End Property

        ''' <summary>
        ''' The name after the current page in ViewNames, or String.Empty on the last page.
        ''' </summary>
        Public ReadOnly Property NextViewName() As String
            Get
                Dim node As LinkedListNode(Of String) = CurrentNode()
                If node Is Nothing OrElse node.Next Is Nothing Then Return String.Empty
                Return node.Next.Value
            End Get
        End Property

        Public ReadOnly Property PreviousViewName() As String
            Get
                Dim node As LinkedListNode(Of String) = CurrentNode()
                If node Is Nothing OrElse node.Previous Is Nothing Then Return String.Empty
                Return node.Previous.Value
            End Get
        End Property

        ''' <summary>
        ''' True lets Start go back to the first page when a page is already shown.
        ''' </summary>
        Protected Sub AllowRestartFromFirstView(ByVal allow As Boolean)
            _restartFromFirstView = allow
        End Sub

        Protected MustOverride Sub Initialize()

        Protected MustOverride Function CreateFormView(ByVal viewName As String) As WizardPageBase

        ''' <summary>
        ''' Called each time the current page is left, after it was validated and saved.
        ''' </summary>
        Protected Overridable Sub OnBeforeDeactiviate()
        End Sub

        ''' <summary>
        ''' Called by a subclass after it changed ViewNames: the form's buttons are set again for
        ''' the current page.
        ''' </summary>
        Protected Overridable Sub Validate()
            SendInvalidateRequest(_currentView)
        End Sub

        ''' <summary>
        ''' Shows the first page; a second Start shows the first page again only when a restart
        ''' from the first view is allowed, and otherwise the current one.
        ''' </summary>
        Public Sub Start()
            If Not _initialized Then
                _initialized = True
                Initialize()
            End If
            If _currentView IsNot Nothing AndAlso Not _restartFromFirstView Then
                SendInvalidateRequest(_currentView)
            ElseIf _viewNames.Count > 0 Then
                ShowView(_viewNames.First.Value)
            End If
        End Sub

        ''' <summary>
        ''' Runs NextAction, BackAction or FinishAction and returns True when it was done. The page
        ''' is left forward, and by Back only when its ValidateOnBack says so, only if Validate
        ''' passes; FinishAction needs SupportsFinish. Any other action does nothing.
        ''' </summary>
        Public Function Navigate(ByVal action As String) As Boolean
            If _currentView Is Nothing Then Return False
            Dim info As NavigationInformation = TryCast(_currentView, NavigationInformation)
            If String.Equals(action, NextAction, StringComparison.OrdinalIgnoreCase) Then
                If Not LeaveCurrentView(True) OrElse NextViewName.Length = 0 Then Return False
                ShowView(NextViewName)
                Return True
            ElseIf String.Equals(action, BackAction, StringComparison.OrdinalIgnoreCase) Then
                If Not LeaveCurrentView(info IsNot Nothing AndAlso info.ValidateOnBack) OrElse PreviousViewName.Length = 0 Then Return False
                ShowView(PreviousViewName)
                Return True
            ElseIf String.Equals(action, FinishAction, StringComparison.OrdinalIgnoreCase) Then
                If info IsNot Nothing AndAlso Not info.SupportsFinish Then Return False
                Return LeaveCurrentView(True)
            End If
            Return False
        End Function

        Public Function CanCancel() As Boolean
            Dim info As NavigationInformation = TryCast(_currentView, NavigationInformation)
            Return info Is Nothing OrElse info.SupportsCancel
        End Function

        ''' <summary>
        ''' Raises CurrentViewChanged for the page again, after its Supports... values changed.
        ''' </summary>
        Public Sub SendInvalidateRequest(ByVal view As WizardPageBase)
            If view Is Nothing Then
                RaiseEvent CurrentViewChanged(Me, New PageChangedEventArgs(String.Empty, String.Empty, Nothing))
            Else
                RaiseEvent CurrentViewChanged(Me, New PageChangedEventArgs(view.Title, view.Description, TryCast(view, NavigationInformation)))
            End If
        End Sub

        Private Function CurrentNode() As LinkedListNode(Of String)
            If _currentView Is Nothing Then Return Nothing
            Return _viewNames.Find(_currentView.ViewName)
        End Function

        Private Function LeaveCurrentView(ByVal validatePage As Boolean) As Boolean
            If validatePage Then
                If Not _currentView.Validate() Then Return False
                If _currentView.IsDirty Then _currentView.Save()
            End If
            OnBeforeDeactiviate()
            Return True
        End Function

        ''' <summary>
        ''' Builds the page on first use; a name that CreateFormView does not know leaves the
        ''' current page in place and the form with only Cancel.
        ''' </summary>
        Private Sub ShowView(ByVal viewName As String)
            Dim view As WizardPageBase = Nothing
            If Not _createdViews.TryGetValue(viewName, view) Then
                view = CreateFormView(viewName)
                If view Is Nothing Then
                    SendInvalidateRequest(Nothing)
                    Return
                End If
                view.Navigator = Me
                view.Dock = DockStyle.Fill
                view.Visible = False
                _containerPanel.Controls.Add(view)
                _createdViews.Add(viewName, view)
                view.Initialize()
            End If
            If Not view.IsLoaded Then
                view.Load()
                view.SetLoaded(True)
            End If
            If _currentView IsNot Nothing AndAlso _currentView IsNot view Then
                _currentView.Visible = False
            End If
            _currentView = view
            view.Visible = True
            view.BringToFront()
            SendInvalidateRequest(view)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each view As WizardPageBase In _createdViews.Values
                view.Dispose()
            Next
            _createdViews.Clear()
            _currentView = Nothing
        End Sub
    End Class
End Namespace
