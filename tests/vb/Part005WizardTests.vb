Imports System.Threading
Imports Xunit

''' <summary>
''' Exercises the wizard framework through small subclasses. TestNavigator lists three view names,
''' builds a TestPage for each on demand inside a panel, and records the event arguments of every
''' page change, so tests can check banner text and navigation flags. TestPage counts loads and
''' saves and lets a test switch its validity and cancel support, which is how the navigator's rules
''' for Next, Back, Finish and Cancel are checked. The BusyIndicator tests run an action behind its
''' wait form and press that form's Cancel button from the action's own thread.
''' </summary>
Public Class Part005WizardTests

    Private Class TestPage
        Inherits Wizard.WizardPageBase
        Implements Wizard.NavigationInformation

        ''' <summary>
        ''' Returned by Validate, so a test can make navigation off this page fail.
        ''' </summary>
        Public Valid As Boolean = True
        Public Cancellable As Boolean = True
        Public Saves As Integer
        Public Loads As Integer

        Public Sub New(ByVal name As String)
            MyBase.New(name)
            Title = name & " title"
            Description = name & " text"
        End Sub

        Public Overrides Sub Load()
            Loads += 1
        End Sub

        Public Overrides Function Validate() As Boolean
            Return Valid
        End Function

        ''' <summary>
        ''' The base Save still runs; the second test expects IsDirty to be False after a save.
        ''' </summary>
        Public Overrides Sub Save()
            Saves += 1
            MyBase.Save()
        End Sub

        Public ReadOnly Property SupportsBack As Boolean Implements Wizard.NavigationInformation.SupportsBack
            Get
                ' An empty previous name means the first view, so Back is offered everywhere
                ' except on "one".
                Return Navigator.PreviousViewName <> String.Empty
            End Get
        End Property

        Public ReadOnly Property SupportsCancel As Boolean Implements Wizard.NavigationInformation.SupportsCancel
            Get
                Return Cancellable
            End Get
        End Property

        Public ReadOnly Property SupportsFinish As Boolean Implements Wizard.NavigationInformation.SupportsFinish
            Get
                ' Finish is offered only when no view follows, so only on "three".
                Return Navigator.NextViewName = String.Empty
            End Get
        End Property

        Public ReadOnly Property SupportsNext As Boolean Implements Wizard.NavigationInformation.SupportsNext
            Get
                Return Navigator.NextViewName <> String.Empty
            End Get
        End Property

        ''' <summary>
        ''' False, so Back leaves this page without calling Validate; the second test relies on it.
        ''' </summary>
        Public ReadOnly Property ValidateOnBack As Boolean Implements Wizard.NavigationInformation.ValidateOnBack
            Get
                Return False
            End Get
        End Property
    End Class

    Private Class TestNavigator
        Inherits Wizard.WizardNavigator

        Public Shown As New List(Of String)
        Public LastArgs As Wizard.PageChangedEventArgs

        Public Sub New(ByVal panel As Panel)
            MyBase.New(panel)
            ' Keeps only the latest arguments, so assertions see the page just shown.
            AddHandler CurrentViewChanged, Sub(s, e) LastArgs = e
            ' Lets a second Start go back to "one"; the first test calls Start twice.
            MyBase.AllowRestartFromFirstView(True)
        End Sub

        ''' <summary>
        ''' The order of AddLast is the order of Next: one, two, three.
        ''' </summary>
        Protected Overrides Sub Initialize()
            ViewNames.AddLast("one")
            ViewNames.AddLast("two")
            ViewNames.AddLast("three")
        End Sub

        Protected Overrides Function CreateFormView(ByVal viewName As String) As Wizard.WizardPageBase
            Return New TestPage(viewName)
        End Function

        ''' <summary>
        ''' Gives the page object the navigator made, so tests can change its validity or read its
        ''' counters.
        ''' </summary>
        Public Function Page(ByVal viewName As String) As TestPage
            Return CType(CreatedViews(viewName), TestPage)
        End Function

        Public ReadOnly Property Current As String
            Get
                Return CurrentView.ViewName
            End Get
        End Property
    End Class

    <Fact>
    Public Sub NavigatorGoesNextAndBackOverTheViewNamesAndRestartsFromTheFirst()
        Using panel As New Panel(), navigator As New TestNavigator(panel)
            navigator.Start()
            Assert.Equal("one", navigator.Current)
            Assert.Equal("one title", navigator.LastArgs.BannerTitle)
            Assert.False(navigator.LastArgs.NavigationInfo.SupportsBack)

            ' The literal "Next" and the NextAction constant both move forward, so two calls go
            ' from "one" to "three".
            Assert.True(navigator.Navigate("Next"))
            Assert.True(navigator.Navigate(Wizard.WizardNavigator.NextAction))
            Assert.Equal("three", navigator.Current)
            Assert.Equal("three text", navigator.LastArgs.BannerDescription)
            Assert.False(navigator.LastArgs.NavigationInfo.SupportsNext)
            ' No view follows "three", so Next is refused and the page stays.
            Assert.False(navigator.Navigate("Next"))

            Assert.True(navigator.Navigate("Back"))
            Assert.Equal("two", navigator.Current)
            ' Still 1: going Back to a page that is already loaded does not load it again.
            Assert.Equal(1, navigator.Page("two").Loads)
            Assert.True(navigator.Page("two").Visible)
            Assert.False(navigator.Page("three").Visible)

            ' Marking the page as not loaded makes the next visit call Load again, giving 2.
            navigator.Page("three").SetLoaded(False)
            navigator.Navigate("Next")
            Assert.Equal(2, navigator.Page("three").Loads)

            navigator.Start()
            Assert.Equal("one", navigator.Current)
            ' A restart reuses the pages already made, so the panel keeps one control per view.
            Assert.Equal(3, panel.Controls.Count)
        End Using
    End Sub

    <Fact>
    Public Sub NavigatorKeepsAPageThatFailsValidationAndSavesOnlyDirtyPages()
        Using panel As New Panel(), navigator As New TestNavigator(panel)
            navigator.Start()
            Dim first As TestPage = navigator.Page("one")
            first.Valid = False
            first.IsDirty = True
            ' An invalid page stops Next and is not saved, even though it is dirty.
            Assert.False(navigator.Navigate("Next"))
            Assert.Equal("one", navigator.Current)
            Assert.Equal(0, first.Saves)

            first.Valid = True
            Assert.True(navigator.Navigate("Next"))
            ' Saved once, because it was dirty when it passed validation.
            Assert.Equal(1, first.Saves)
            Assert.False(first.IsDirty)

            ' Back does not validate a page whose ValidateOnBack is False.
            navigator.Page("two").Valid = False
            Assert.True(navigator.Navigate("Back"))
            Assert.True(navigator.Navigate("Next"))
            ' Still 1: the page is no longer dirty, so the second Next does not save it.
            Assert.Equal(1, first.Saves)
        End Using
    End Sub

    <Fact>
    Public Sub FinishNeedsTheLastPageAndCancelFollowsThePage()
        Using panel As New Panel(), navigator As New TestNavigator(panel)
            navigator.Start()
            ' Finish is refused on the first page, and an unknown action such as "Jump" is refused
            ' as well.
            Assert.False(navigator.Navigate("Finish"))
            Assert.False(navigator.Navigate("Jump"))
            navigator.Navigate("Next")
            navigator.Navigate("Next")
            navigator.Page("three").Valid = False
            ' Finish validates the last page first, so an invalid page blocks it.
            Assert.False(navigator.Navigate("Finish"))
            navigator.Page("three").Valid = True
            Assert.True(navigator.Navigate("Finish"))

            ' CanCancel follows the current page's SupportsCancel.
            Assert.True(navigator.CanCancel())
            navigator.Page("three").Cancellable = False
            Assert.False(navigator.CanCancel())
        End Using
    End Sub

    <Fact>
    Public Sub BusyIndicatorRunsTheActionOnABackgroundThreadBehindItsWaitForm()
        Dim indicator As New Wizard.BusyIndicator(True)
        Dim workThread As Integer = -1
        Dim work As Wizard.ActionEventArgs = Nothing
        Dim completed As Wizard.ActionEventArgs = Nothing
        Dim cancelled As Boolean = False
        AddHandler indicator.DoWork,
            Sub(sender, e)
                work = e
                workThread = Thread.CurrentThread.ManagedThreadId
                indicator.UpdateStatus("reading", 150)
                Dim waitForm As Form = CType(indicator.GetStatusControl(), Form)
                ' The wait form belongs to another thread, so its Cancel button is clicked through
                ' Invoke.
                waitForm.Invoke(New MethodInvoker(AddressOf waitForm.CancelButton.PerformClick))
                cancelled = indicator.IsCancelled
            End Sub
        AddHandler indicator.Completed, Sub(sender, e) completed = e
        Using owner As New Form()
            owner.Text = "Owner"
            Application.DoEvents()
            indicator.Start(owner, "load", 7)
        End Using

        ' The asserts run after Start returns, and they expect the action to have run on another
        ' thread.
        Assert.NotEqual(Thread.CurrentThread.ManagedThreadId, workThread)
        Assert.Equal("load", work.ActionName)
        Assert.Equal(7, work.Argument)
        Assert.Equal("Owner", work.FormName)
        Assert.True(cancelled)
        Assert.Same(work, completed)
        ' After completion the wait form is gone, and GetStatusControl returns Nothing.
        Assert.Null(indicator.GetStatusControl())
    End Sub

    <Fact>
    Public Sub BusyIndicatorHandsAnErrorOfTheActionBackToStartAndARefusedCancelStands()
        Dim indicator As New Wizard.BusyIndicator(True)
        ' SetCancel(True) refuses every cancel request, so IsCancelled stays False after the
        ' click.
        AddHandler indicator.CancelRequested, Sub(sender, e) e.SetCancel(True)
        AddHandler indicator.DoWork,
            Sub(sender, e)
                Dim waitForm As Form = CType(indicator.GetStatusControl(), Form)
                waitForm.Invoke(New MethodInvoker(AddressOf waitForm.CancelButton.PerformClick))
                If Not indicator.IsCancelled Then Throw New InvalidOperationException("failed")
            End Sub
        Application.DoEvents()
        ' The action throws because the cancel was refused, and Start passes on the same
        ' exception, here with no owner form.
        Dim thrown As Exception = Record.Exception(Sub() indicator.Start(Nothing, "", Nothing))
        Assert.Equal("failed", thrown.Message)
    End Sub

End Class
