Namespace Global.Wizard
    ''' <summary>
    ''' One page of a wizard. The navigator builds it once (CreateFormView), sets its Navigator and
    ''' calls Initialize; it calls Load before the page is shown for the first time and again after
    ''' SetLoaded(False); on leaving forward it calls Validate and, when the page is dirty, Save.
    ''' Title and Description fill the banner of the wizard form.
    ''' </summary>
    Public Class WizardPageBase
        Inherits UserControl

        Private ReadOnly _viewName As String
        Private _navigator As WizardNavigator
        Private _isDirty As Boolean
        Private _isLoaded As Boolean
        Private _title As String = String.Empty
        Private _description As String = String.Empty

        Public Sub New()
            Me.New(String.Empty)
        End Sub

        Public Sub New(ByVal viewName As String)
            _viewName = viewName
        End Sub

        Public ReadOnly Property ViewName() As String
            Get
                Return _viewName
            End Get
        End Property

        Public Property Navigator() As WizardNavigator
            Get
                Return _navigator
            End Get
            Friend Set(ByVal value As WizardNavigator)
                _navigator = value
            End Set
        End Property

        ''' <summary>
        ''' Set by the page when the user changes something; the navigator then saves the page
        ''' when it is left forward, and Save clears it.
        ''' </summary>
        Public Property IsDirty() As Boolean
            Get
                Return _isDirty
            End Get
            Set(ByVal value As Boolean)
                _isDirty = value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return _title
            End Get
            Set(ByVal value As String)
                _title = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property

        Friend ReadOnly Property IsLoaded() As Boolean
            Get
                Return _isLoaded
            End Get
        End Property

        ''' <summary>
        ''' False makes the navigator load the page again the next time it is shown, after a
        ''' page before it changed what this one shows.
        ''' </summary>
        Public Sub SetLoaded(ByVal loaded As Boolean)
            _isLoaded = loaded
        End Sub

        Public Overridable Sub Initialize()
        End Sub

        Public Overridable Shadows Sub Load()
        End Sub

        Public Overridable Sub Save()
            IsDirty = False
        End Sub

        Public Overridable Shadows Function Validate() As Boolean
            Return True
        End Function

        Protected Function ShowMessageBox(ByVal owner As Control, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons, icon)
        End Function

        Protected Function GetApplicationTitle() As String
            Return Global.Logging.LogManager.GetInstance().ProductName
        End Function

        Protected Function GetControlText(ByVal control As Control) As String
            Return control.Text
        End Function

        ''' <summary>
        ''' Tells the user with a beep that the input just checked was refused.
        ''' </summary>
        Protected Sub SignalInvalidInput()
            Beep()
        End Sub
    End Class
End Namespace
