Namespace BdcSearch

    Partial Friend Class FieldValuePickerForm

        Partial Private Class FieldValuesRequest
            ''' <summary>
            ''' The column of a looked-up item that a lookup column shows.
            ''' </summary>
            Private Const ShownColumn As String = "ows_Title"
            Private Const DefaultRowLimit As Integer = 100

            Private ReadOnly mCollectedItems As New Dictionary(Of String, String)
            Private ReadOnly mRowLimit As Integer = DefaultRowLimit
            Private ReadOnly mValueColumn As String = ShownColumn
            Private mCollectedCount As Integer
            Private ReadOnly mViewQuery As New App.VersionHistory.HistoryOptions()
            Private ReadOnly mListGuid As Guid
            Private ReadOnly mUrl As String

            ''' <summary>
            ''' Reads the items of the list that the lookup column looks up, in the column's web.
            ''' The request runs synchronously, so the timeout isn't used.
            ''' </summary>
            Public Sub New(ByVal field As App.VersionHistory.SharePointField, ByVal timeout As Double)
                If Not String.IsNullOrEmpty(field.ListGuid) Then mListGuid = New Guid(field.ListGuid)
                mUrl = field.ParentContext.Context.Url
                mViewQuery.PageSize = mRowLimit
            End Sub
        End Class

    End Class

End Namespace
