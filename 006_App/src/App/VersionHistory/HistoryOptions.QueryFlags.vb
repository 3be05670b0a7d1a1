Namespace App.VersionHistory
	Partial Public Class HistoryOptions
		''' <summary>
		''' The browser's list queries also say whether the view's own fields are used, whether
		''' folders are walked and whether paths are returned; the item collector reads the query,
		''' fields and page size above.
		''' </summary>
		Public Property ViewFields() As Boolean
		Public Property RecursiveAll() As Boolean
		Public Property ShowPath() As Boolean
	End Class
End Namespace
