Imports Pelvera.SPListM.Updating.Model

Namespace App.Localization
    ''' <summary>
    ''' The first page of a task: the site and the list or library that the task updates
    ''' (DestinationSite.URL and TargetLibraryUrl).
    ''' </summary>
    Friend Class ConnectionView
        Inherits TaskPage

        Private ReadOnly _siteUrlBox As New TextBox()
        Private ReadOnly _listUrlBox As New TextBox()

        Friend Sub New(ByVal viewName As String, ByVal taskSettings As TaskSettings)
            MyBase.New(viewName, taskSettings)
            Title = "Site and List"
            Description = "Enter the SharePoint site and the list or library that the task updates."
            _siteUrlBox.Width = 480
            _listUrlBox.Width = 480
            AddControl("Site URL:", _siteUrlBox, 12)
            AddControl("List or library URL:", _listUrlBox, 64)
            ' Any edit marks the page dirty, including the text Load writes, so Load clears
            ' IsDirty after filling the boxes.
            AddHandler _siteUrlBox.TextChanged, AddressOf Input_Changed
            AddHandler _listUrlBox.TextChanged, AddressOf Input_Changed
        End Sub

        Private Sub Input_Changed(ByVal sender As Object, ByVal e As EventArgs)
            IsDirty = True
        End Sub

        Public Overrides Sub Load()
            _siteUrlBox.Text = settings.DestinationSite.URL
            _listUrlBox.Text = settings.DestinationSite.TargetLibraryUrl
            IsDirty = False
        End Sub

        Public Overrides Function Validate() As Boolean
            If Not Uri.IsWellFormedUriString(_siteUrlBox.Text.Trim(), UriKind.Absolute) Then
                ShowMessageBox(_siteUrlBox, "Enter the full URL of the site, as http://server/site.", GetApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            ' Only emptiness is checked: a list URL of spaces fails after Trim, and any other text
            ' passes here.
            If _listUrlBox.Text.Trim().Length = 0 Then
                ShowMessageBox(_listUrlBox, "Enter the URL of the list or library.", GetApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            Return True
        End Function

        Public Overrides Sub Save()
            ' Stores the same trimmed text that Validate checked, then flags the navigator before
            ' the base save.
            settings.DestinationSite.URL = _siteUrlBox.Text.Trim()
            settings.DestinationSite.TargetLibraryUrl = _listUrlBox.Text.Trim()
            Navigator.IsDirty = True
            MyBase.Save()
        End Sub
    End Class
End Namespace
