Namespace Global.Wizard
    ''' <summary>
    ''' Raised with WizardNavigator.CurrentViewChanged: the banner of the page now shown and its
    ''' navigation information (Nothing when the page has none, so that only Cancel stays on).
    ''' </summary>
    Public Class PageChangedEventArgs
        Inherits EventArgs

        Private ReadOnly _bannerTitle As String
        Private ReadOnly _bannerDescription As String
        Private ReadOnly _navigationInfo As NavigationInformation

        Public Sub New(ByVal bannerTitle As String, ByVal bannerDescription As String, ByVal navigationInfo As NavigationInformation)
            _bannerTitle = bannerTitle
            _bannerDescription = bannerDescription
            _navigationInfo = navigationInfo
        End Sub

        Public ReadOnly Property BannerTitle() As String
            Get
                Return _bannerTitle
            End Get
        End Property

        Public ReadOnly Property BannerDescription() As String
            Get
                Return _bannerDescription
            End Get
        End Property

        Public ReadOnly Property NavigationInfo() As NavigationInformation
            Get
                Return _navigationInfo
            End Get
        End Property
    End Class
End Namespace
