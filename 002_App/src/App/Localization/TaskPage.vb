Imports Pelvera.SPListM.Updating.Model

Namespace App.Localization
    ''' <summary>
    ''' A wizard page of the task (ConnectionView, LoginView, ConfigurationPage, ExecutionPage):
    ''' Back when a page is before it, Next when one follows, Finish on the last page.
    ''' </summary>
    Friend MustInherit Class TaskPage
        Inherits Wizard.WizardPageBase
        Implements Wizard.NavigationInformation

        Protected ReadOnly settings As TaskSettings

        Protected Sub New(ByVal viewName As String, ByVal taskSettings As TaskSettings)
            MyBase.New(viewName)
            settings = taskSettings
        End Sub

        ''' <summary>
        ''' Adds a caption with a control below it at the given height.
        ''' </summary>
        Protected Sub AddControl(ByVal caption As String, ByVal control As Control, ByVal top As Integer)
            Dim label As New Label()
            label.SetBounds(12, top, 480, 18)
            label.Text = caption
            control.Location = New Point(12, top + 20)
            Controls.AddRange(New Control() {label, control})
        End Sub

        Public ReadOnly Property SupportsBack() As Boolean Implements Wizard.NavigationInformation.SupportsBack
            Get
                Return Navigator.PreviousViewName <> String.Empty
            End Get
        End Property

        Public ReadOnly Property SupportsCancel() As Boolean Implements Wizard.NavigationInformation.SupportsCancel
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property SupportsFinish() As Boolean Implements Wizard.NavigationInformation.SupportsFinish
            Get
                Return Navigator.NextViewName = String.Empty
            End Get
        End Property

        Public ReadOnly Property SupportsNext() As Boolean Implements Wizard.NavigationInformation.SupportsNext
            Get
                Return Navigator.NextViewName <> String.Empty
            End Get
        End Property

        Public ReadOnly Property ValidateOnBack() As Boolean Implements Wizard.NavigationInformation.ValidateOnBack
            Get
                Return False
            End Get
        End Property
    End Class
End Namespace
