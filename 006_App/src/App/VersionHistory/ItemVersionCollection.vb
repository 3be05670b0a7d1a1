' Gathers the version entries of one remote document's list item and rewrites their field values
' into display form. OnCollect receives each collected XML node and appends an UpdateInfo for
' every node whose type attribute is present and lacks the excluded prefix, so InnerList holds the
' version items in callback order. Each Friend pass walks the list's fields and rewrites two kinds
' of tables in place: the parent's Metadata table and each version item's Attributes table, both
' keyed by the encoded internal field name. The history passes fetch a version collection from the
' web's request collector, load it into a FieldVersionDataTable through FillVersionTable, and read
' rows back with one of the two FindVersion overloads. Failures are logged and swallowed per field
' and per item, so one bad value does not stop a pass, and the version-item loops do nothing until
' OnCollect has filled InnerList.
Imports System.Xml
Imports System.Globalization

Imports App.Resources
Imports App.SharePoint.Sync
Imports Logging

Imports Pelvera.Office.SharePoint.Remoting.Schema.ItemHistory
Imports App.Text

Namespace App.VersionHistory
    ''' <summary>
    ''' Holds the UpdateInfo version entries of a single RemoteDocument, and answers the
    ''' IItemCollection properties by reading through to that owner on every call instead of
    ''' caching.
    ''' </summary>
    Public Class ItemVersionCollection
        Inherits CollectionBase
        Implements IItemCollection, IDisposable

#Region "Variables"
        ''' <summary>
        ''' Contains the parent object
        ''' </summary>
        Private _parent As RemoteDocument

        ''' <summary>
        ''' Property to get the Guid of the list
        ''' </summary>
        Public ReadOnly Property ListGuid() As Guid Implements IItemCollection.ListGuid
            Get
                ' Like every property below, this reads _parent on each call, so a collection
                ' built with a Nothing owner throws NullReferenceException here.
                Return _parent.List.Id
            End Get
        End Property

        ''' <summary>
        ''' Property to get the server url of the list
        ''' </summary>
        Public ReadOnly Property ServerRelativeUrl() As String Implements IItemCollection.ServerRelativeUrl
            Get
                ' Returns the list's LocalizedName, so callers of ServerRelativeUrl receive that
                ' name as it stands.
                Return _parent.List.LocalizedName
            End Get
        End Property

        ''' <summary>
        ''' Property to get the relative url of the item
        ''' </summary>
        Public ReadOnly Property RelativeUrl() As String Implements IItemCollection.RelativeUrl
            Get
                Return _parent.Path
            End Get
        End Property

        ''' <summary>
        ''' Property to get the ItemID of the item
        ''' </summary>
        Public ReadOnly Property ItemID() As Integer Implements IItemCollection.ItemID
            Get
                ' The owner's value under the item-id key goes through ToString and then CInt; a
                ' missing value throws NullReferenceException, and non-numeric text throws
                ' InvalidCastException.
                Return CInt(_parent(Decompressor.ListItemIdKey()).ToString())
            End Get
        End Property

        ''' <summary>
        ''' Property to get the server url of the item
        ''' </summary>
        Public ReadOnly Property Url() As String Implements IItemCollection.Url
            Get
                Return _parent.Web.Url
            End Get
        End Property

#End Region
        ''' <summary>
        ''' Constructor of the ItemsCollection
        ''' </summary>
        ''' <param name="owner"></param>
        Friend Sub New(ByVal owner As RemoteDocument)
            ' The owner is stored once and never replaced; every property and every pass below
            ' reaches the list, the web and the Metadata table through it.
            _parent = owner
        End Sub

        ''' <summary>
        ''' Item property of the collection
        ''' </summary>
        ''' <param name="index"></param>
        Default Public ReadOnly Property Item(ByVal index As Integer) As UpdateInfo
            Get
                ' DirectCast is enough because OnCollect is the only code shown that adds to
                ' InnerList, and it adds only UpdateInfo; an index outside 0 to Count-1 raises
                ' ArgumentOutOfRangeException.
                Return DirectCast(Me.InnerList(index), UpdateInfo)
            End Get
        End Property

        ''' <summary>
        ''' A callback method. Custom code can be written here to get the results based on the xml structure of the response
        ''' </summary>
        ''' <param name="result">Object containing the xml structure</param>
        Public Sub OnCollect(ByVal result As CollectResult) Implements IItemCollection.OnCollect
            ' The cast sits outside the Try, so a result that is not a CollectedItem throws
            ' InvalidCastException to the caller instead of being logged.
            Dim l_ArticleObject As CollectedItem = CType(result, CollectedItem) 'Casting to the collected item
            Try
                ' Nodes with no type attribute are skipped without any log entry.
                If l_ArticleObject.Node.HasAttribute(Decompressor.ItemTypeAttribute()) Then
                    ' String.StartsWith(String) compares with the current culture, so whether a
                    ' type value counts as excluded can depend on the thread culture.
                    If Not l_ArticleObject.Node.Attributes(Decompressor.ItemTypeAttribute()).Value.StartsWith(Decompressor.ExcludedTypePrefix()) Then
                        ' Each kept node becomes one version item, built from the node, its
                        ' properties and the owner. Appending in callback order matters, because
                        ' FetchHistory numbers the items 1, 2, 3 in this order.
                        Me.InnerList.Add(New UpdateInfo(l_ArticleObject.Node, l_ArticleObject.Properties, Me._parent))
                    End If
                End If
            Catch ex As Exception
                ' Only the message is logged, and the node that failed is dropped from the
                ' collection.
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.CollectError(), ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Fills the version value of the list item and of each version item from the version history.
        ''' </summary>
        Friend Sub FetchHistory()
            ' FetchHistory replaces the version-field entry of the owner's Metadata and of each
            ' version item with the list's template name for the version value recorded in the
            ' history. It matches entries by position, not by date.
            Dim _SPSite As SharePointWeb = Nothing
            ' This one key is used three ways: as the field requested from the collector, as the
            ' attribute FillVersionTable reads from each version node, and as the table key that
            ' is overwritten.
            Dim _CamlClause As String = Decompressor.VersionField()
            Dim _ViewFieldCollection As XmlElement = Nothing
            Dim _FieldVersionDataTable As FieldVersionDataTable = Nothing

            ' A failed fetch is only logged; _ViewFieldCollection then stays Nothing, and the
            ' method ends without touching any table.
            Try
                'Gets the version collection
                _SPSite = Me._parent.Web
                _ViewFieldCollection = _SPSite.RequestManager.Collector.GetVersionCollection( _
                                                                          _SPSite.Url, _
                                                                          Me._parent.List.Id, _
                                                                          CType(Me._parent(Decompressor.ListItemIdKey()).ToString(), Integer), _
                                                                           _CamlClause)

            Catch sce As AreaException
                'log error
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.VersionFetchAreaError(), sce.InnerException.Message)
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.VersionFetchError(), ex.Message)
            End Try

            ' The rest runs only when the collector returned an element, whose child nodes are the
            ' individual versions.
            If Not (_ViewFieldCollection Is Nothing) Then
                Dim _ListItem As UpdateInfo = Nothing
                Dim _FieldHashTable As Hashtable = Nothing
                Dim _VersionCounter As Integer = -1
                ''Holds the mod item time of the item 
                Dim _ModItemTime As DateTime = DateTime.Now
                ''Holds the mod Version Time 
                Dim _ModVersionTime As DateTime = DateTime.Now
                Try
                    ' A fresh table is built on every call and disposed in the Finally below, so
                    ' no rows carry over between calls.
                    _FieldVersionDataTable = New FieldVersionDataTable()

                    'fill the mod time fields for each version of listItem and version item.
                    FillVersionTable(_CamlClause, _ViewFieldCollection, _FieldVersionDataTable)
                    _FieldHashTable = Me._parent.Metadata
                    If Not (_FieldHashTable Is Nothing) Then
                        Try
                            'Sets the version of the list item
                            Dim strModItemTime As String = FindVersion(_ViewFieldCollection.ChildNodes.Count, _FieldVersionDataTable)
                            If Not String.IsNullOrEmpty(strModItemTime) Then
                                ' The version text must be numeric for CInt. Otherwise the
                                ' exception is caught just below and logged with the list-item
                                ' label, and the Metadata entry keeps its old value.
                                _FieldHashTable(_CamlClause) = Me._parent.List.GetTemplateName(CInt(strModItemTime))
                            End If
                        Catch ex As Exception
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.VersionFetchError(), Decompressor.ListItemLabel(), ex.Message, _CamlClause)
                        End Try
                    End If
                    ' Version items count up from 1 while the rows count down, so with 3 children
                    ' item 1 takes the last child, item 2 the middle child, and item 3 the first
                    ' child, the same row the owner used.
                    Dim _VersionItemCounter As Integer = 1
                    For Each _ListItem In InnerList
                        Try

                            ' Items whose Attributes is Nothing are skipped without using a
                            ' counter value, so later items shift down one row.
                            _FieldHashTable = _ListItem.Attributes
                            If Not (_FieldHashTable Is Nothing) Then
                                Dim strModItemTime As String = FindVersion(_VersionItemCounter, _FieldVersionDataTable)
                                If Not String.IsNullOrEmpty(strModItemTime) Then
                                    _FieldHashTable(_CamlClause) = Me._parent.List.GetTemplateName(CInt(strModItemTime))
                                End If
                                ' The counter moves only after a successful lookup and write; an
                                ' exception above leaves it unchanged, so the next item looks up
                                ' the same row.
                                _VersionItemCounter = _VersionItemCounter + 1
                            End If
                        Catch ex As Exception
                            ' A failure on one version item is logged with the version-item label
                            ' and the key, and the loop continues with the next item.
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.VersionFetchError(), Decompressor.VersionItemLabel(), ex.Message, _CamlClause)
                        End Try
                    Next
                Catch ex As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.VersionFetchError(), ex.Message, _CamlClause)
                Finally
                    'Dispose the datatable
                    If Not (_FieldVersionDataTable Is Nothing) Then
                        ' The Finally runs even when filling or lookup throws, so the table is
                        ' always released; clearing the variable keeps it from being disposed
                        ' twice.
                        _FieldVersionDataTable.Dispose()
                        _FieldVersionDataTable = Nothing
                    End If
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Transforms the values of the resolvable and multi value fields of the list item and of each version item.
        ''' </summary>
        Friend Sub TransformFieldValues()
            ' TransformFieldValues rewrites resolvable and multi-value fields. Multi-value text
            ' goes through RemoteDocument.EncodeMultiValue, and resolvable text through the
            ' field's ResolveItemValue, first for the owner's Metadata and then for every version
            ' item.
            Dim _SPList As SharePointList = Nothing
            Dim _isHistoryEnabledColumnType As Boolean = False
            Dim _CamlClause1 As String = String.Empty
            Dim _SPSite As SharePointWeb = Nothing
            Dim _Url As String = String.Empty
            Dim _ListItem As UpdateInfo
            Try
                _SPSite = Me._parent.Web
                _Url = _SPSite.Url
                _SPList = Me._parent.List

                For Each sddc As SharePointField In _SPList.Fields
                    ' The flag is reset for each field, so a field only takes part when its own
                    ' Type matches one of the two constants.
                    _isHistoryEnabledColumnType = False
                    Try
                        Select Case sddc.Type
                            Case Decompressor.ResolvableFieldType(), Decompressor.MultiValueFieldType()
                                _isHistoryEnabledColumnType = True
                        End Select
                        ' The key uses the same encoding as the one that filled Metadata and
                        ' Attributes, so raw internal names would not match.
                        _CamlClause1 = EncodingHelpers.EncodeFieldName(sddc.InternalName)
                        If _isHistoryEnabledColumnType Then
                            Dim _FieldHashTable1 As Hashtable = Nothing
                            Dim _FieldValueString1 As String = Nothing
                            Dim _FieldValueStringArray As String = Nothing
                            _FieldHashTable1 = Me._parent.Metadata
                            If Not (_FieldHashTable1 Is Nothing) Then
                                ' The Hashtable indexer yields Object and is converted to String
                                ' implicitly; a missing key gives Nothing, so the owner's entry is
                                ' left alone.
                                _FieldValueString1 = _FieldHashTable1(_CamlClause1)
                                If Not (_FieldValueString1 Is Nothing) Then
                                    If sddc.Type = Decompressor.MultiValueFieldType() Then
                                        _FieldHashTable1(_CamlClause1) = RemoteDocument.EncodeMultiValue(_FieldValueString1)
                                    Else
                                        ' What gets stored is whatever _FieldValueStringArray
                                        ' holds after ResolveItemValue returns, so the resolved
                                        ' value must come back through that second argument.
                                        sddc.ResolveItemValue(_FieldValueString1, _FieldValueStringArray)
                                        _FieldHashTable1(_CamlClause1) = _FieldValueStringArray
                                    End If
                                End If
                            End If
                            ' Every version item goes through the same conversion as the owner,
                            ' using the same field and key.
                            For Each _ListItem In InnerList
                                Try
                                    _FieldHashTable1 = _ListItem.Attributes
                                    If Not (_FieldHashTable1 Is Nothing) Then
                                        _FieldValueString1 = Nothing
                                        ' Both values are cleared for each item so nothing is left
                                        ' over from the previous item when this one's entry is
                                        ' missing.
                                        _FieldValueStringArray = Nothing
                                        _FieldValueString1 = _FieldHashTable1(_CamlClause1)
                                        If Not (_FieldValueString1 Is Nothing) Then
                                            If sddc.Type = Decompressor.MultiValueFieldType() Then
                                                _FieldHashTable1(_CamlClause1) = RemoteDocument.EncodeMultiValue(_FieldValueString1)
                                            Else
                                                sddc.ResolveItemValue(_FieldValueString1, _FieldValueStringArray)
                                                _FieldHashTable1(_CamlClause1) = _FieldValueStringArray
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception
                                    ' An item-level failure is logged with the key and does not
                                    ' stop the other items.
                                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt19690Len48(), Decompressor.VersionItemLabel(), ex.Message, _CamlClause1)
                                End Try
                            Next
                        End If
                    Catch ex As Exception
                        ' A field-level failure is logged with the field's Label, and the loop
                        ' moves on to the next field.
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt22544Len42(), Decompressor.TextAt21640Len34(), ex.Message, sddc.Label)
                    End Try
                Next
            Catch ex As Exception
                ' Only failures outside the field loop reach here, for example while reading the
                ' owner's web or list; they end the pass.
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt22544Len42(), ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Formats the values of the user fields of the list item and of each version item.
        ''' </summary>
        Friend Sub ApplyValueFormatting()
            ' ApplyValueFormatting turns user fields into names. Multi-user text loses its numeric
            ' tokens through RemoveNumericTokens, and single-user text is passed to the owner's
            ' ResolveUser, for Metadata and for every version item.
            Dim _SPList As SharePointList = Nothing
            Dim _isHistoryEnabledColumnType As Boolean = False
            Dim _CamlClause1 As String = String.Empty
            Dim _SPSite As SharePointWeb = Nothing
            Dim _ListItem As UpdateInfo
            Try
                _SPSite = Me._parent.Web
                _SPList = Me._parent.List
                For Each _sddc_Column As SharePointField In _SPList.Fields
                    _isHistoryEnabledColumnType = False
                    Try
                        ' The key is computed before the type test, so an encoding failure is
                        ' logged for every field, not just user fields.
                        _CamlClause1 = EncodingHelpers.EncodeFieldName(_sddc_Column.InternalName)
                        Select Case _sddc_Column.Type
                            Case Decompressor.UserFieldType(), Decompressor.MultiUserFieldType()
                                _isHistoryEnabledColumnType = True
                        End Select
                        If _isHistoryEnabledColumnType Then
                            Dim _FieldHashTable1 As Hashtable = Nothing
                            Dim _FieldValueString1 As String = Nothing
                            _FieldHashTable1 = Me._parent.Metadata
                            If Not (_FieldHashTable1 Is Nothing) Then
                                _FieldValueString1 = _FieldHashTable1(_CamlClause1)
                                If Not (_FieldValueString1 Is Nothing) Then
                                    If _sddc_Column.Type = Decompressor.MultiUserFieldType() Then
                                        ' Example with separator S and replacement separator R:
                                        ' "12S Ann S7S Bob" keeps only the non-numeric tokens and
                                        ' becomes " Ann R Bob R", trailing R included.
                                        _FieldHashTable1(_CamlClause1) = RemoveNumericTokens(_FieldValueString1)
                                    Else
                                        ' A single-user value is handed whole to the owner, and
                                        ' the result replaces the stored text.
                                        _FieldHashTable1(_CamlClause1) = Me._parent.ResolveUser(_FieldValueString1)
                                    End If
                                End If
                            End If
                            ' The version items get the same treatment, one Try per item so a
                            ' failure on one does not stop the rest.
                            For Each _ListItem In InnerList
                                Try
                                    _FieldHashTable1 = _ListItem.Attributes
                                    If Not (_FieldHashTable1 Is Nothing) Then
                                        _FieldValueString1 = Nothing
                                        _FieldValueString1 = _FieldHashTable1(_CamlClause1)
                                        If Not (_FieldValueString1 Is Nothing) Then
                                            If _sddc_Column.Type = Decompressor.MultiUserFieldType() Then
                                                _FieldHashTable1(_CamlClause1) = RemoveNumericTokens(_FieldValueString1)
                                            Else
                                                _FieldHashTable1(_CamlClause1) = Me._parent.ResolveUser(_FieldValueString1)
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception
                                    ' The log records the key, so the failing field can be found
                                    ' even though the item itself is not named.
                                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt19690Len48(), Decompressor.VersionItemLabel(), ex.Message, _CamlClause1)
                                End Try
                            Next
                        End If
                    Catch ex As Exception
                        ' This handler covers the key encoding and the owner's Metadata for one
                        ' field; the next field is still processed.
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt19690Len48(), Decompressor.TextAt20660Len54(), ex.Message, _sddc_Column.Label)
                    End Try
                Next
            Catch sce As AreaException
                'log error
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt19690Len70(), sce.InnerException.Message)
            Catch ex As Exception
                'log error
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt19690Len48(), ex.Message)
            End Try
        End Sub

        '<summary>
        'Fill the value of version and list item for DateTime type of fields.
        '</summary>
        Friend Sub ApplyDateHistory()
            ' ApplyDateHistory handles each DateTime field. It fetches that field's own version
            ' collection, finds the newest version modified at or before each entry's Modified
            ' time, and stores that value with its leading segment removed; date-only values are
            ' reformatted in the list culture.
            Dim _CamlClause As String = String.Empty
            Dim _ViewFieldCollection As XmlElement = Nothing
            Dim _FieldVersionDataTable As FieldVersionDataTable = Nothing
            Dim _ModItemTime As DateTime ''Holds the mod item time of the item 
            Dim _ModVersionTime As DateTime ''Holds the mod Version Time 
            Dim _SPSite As SharePointWeb = Nothing
            Dim _Url As String = String.Empty
            Dim InformationBase As PageSearcher = Nothing
            Dim ItemId As String = String.Empty
            Dim listId As Guid = Nothing
            Dim _SPList As SharePointList = Nothing
            ' InvariantCulture applies only until the list culture is built below; if building it
            ' fails, the pass ends in the outer handler.
            Dim _CultureInfo As CultureInfo = CultureInfo.InvariantCulture

            Try
                _SPSite = Me._parent.Web
                _Url = _SPSite.Url
                InformationBase = Me._parent.Web.RequestManager.Collector
                _SPList = Me._parent.List
                listId = _SPList.Id
                ItemId = Me._parent(Decompressor.ListItemIdKey()).ToString()
                ' useUserOverride False makes parsing and formatting use the culture's standard
                ' settings and ignore the machine user's regional overrides; an unknown language
                ' code throws and ends the whole pass.
                _CultureInfo = New CultureInfo(_SPList.LanguageCode, False)
                For Each sddc As SharePointField In _SPList.Fields
                    ' This is reset for every field so that a field whose Type is not DateTime
                    ' never reuses the previous field's collection.
                    _ViewFieldCollection = Nothing
                    'Get the CamlClause
                    _CamlClause = EncodingHelpers.EncodeFieldName(sddc.InternalName)
                    Try
                        Select Case sddc.Type
                            Case Decompressor.DateTimeFieldType()
                                ' The unencoded internal name is sent to the collector and is also
                                ' the attribute FillVersionTable reads, while the encoded
                                ' _CamlClause is the key written back.
                                _ViewFieldCollection = InformationBase.GetVersionCollection(_Url, listId, CInt(ItemId), sddc.InternalName)
                        End Select
                    Catch sce As AreaException
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt17692Len134(), sce.InnerException.Message)
                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt14842Len112(), ex.Message)
                    End Try
                    ' A field whose fetch failed, or that is not a DateTime field, skips the table
                    ' work entirely.
                    If Not (_ViewFieldCollection Is Nothing) Then

                        Dim _FieldHashTable1 As Hashtable = Nothing
                        Dim _VersionItemCounter As Integer = -1
                        _ModItemTime = DateTime.Now
                        _ModVersionTime = DateTime.Now
                        'fill the mod time fields for each version of listItem and version item.
                        Try
                            _FieldVersionDataTable = New FieldVersionDataTable()
                            FillVersionTable(sddc.InternalName, _ViewFieldCollection, _FieldVersionDataTable)
                            _FieldHashTable1 = Me._parent.Metadata

                            ' The owner's Modified text is parsed in the list culture.
                            ' AssumeUniversal with AdjustToUniversal treats text without an offset
                            ' as UTC and returns a UTC value. If the key is missing or parsing
                            ' fails, the owner's entry is left unchanged.
                            If Not (_FieldHashTable1 Is Nothing) AndAlso _FieldHashTable1.ContainsKey(Decompressor.ModifiedKey()) AndAlso DateTime.TryParse(_FieldHashTable1(Decompressor.ModifiedKey()), _CultureInfo, DateTimeStyles.AdjustToUniversal Or DateTimeStyles.AssumeUniversal, _ModItemTime) Then
                                ' With pDateOnly False, FindVersion uses the date-and-time filter
                                ' and ordering.
                                Dim _FieldValueString1 As String = FindVersion(_ModItemTime, _FieldVersionDataTable, False)
                                If _FieldValueString1 <> String.Empty Then
                                    ' The choice is made on the field's Scope. Date-only values
                                    ' are parsed again and written with ToString(DateTimeFormat),
                                    ' which uses the culture's general date-and-time pattern;
                                    ' other values are written as stripped text.
                                    Select Case sddc.Scope
                                        Case Decompressor.DateOnlyFormat()
                                            Dim _FieldValue1 As String = RemoteDocument.StripLeadingSegment(_FieldValueString1)
                                            Dim _DateTime As DateTime = ServiceClient.ParseDateTime(_FieldValue1)
                                            _FieldHashTable1(_CamlClause) = _DateTime.ToString(_CultureInfo.DateTimeFormat)
                                        Case Else
                                            _FieldHashTable1(_CamlClause) = RemoteDocument.StripLeadingSegment(_FieldValueString1)
                                    End Select

                                End If
                            End If

                            For Each _ListItem As UpdateInfo In InnerList
                                Try

                                    _FieldHashTable1 = _ListItem.Attributes
                                    If Not (_FieldHashTable1 Is Nothing) AndAlso _FieldHashTable1.ContainsKey(Decompressor.ModifiedKey()) Then
                                        ' The version item's Modified value is converted by Visual
                                        ' Basic's implicit conversion rather than by the
                                        ' list-culture parse used for the owner.
                                        _ModItemTime = _FieldHashTable1(Decompressor.ModifiedKey())
                                        Dim _FieldValueString1 As String = FindVersion(_ModItemTime, _FieldVersionDataTable, False)
                                        If _FieldValueString1 <> String.Empty Then
                                            Dim _DummyValue As String = _FieldValueString1
                                            ' The text before the first ValueSeparator selects the
                                            ' branch. If the separator is missing, IndexOf returns
                                            ' -1 and Substring throws; the catch below logs it and
                                            ' the item keeps its value.
                                            Dim dummyFormat = _DummyValue.Substring(0, _DummyValue.IndexOf(Decompressor.ValueSeparator()))
                                            Select Case dummyFormat
                                                ' Only values whose prefix equals this constant are
                                                ' parsed and reformatted in the list culture; any
                                                ' other prefix is written as stripped text.
                                                Case Decompressor.TextAt10044Len16()
                                                    _DummyValue = RemoteDocument.StripLeadingSegment(_DummyValue)
                                                    Dim _DateTime As DateTime = ServiceClient.ParseDateTime(_DummyValue)
                                                    _FieldHashTable1(_CamlClause) = _DateTime.ToString(_CultureInfo.DateTimeFormat)
                                                Case Else
                                                    _FieldHashTable1(_CamlClause) = RemoteDocument.StripLeadingSegment(_DummyValue)
                                            End Select
                                        End If
                                    End If
                                Catch ex As Exception
                                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt12162Len50(), Decompressor.VersionItemLabel(), ex.Message, _CamlClause)
                                End Try
                            Next

                        Catch ex As Exception
                            ' This logs both the raw internal name and the encoded key, because
                            ' they differ and either may be the one that failed.
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt12162Len50(), ex.Message, sddc.InternalName, _CamlClause)
                        Finally
                            ' The table is disposed once per DateTime field, inside the field
                            ' loop, so each field works on its own table.
                            If Not (_FieldVersionDataTable Is Nothing) Then
                                _FieldVersionDataTable.Dispose()
                                _FieldVersionDataTable = Nothing
                            End If
                        End Try

                    End If

                Next
            Catch sce As AreaException
                'log error
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt12162Len72(), sce.InnerException.Message)
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt12162Len50(), ex.Message)
            End Try
        End Sub

        '<summary>
        'Fill the value of version and list item for date only fields whose values changed.
        '</summary>
        Friend Sub ApplyConditionalHistory()
            ' ApplyConditionalHistory handles fields whose Type equals DateOnlyFormat. It fetches
            ' history only when some version item's value starts with a given prefix, then writes
            ' the stripped version text found by the date-only lookup to the owner and to each
            ' version item.
            Dim _CamlClause As String = String.Empty 'Holds the CamlClause
            Dim _ViewFieldCollection As XmlElement = Nothing
            Dim _FieldVersionDataTable As FieldVersionDataTable = Nothing
            Dim _ModItemTime As DateTime ''Holds the mod item time of the item 
            Dim _ModVersionTime As DateTime ''Holds the mod Version Time 
            Dim _SPSite As SharePointWeb = Nothing
            Dim _Url As String = String.Empty
            Dim InformationBase As PageSearcher = Nothing
            Dim ItemId As String = String.Empty
            Dim listId As Guid = Nothing
            Dim _SPList As SharePointList = Nothing
            Dim _CultureInfo As CultureInfo = CultureInfo.InvariantCulture

            Try
                _SPSite = Me._parent.Web
                _Url = _SPSite.Url
                InformationBase = Me._parent.Web.RequestManager.Collector
                _SPList = Me._parent.List
                listId = _SPList.Id
                ItemId = Me._parent(Decompressor.ListItemIdKey()).ToString()
                ' The culture comes from the list's language code, with user overrides off, and is
                ' used to parse the owner's Modified text below.
                _CultureInfo = New CultureInfo(_SPList.LanguageCode, False)
                For Each sddc_column As SharePointField In _SPList.Fields
                    ' Clearing the collection for each field means a field without a matching
                    ' version item is skipped rather than using an earlier field's history.
                    _ViewFieldCollection = Nothing
                    'Get the CamlClause
                    _CamlClause = EncodingHelpers.EncodeFieldName(sddc_column.InternalName)
                    Try
                        Select Case sddc_column.Type
                            Case Decompressor.DateOnlyFormat()
                                ' The scan stops at the first version item whose value has the
                                ' prefix; if none has it, the field is skipped entirely, owner's
                                ' Metadata included.
                                For Each _ListItem As UpdateInfo In InnerList
                                    Try
                                        If Not (_ListItem.Attributes Is Nothing) Then
                                            Dim _FieldValueString1 As String = _ListItem.Attributes(_CamlClause)
                                            If Not (_FieldValueString1 Is Nothing) AndAlso _FieldValueString1.StartsWith(Decompressor.TextAt9292Len4()) Then
                                                ' The version collection depends only on the field
                                                ' and the item id, not on which version item
                                                ' matched, so one fetch per field is enough.
                                                _ViewFieldCollection = InformationBase.GetVersionCollection(_Url, listId, CInt(ItemId), sddc_column.InternalName)
                                                ' The jump leaves both the item loop and the Select
                                                ' at once, so the collection is fetched at most once
                                                ' per field.
                                                GoTo InternalExit
                                            End If
                                        End If
                                    Catch ex As Exception
                                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt3656Len46(), Decompressor.TextAt9996Len64(), ex.Message, _CamlClause)
                                    End Try
                                Next
                        End Select
