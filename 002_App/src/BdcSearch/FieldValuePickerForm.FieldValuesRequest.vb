' Implements IPrepareCollectable for the form. The properties supply the list Guid, URL and view
' query to collect from, with an empty relative URL, an empty view Guid and folder-only collection
' turned off. OnCollect turns each result it receives into one entry of CollectedItems.
Imports App.Localization

Namespace BdcSearch

    Partial Friend Class FieldValuePickerForm
        Inherits System.Windows.Forms.Form

        Partial Private Class FieldValuesRequest
            Implements App.SharePoint.Sync.IPrepareCollectable

            ''' <summary>
            ''' Returns the dictionary itself, so callers see, and can change, the same object that
            ''' OnCollect fills.
            ''' </summary>
            Public ReadOnly Property CollectedItems() As Dictionary(Of String, String)
                Get
                    Return mCollectedItems
                End Get
            End Property

            Public ReadOnly Property RowLimit() As Integer
                Get
                    Return mRowLimit
                End Get
            End Property

            ''' <summary>
            ''' Uses only the first row of the result's items table, keyed by the column named by
            ''' StringTable.EncodedText316 with the value from mValueColumn, and an empty table adds
            ''' nothing. A failed cast, a missing column or a duplicate key throws, and the
            ''' exception is logged rather than rethrown.
            ''' </summary>
            Public Sub OnCollect(ByVal result As App.SharePoint.Sync.CollectResult) Implements App.SharePoint.Sync.IPrepareCollectable.OnCollect
                Dim source As App.SharePoint.Sync.FolderResult
                Dim table As DataTable
                Dim isSuccess As Boolean = False
                Try
                    source = DirectCast(result, App.SharePoint.Sync.FolderResult)
                    table = source.ItemsTable
                    If table.Rows.Count > 0 Then
                        Dim row As DataRow = table.Rows(0)
                        mCollectedItems.Add(row(StringTable.EncodedText316()).ToString(), row(mValueColumn).ToString())
                    End If
                Catch ex As Exception
                    isSuccess = False
                    Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.EncodedText317(), StringTable.ReadText49024Of28(), ex.Message)
                Finally
                End Try
            End Sub

            Public ReadOnly Property CollectFolderOnly() As Boolean Implements App.SharePoint.Sync.IPrepareCollectable.CollectFolderOnly
                Get
                    Return False
                End Get
            End Property

            ''' <summary>
            ''' Only resets mCollectedCount; CollectedItems is not cleared here, so its entries
            ''' persist between collections.
            ''' </summary>
            Public Sub OnPrepareCollect() Implements App.SharePoint.Sync.IPrepareCollectable.OnPrepareCollect
                mCollectedCount = 0
            End Sub

            Public ReadOnly Property RelativeUrl() As String Implements App.SharePoint.Sync.IPrepareCollectable.RelativeUrl
                Get
                    Return String.Empty
                End Get
            End Property

            Public ReadOnly Property ViewGuid() As Guid Implements App.SharePoint.Sync.IPrepareCollectable.ViewGuid
                Get
                    ' A default Guid is all zeros, the same value as Guid.Empty.
                    Dim emptyGuid As Guid
                    Return emptyGuid
                End Get
            End Property

            Public ReadOnly Property ViewQuery() As App.VersionHistory.HistoryOptions Implements App.SharePoint.Sync.IPrepareCollectable.ViewQuery
                Get
                    Return mViewQuery
                End Get
            End Property

            Public ReadOnly Property ListGuid() As Guid Implements App.SharePoint.Sync.IPrepareCollectable.ListGuid
                Get
                    Return mListGuid
                End Get
            End Property

            Public ReadOnly Property Url() As String Implements App.SharePoint.Sync.IPrepareCollectable.Url
                Get
                    Return mUrl
                End Get
            End Property
        End Class

    End Class

End Namespace
