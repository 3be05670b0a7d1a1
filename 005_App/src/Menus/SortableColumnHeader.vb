Namespace Menus
''' <summary>
''' A class that extends System.Windows.Forms.ColumnHeader. This class is used in conjunction with SiteListView.
''' </summary>
Public Class SortableColumnHeader
    Inherits System.Windows.Forms.ColumnHeader

    ''' <summary>
    ''' SortMode picks how ColumnSorter compares values: Unsorted parses dates, and any other mode
    ''' compares numbers or text. The sort direction comes from repeated clicks, not from this
    ''' value.
    ''' </summary>
    Private _sortMode As SortMode = SortMode.Descending

    ''' <summary>
    ''' Instantiates a SortableColumnHeader object.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        MyBase.Text = ""
        MyBase.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ' A parameterless header starts 100 wide with empty text.
        MyBase.Width = 100
        Me._sortMode = SortMode.Descending
    End Sub

    ''' <summary>
    ''' Instantiates a SortableColumnHeader object.
    ''' </summary>
    ''' <param name="text">Specifies the string containing the column header text.</param>
    ''' <param name="width">Specifies the initial width of the column.</param>
    ''' <param name="columnType">Specifies the column type.</param>
    Public Sub New(ByVal text As String, ByVal width As Integer, ByVal columnType As SortMode)
        MyBase.New()
        MyBase.Text = text
        MyBase.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        MyBase.Width = width
        Me._sortMode = columnType
    End Sub

    ''' <summary>
    ''' Gets or sets the column type.
    ''' </summary>
    Public Property SortMode() As SortMode
        Get
            Return Me._sortMode
        End Get
        Set(ByVal Value As SortMode)
            Me._sortMode = Value
        End Set
    End Property

End Class
End Namespace