' Code after the GoTo continues here, still inside the Try, so a failed fetch is still caught by
' the handlers below.
InternalExit:
                    Catch sce As AreaException
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt8522Len130(), sce.InnerException.Message)
                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt5648Len108(), ex.Message)
                    End Try
                    If Not (_ViewFieldCollection Is Nothing) Then
                        Dim _FieldHashTable1 As Hashtable = Nothing
                        Dim _VersionItemCounter As Integer = -1
                        _ModItemTime = DateTime.Now
                        _ModVersionTime = DateTime.Now
                        'fill the mod time fields for each version of listItem and version item.
                        Try
                            _FieldVersionDataTable = New FieldVersionDataTable()
                            FillVersionTable(sddc_column.InternalName, _ViewFieldCollection, _FieldVersionDataTable)
                            _FieldHashTable1 = Me._parent.Metadata

                            ' This is the same UTC parse of the owner's Modified text as in
                            ' ApplyDateHistory; an owner without a parseable value keeps its
                            ' entry.
                            If Not (_FieldHashTable1 Is Nothing) AndAlso _FieldHashTable1.ContainsKey(Decompressor.ModifiedKey()) AndAlso DateTime.TryParse(_FieldHashTable1(Decompressor.ModifiedKey()), _CultureInfo, DateTimeStyles.AdjustToUniversal Or DateTimeStyles.AssumeUniversal, _ModItemTime) Then
                                ' pDateOnly True switches FindVersion to the date-range filter and
                                ' the date-only ordering.
                                Dim _FieldValueString1 As String = FindVersion(_ModItemTime, _FieldVersionDataTable, True)
                                If _FieldValueString1 <> String.Empty Then
                                    Dim _ModInfo As String = RemoteDocument.StripLeadingSegment(_FieldValueString1)
                                    ' Unlike ApplyDateHistory, the stripped text is stored without
                                    ' being parsed or reformatted.
                                    _FieldHashTable1(_CamlClause) = _ModInfo
                                End If
                            End If

                            For Each _ListItem As UpdateInfo In InnerList
                                Try

                                    _FieldHashTable1 = _ListItem.Attributes
                                    If Not (_FieldHashTable1 Is Nothing) AndAlso _FieldHashTable1.ContainsKey(Decompressor.ModifiedKey()) Then
                                        ' As in ApplyDateHistory, the version item's Modified
                                        ' value is converted implicitly, not parsed with the list
                                        ' culture.
                                        _ModItemTime = _FieldHashTable1(Decompressor.ModifiedKey())
                                        Dim _FieldValueString1 As String = FindVersion(_ModItemTime, _FieldVersionDataTable, True)

                                        If _FieldValueString1 <> String.Empty Then
                                            Dim _ModInfo As String = RemoteDocument.StripLeadingSegment(_FieldValueString1)
                                            _FieldHashTable1(_CamlClause) = _ModInfo
                                        End If
                                    End If
                                Catch ex As Exception
                                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt3656Len46(), Decompressor.VersionItemLabel(), ex.Message, _CamlClause)
                                End Try
                            Next

                        Catch ex As Exception
                            ' The log includes the internal name and the key, so either can be
                            ' traced when the table work fails.
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt3656Len46(), ex.Message, sddc_column.InternalName, _CamlClause)
                        Finally
                            If Not (_FieldVersionDataTable Is Nothing) Then
                                _FieldVersionDataTable.Dispose()
                                _FieldVersionDataTable = Nothing
                            End If
                        End Try

                    End If

                Next
            Catch sce As AreaException
                'log error
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt3656Len68(), sce.InnerException.Message)
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt3656Len46(), ex.Message)
            End Try
        End Sub

        '<summary>
        'Replaces the separator tokens in the values of the choice fields of the list item and of each version item.
        '</summary>
        Friend Sub ApplyTextReplacements()
            ' ApplyTextReplacements rewrites choice fields by replacing two tokens with one
            ' replacement string, in the owner's Metadata and in every version item.
            Dim _SPList As SharePointList = Nothing
            Dim _isUrlField As Boolean = False 'Flag to hold whether the separator is replaced
            Dim _isMorT As Boolean = False 'Flag to hold whether the field is a choice field
            Dim _Key As String = String.Empty
            Dim _Web As SharePointWeb = Nothing
            Dim _Url As String = String.Empty
            Dim _listItem As UpdateInfo 'holds the version item

            Try
                _Web = Me._parent.Web
                _Url = _Web.Url
                _SPList = Me._parent.List
                For Each _sddc_Column As SharePointField In _SPList.Fields
                    ' Both flags are reset for each field, so only the current field's Type
                    ' decides whether it is rewritten.
                    _isMorT = False
                    _isUrlField = False
                    Try
                        Select Case _sddc_Column.Type
                            Case Decompressor.ChoiceFieldType()
                                _isMorT = True
                            Case Decompressor.TextAt5766Len12(), Decompressor.TextAt5756Len22()
                                _isUrlField = False
                        End Select
                        ' The encoded key is the one the Metadata and Attributes tables were
                        ' filled with.
                        _Key = EncodingHelpers.EncodeFieldName(_sddc_Column.InternalName)

                        If _isMorT Or _isUrlField Then
                            Dim _FieldHashTable1 As Hashtable = Nothing
                            Dim _FieldValueString1 As String = Nothing
                            Dim _NewValue As String = Nothing
                            _FieldHashTable1 = Me._parent.Metadata
                            If Not (_FieldHashTable1 Is Nothing) Then
                                _FieldValueString1 = _FieldHashTable1(_Key)
                                If Not (_FieldValueString1 Is Nothing) Then
                                    If _isMorT Then
                                        ' ChoiceTokenA is replaced first and ChoiceTokenB second,
                                        ' on the result. With replacement R, "xAyBz" becomes
                                        ' "xRyRz".
                                        _FieldValueString1 = _FieldValueString1.Replace(Decompressor.ChoiceTokenA(), Decompressor.ChoiceTokenReplacement())
                                        _NewValue = _FieldValueString1.Replace(Decompressor.ChoiceTokenB(), Decompressor.ChoiceTokenReplacement())
                                        _FieldHashTable1(_Key) = _NewValue
                                    ElseIf _isUrlField Then
                                        _NewValue = _FieldValueString1.Replace(Decompressor.ValueSeparator(), Decompressor.ReplacementSeparator())
                                        _FieldHashTable1(_Key) = _NewValue
                                    End If
                                End If
                            End If

                            ' Each version item gets the same replacement, one Try per item.
                            For Each _listItem In Me.InnerList
                                Try
                                    _FieldHashTable1 = _listItem.Attributes
                                    If Not (_FieldHashTable1 Is Nothing) Then
                                        _FieldValueString1 = Nothing
                                        _NewValue = Nothing
                                        _FieldValueString1 = _FieldHashTable1(_Key)
                                        If Not (_FieldValueString1 Is Nothing) Then
                                            If _isMorT Then
                                                _FieldValueString1 = _FieldValueString1.Replace(Decompressor.ChoiceTokenA(), Decompressor.ChoiceTokenReplacement())
                                                _NewValue = _FieldValueString1.Replace(Decompressor.ChoiceTokenB(), Decompressor.ChoiceTokenReplacement())
                                                _FieldHashTable1(_Key) = _NewValue
                                            ElseIf _isUrlField Then
                                                _NewValue = _FieldValueString1.Replace(Decompressor.ValueSeparator(), Decompressor.ReplacementSeparator())
                                                _FieldHashTable1(_Key) = _NewValue
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception
                                    ' An item-level failure is logged with the key, and the
                                    ' remaining items are still processed.
                                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt2676Len40(), Decompressor.VersionItemLabel(), ex.Message, _Key)
                                End Try
                            Next
                        End If
                    Catch ex As Exception
                        ' A field-level failure is logged with the field Label, and the loop goes
                        ' on to the next field.
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt2676Len40(), Decompressor.TextAt21640Len34(), ex.Message, _sddc_Column.Label)
                    End Try
                Next
            Catch ex As Exception
                'log error
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.TextAt2676Len40(), ex.Message)
            End Try
        End Sub

        '<summary>
        'Removes the numeric tokens from a separated multi value string.
        '</summary>
        '<param name="value"></param>
        Public Shared Function RemoveNumericTokens(ByVal value As String) As String
            ' RemoveNumericTokens splits on ValueSeparator, drops empty pieces and every piece
            ' that Integer.TryParse accepts, and joins the rest with ReplacementSeparator after
            ' each piece. A Nothing argument throws NullReferenceException, and an input with only
            ' numeric pieces returns an empty string.
            Dim _Value As String = value
            Dim _UserId As Integer
            Dim _UserSplit() As String
            Dim _UserNames As String = String.Empty
            _UserSplit = _Value.Split(New String() {Decompressor.ValueSeparator()}, StringSplitOptions.RemoveEmptyEntries)

            For Each itemId As String In _UserSplit
                ' TryParse uses the current culture and accepts surrounding white space and a
                ' sign, so pieces such as " 12" or "-3" are removed too.
                If Not Integer.TryParse(itemId, _UserId) Then
                    _UserNames = _UserNames + itemId + Decompressor.ReplacementSeparator()
                End If
            Next
            ' Every kept piece ends with the replacement separator, so "Ann" alone comes back as
            ' "Ann" followed by one separator.
            Return _UserNames
        End Function

        ''' <summary>
        ''' Private method to get the listitem modification information
        ''' </summary>
        ''' <param name="pCamlClause"></param>
        ''' <param name="pViewFieldCollection"></param>
        ''' <param name="pFieldVersionDataTable"></param>
        Private Sub FillVersionTable(ByVal pCamlClause As String, ByVal pViewFieldCollection As XmlElement, ByVal pFieldVersionDataTable As FieldVersionDataTable)
            ' FillVersionTable turns each child of the version collection into one table row: the
            ' version value from attribute pCamlClause, the modification time, and a counter
            ' running from ChildNodes.Count down to 1. Both lookup overloads read these rows.
            Dim _Version As String
            Dim _modTime As DateTime ''Holds the mod time of the item
            Dim _RowCounter As Integer

            ' Either argument being Nothing makes this do nothing; the table is then left empty,
            ' and every later lookup returns an empty string.
            If pViewFieldCollection Is Nothing OrElse pFieldVersionDataTable Is Nothing Then
                Exit Sub
            End If

            _modTime = DateTime.Now
            _Version = String.Empty
            ' The counter starts at the child count, so the first child gets the highest number.
            ' With 4 children, the counters are 4, 3, 2, 1.
            _RowCounter = pViewFieldCollection.ChildNodes.Count

            ' Each child is typed as XmlElement, so the loop expects element children only.
            For Each _xcdrXmlChildNode As XmlElement In pViewFieldCollection.ChildNodes
                ' The version is cleared for every child, so a failed read stores an empty value
                ' rather than the previous child's version.
                _Version = String.Empty
                Try
                    ' ServiceClient.ParseDateTime reads the modified attribute; a missing
                    ' attribute or unparseable text goes to the catch.
                    _modTime = ServiceClient.ParseDateTime(_xcdrXmlChildNode.Attributes(Decompressor.ModifiedAttribute()).Value)
                    _Version = IIf(Not (_xcdrXmlChildNode.Attributes(pCamlClause).Value Is DBNull.Value), _xcdrXmlChildNode.Attributes(pCamlClause).Value, "")
                Catch ex As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.LogSource(), Decompressor.ParseError(), ex.Message)
                    ' On any failure, the time becomes the current UTC time, even if the modified
                    ' attribute parsed before the version attribute failed.
                    _modTime = DateTime.UtcNow
                Finally
                    ' The row is added in Finally, so every child produces exactly one row even
                    ' when reading it fails, and the counters stay contiguous down to 1.
                    pFieldVersionDataTable.AddFieldVersionRow(_Version, _modTime, _RowCounter)
                    _RowCounter = _RowCounter - 1
                End Try
            Next
        End Sub

        ''' <summary>
        ''' FindVersion by time builds a filter from a start fragment, CStr(pModTime) and an end
        ''' fragment, selects the matching rows in the chosen order, and returns the version of the
        ''' first row. No match, or a DBNull version in that row, returns String.Empty.
        ''' </summary>
        Private Function FindVersion(ByVal pModTime As DateTime, ByVal pFieldVersionDataTable As FieldVersionDataTable, Optional ByVal pDateOnly As Boolean = False) As String
            Dim _Version As String = String.Empty

            If Not (pFieldVersionDataTable Is Nothing) Then
                Dim _Where As String
                Dim _DataRows As DataRow()
                Dim _OrderByColumn As String
                If pDateOnly Then
                    ' CStr formats the date with the current culture, so the filter text follows
                    ' the thread culture rather than the list culture.
                    _Where = Decompressor.DateRangeFilterStart() + CStr(pModTime) + Decompressor.FilterEnd()
                    _OrderByColumn = Decompressor.DateOnlyOrder()
                Else
                    _Where = Decompressor.BeforeDateFilterStart() + CStr(pModTime) + Decompressor.FilterEnd()
                    _OrderByColumn = Decompressor.DateTimeOrder()
                End If
                ' Use the "Select/Where/Order by" clauses of DataTable to get the row which contains the Current Version and Modinfo
                _DataRows = pFieldVersionDataTable.Select(_Where, _OrderByColumn)
                For Each _DataRow As DataRow In _DataRows
                    ' A DBNull version in the first row stops the search, and later rows are not
                    ' checked.
                    If _DataRow(Decompressor.VersionColumn()) Is DBNull.Value Then
                        Exit For
                    End If
                    _Version = _DataRow(Decompressor.VersionColumn())
                    Exit For
                Next
            End If
            Return _Version
        End Function

        ''' <summary>
        ''' FindVersion by counter selects the rows whose counter matches VersionItemCounter and
        ''' returns the first row's version; no match or a DBNull version gives String.Empty.
        ''' </summary>
        Private Function FindVersion(ByVal VersionItemCounter As Integer, ByVal pFieldVersionDataTable As FieldVersionDataTable) As String
            Dim _Version As String = String.Empty
            If Not (pFieldVersionDataTable Is Nothing) Then
                ' The counter is written with TextEncoder.FormatValue, and no sort order is given,
                ' so the first row DataTable.Select returns is used.
                Dim _Where As String = Decompressor.CounterFilterStart() + TextEncoder.FormatValue(VersionItemCounter)
                Dim _DataRows As DataRow() = pFieldVersionDataTable.Select(_Where)
                For Each _DataRow As DataRow In _DataRows
                    If _DataRow(Decompressor.VersionColumn()) Is DBNull.Value Then
                        Exit For
                    End If
                    _Version = _DataRow(Decompressor.VersionColumn())
                    Exit For
                Next
            End If
            Return _Version
        End Function


#Region "IDisposable Support"
        ''' <summary>
        ''' This flag makes a second Dispose call do nothing.
        ''' </summary>
        Private disposedValue As Boolean = False
        ''' <summary>
        ''' Managed cleanup happens only when disposing is True; the flag is set either way.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    ' Each version item is disposed before the list is cleared, so none are
                    ' dropped undisposed. Afterwards the collection is empty, and later passes
                    ' loop over nothing.
                    For Each _vext_instance As UpdateInfo In Me.InnerList
                        _vext_instance.Dispose()
                    Next
                    InnerList.Clear()
                    ' TrimToSize releases the emptied ArrayList's spare capacity.
                    InnerList.TrimToSize()
                End If
            End If
            Me.disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Dispose(True) releases the version items; SuppressFinalize then tells the runtime no
            ' finalizer needs to run for this object.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class
End Namespace
