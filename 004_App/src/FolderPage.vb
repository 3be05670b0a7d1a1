' A wizard page that tells the wizard which buttons apply: Cancel is always allowed, and Finish,
' Back and Next depend on whether the navigator names a next or previous view.
Partial Friend Class FolderPage : Inherits Wizard.WizardPageBase
    Implements Wizard.NavigationInformation
    Private pageFlags As Options.OptionFlags

    Friend Sub New(ByVal viewName As String, ByVal flags As Options.OptionFlags)
        MyBase.New(viewName)

        pageFlags = flags
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
    End Sub

    Public ReadOnly Property SupportsCancel As Boolean Implements Wizard.NavigationInformation.SupportsCancel
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property SupportsFinish As Boolean Implements Wizard.NavigationInformation.SupportsFinish
        Get
            ' Finish is offered exactly when Next is not. VB string equality treats Nothing like
            ' an empty string, so an unset name also counts as no next view.
            Return Me.Navigator.NextViewName = String.Empty
        End Get
    End Property

    Public ReadOnly Property SupportsBack As Boolean Implements Wizard.NavigationInformation.SupportsBack
        Get
            ' There is no Back when no previous view is named, as on the first page.
            Return Not (Me.Navigator.PreviousViewName = String.Empty)
        End Get
    End Property

    Public ReadOnly Property SupportsNext As Boolean Implements Wizard.NavigationInformation.SupportsNext
        Get
            Return Not (Me.Navigator.NextViewName = String.Empty)
        End Get
    End Property

    ''' <summary>
    ''' Going back is not marked as needing validation of this page.
    ''' </summary>
    Public ReadOnly Property ValidateOnBack() As Boolean Implements Wizard.NavigationInformation.ValidateOnBack
        Get
            Return False
        End Get
    End Property

End Class
