Namespace Menus
''' <summary>
''' Provides data for the SiteListView.SelectionHandler.
''' </summary>
Public Class SelectedSitesEventArgs
    Inherits System.EventArgs

    Friend _selectedSites As New System.Collections.ArrayList

    ''' <summary>
    ''' Sets the collection of selected sites.
    ''' </summary>
    Public WriteOnly Property Sites() As ArrayList
        Set(ByVal value As ArrayList)
            ' The list is copied shallowly, so later changes to the caller's list do not affect
            ' the event. Setting Nothing throws.
            Me._selectedSites = CType(value.Clone, ArrayList)
        End Set
    End Property

End Class

End Namespace
