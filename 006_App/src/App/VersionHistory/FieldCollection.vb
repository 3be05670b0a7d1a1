' Holds the fields of one SharePoint list or web and pushes field definitions to the remote list.
' Fields arrive either through OnCollect, which the sync collector calls with each collected node,
' or through AddField. Lookups by internal name, by Guid and by display name feed
' FindMatchingField. GetMissingFields uses it to compare two collections, and CreateFields uses it
' to pair new remote fields with their sources. CreateFields sends a create request and then an
' update request against the refreshed list. Those requests, and UpdateFields, are sent only when
' the collection was built from a list, not from a web.
Imports Pelvera.Office.SharePoint.Remoting.Schema
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement

Namespace App.VersionHistory
    ''' <summary>
    ''' Items live untyped in CollectionBase.InnerList, and the indexers cast them back to
    ''' SharePointField, so only SharePointField instances should be added.
    ''' </summary>
    Public Class FieldCollection : Inherits CollectionBase
        Implements App.SharePoint.Sync.IFieldCollector

        Private s_url As String
        ''' <summary>
        ''' Set only by the list constructor and stays Nothing at web level, which is also the owner
        ''' given to fields created in OnCollect.
        ''' </summary>
        Private owner As SharePointList
        Private web As SharePointWeb
        ''' <summary>
        ''' Decides whether List throws and whether CreateFields and UpdateFields send any remote
        ''' request.
        ''' </summary>
        Private isWebLevel As Boolean = False

        ''' <summary>
        ''' List-level collection: the web connection and URL are taken from the list's context, not
        ''' passed separately.
        ''' </summary>
        Friend Sub New(ByVal o As SharePointList)
            Me.owner = o
            Me.web = o.Context
            Me.s_url = o.Context.Url
            Me.isWebLevel = False
        End Sub
        ''' <summary>
        ''' Web-level collection: there is no owning list, so List throws and no create or update
        ''' request is ever sent.
        ''' </summary>
        Friend Sub New(ByVal o As SharePointWeb)
            Me.web = o
            Me.s_url = o.Url
            Me.owner = Nothing
            Me.isWebLevel = True
        End Sub

        ''' <summary>
        ''' The cast throws InvalidCastException unless the collector passes a CollectedItem2, and
        ''' each node becomes a field owned by this collection's list.
        ''' </summary>
        Public Sub OnCollect(ByVal result As App.SharePoint.Sync.CollectResult) Implements App.SharePoint.Sync.IFieldCollector.OnCollect
            Dim item As App.SharePoint.Sync.CollectedItem2 = CType(result, App.SharePoint.Sync.CollectedItem2)
            Me.InnerList.Add(New SharePointField(owner, item.Node))
        End Sub

        Public ReadOnly Property ListGuid() As System.Guid Implements App.SharePoint.Sync.IFieldCollector.ListGuid
            Get
                Return Me.owner.Id
            End Get
        End Property

        Public ReadOnly Property Url() As String Implements App.SharePoint.Sync.IFieldCollector.Url
            Get
                Return s_url
            End Get
        End Property

        ''' <summary>
        ''' Guards every list-only operation, since web-level callers get an AreaException here
        ''' instead of a null list.
        ''' </summary>
        Public ReadOnly Property List() As SharePointList
            Get
                If isWebLevel = False Then
                    Return Me.owner
                Else
                    Throw New AreaException(App.Resources.Decompressor.TextAt32274Len232())
                End If
            End Get
        End Property

        Public ReadOnly Property Connection() As SharePointWeb
            Get
                Return web
            End Get
        End Property

        Friend Sub AddField(ByVal f As SharePointField)
            Me.InnerList.Add(f)
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As SharePointField
            Get
                Return CType(InnerList.Item(index), SharePointField)
            End Get
        End Property

        ''' <summary>
        ''' Returns the first field whose InternalName compares equal using the default
        ''' culture-sensitive, case-sensitive comparison, or Nothing when none does.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal id As String) As SharePointField
            Get
                Dim found As SharePointField = Nothing
                For Each field As SharePointField In InnerList
                    If String.Compare(field.InternalName, id) = 0 Then
                        found = field
                        Exit For
                    End If
                Next
                Return found
            End Get
        End Property

        ''' <summary>
        ''' Compares against each field's ListId, returning the first match or Nothing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal id As Guid) As SharePointField
            Get
                Dim found As SharePointField = Nothing
                For Each field As SharePointField In InnerList
                    If field.ListId.Equals(id) Then
                        found = field
                        Exit For
                    End If
                Next
                Return found
            End Get
        End Property

        ''' <summary>
        ''' Creates the given fields on the remote list in one batch, then sends a second batch that
        ''' copies each source field's settings onto its newly created counterpart. It returns the
        ''' create result with the update results appended, or Nothing when nothing was sent or the
        ''' create call failed.
        ''' </summary>
        Public Function CreateFields(ByVal newFields As System.Collections.Generic.List(Of SharePointField)) As ListResultSchema
            Dim resultSchema As ListResultSchema = Nothing
            Dim descriptor As New MethodDescriptor
            Dim fieldsById As New Dictionary(Of Integer, SharePointField)
            If newFields IsNot Nothing Then
                ' The index grows even when a field's schema fails, so method IDs stay tied to
                ' list positions. With three fields where the second fails, the batch holds IDs 1
                ' and 3, and fieldsById maps exactly those keys back.
                Dim index As Integer = 1
                For Each field As SharePointField In newFields
                    Try
                        Dim createSchema As FieldCreateSchema = field.GetCreateSchema
                        fieldsById.Add(index, field)
                        Dim createMethod As New FieldCreateMethodSchema(index, createSchema)
                        descriptor.Methods.Add(createMethod)
                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(App.Resources.Decompressor.TextAt28076Len34(), App.Resources.Decompressor.TextCreateFields(), ex.Message)
                    End Try
                    index = index + 1
                Next
                Try
                    ' At web level List throws here, the catch below logs it, and resultSchema
                    ' stays Nothing, so the update pass is skipped.
                    Me.List.Refresh()
                    If isWebLevel = False Then
                        resultSchema = Me.Connection.RequestManager.Collector.UpdateList(Me.Connection.Url, Me.ListGuid.ToString(), Me.List.Version, descriptor)
                    End If
                Catch ex As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(App.Resources.Decompressor.TextAt28076Len34(), App.Resources.Decompressor.TextCreateFields(), ex.Message)
                Finally
                    ' Runs whether or not the request succeeded, dropping the create methods once
                    ' they have been sent.
                    descriptor.Methods.Clear()
                    descriptor = Nothing
                End Try
                If resultSchema IsNot Nothing Then
                    Dim updateDescriptor As New FieldUpdateMethodDescriptor
                    Dim listFields As FieldCollection = Nothing
                    Dim updateResult As ListResultSchema = Nothing
                    If isWebLevel = False Then
                        ' Refreshing before reading Fields lets the lookup below see the fields
                        ' that the create request just added.
                        Me.List.Refresh()
                        listFields = Me.List.Fields
                    End If
                    For Each method As FieldMethodSchema In resultSchema.NewMethods
                        Dim sourceField As SharePointField = Nothing
                        Dim targetField As SharePointField = Nothing
                        Dim updateSchema As FieldUpdateSchema = Nothing
                        Dim updateMethod As FieldUpdateMethodSchema = Nothing
                        Try
                            ' An ID in the response that was not in the batch makes the dictionary
                            ' throw KeyNotFoundException, which is logged, and that method is
                            ' skipped.
                            sourceField = fieldsById.Item(method.ID)
                            targetField = listFields.FindMatchingField(sourceField)
                            ' Equivalent copy type builds the update from the differences between
                            ' the created field and its source.
                            updateSchema = targetField.GetUpdateSchema(sourceField, RemoteObjectCopyType.Equivalent)
                            updateMethod = New FieldUpdateMethodSchema(method.ID, updateSchema)
                            updateDescriptor.Methods.Add(updateMethod)
                        Catch ex As Exception
                            Global.Logging.LogManager.GetInstance().WriteToLog(App.Resources.Decompressor.TextAt28076Len34(), App.Resources.Decompressor.TextCreateFields(), App.Resources.Decompressor.TextAt10350Len34(), ex.Message)
                        Finally
                            sourceField = Nothing
                            targetField = Nothing
                        End Try
                    Next
                    If isWebLevel = False Then
                        updateResult = Me.Connection.RequestManager.Collector.UpdateListFields(Me.Connection.Url, Me.List.Id.ToString(), Me.List.Version, updateDescriptor)
                    End If
                    ' Update results are merged into the create result so that the caller gets
                    ' both outcomes from a single return value.
                    If updateResult IsNot Nothing Then
                        resultSchema.UpdateMethods.AddRange(updateResult.UpdateMethods)
                    End If
                End If
            End If
            Return resultSchema
        End Function

        ''' <summary>
        ''' Passes a caller-built update batch straight to the remote list, returning Nothing for a
        ''' Nothing descriptor or a web-level collection.
        ''' </summary>
        Public Function UpdateFields(ByVal descriptor As FieldUpdateMethodDescriptor) As ListResultSchema
            Dim resultSchema As ListResultSchema = Nothing
            If Not descriptor Is Nothing Then
                Dim listFields As FieldCollection = Nothing
                If isWebLevel = False Then
                    resultSchema = Me.Connection.RequestManager.Collector.UpdateListFields(Me.Connection.Url, Me.List.Id.ToString(), Me.List.Version, descriptor)
                End If
            End If
            Return resultSchema
        End Function

        ''' <summary>
        ''' Lists the editable fields of source that FindMatchingField cannot locate in target. The
        ''' list is empty when every one matches, and a field whose check throws is logged and left
        ''' out.
        ''' </summary>
        Public Shared Function GetMissingFields(ByVal source As FieldCollection, ByVal target As FieldCollection) As System.Collections.Generic.List(Of SharePointField)

            Dim missingFields As System.Collections.Generic.List(Of SharePointField) = Nothing
            Try
                missingFields = New System.Collections.Generic.List(Of SharePointField)
                For Each f As SharePointField In source
                    Dim match As SharePointField = Nothing
                    Try
                        If f.IsEditable = True Then
                            match = target.FindMatchingField(f)
                            If match Is Nothing Then
                                missingFields.Add(f)
                            End If
                        End If
                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(App.Resources.Decompressor.TextAt28076Len34(), App.Resources.Decompressor.TextAt9800Len40(), App.Resources.Decompressor.TextFieldError(), ex.Message)
                    End Try
                Next
            Catch ex As Exception
                ' If enumeration itself fails, the fields gathered so far are still returned.
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Resources.Decompressor.TextAt28076Len34(), App.Resources.Decompressor.TextAt9800Len40(), ex.Message)
            End Try
            Return missingFields
        End Function

        ''' <summary>
        ''' Tries the cheapest, most exact match first: internal name, then the field's ListId Guid,
        ''' then a case-insensitive display-name scan. It returns Nothing when all three fail.
        ''' </summary>
        Public Function FindMatchingField(ByVal f As SharePointField) As SharePointField
            Dim match As SharePointField = Nothing
            Dim internalName As String = String.Empty
            Dim fieldId As Guid = Guid.Empty
            Try
                internalName = f.InternalName
                fieldId = f.ListId
                match = Me.Item(internalName)
                If match Is Nothing Then
                    match = Me.Item(fieldId)
                End If
                If match Is Nothing Then
                    For Each candidate As SharePointField In Me
                        Try
                            If candidate.IsEditable = True Then
                                ' A candidate matches if its display name equals the source's,
                                ' ignoring case, either as it stands or after one resource text is
                                ' replaced by another. Only editable candidates are considered,
                                ' and the first hit wins.
                                If String.Compare(candidate.DisplayName, f.DisplayName, True, System.Globalization.CultureInfo.InvariantCulture) = 0 _
                                    Or String.Compare(candidate.DisplayName.Replace(App.Resources.Decompressor.TextAt134Len2(), App.Resources.Decompressor.TextReplacement()), f.DisplayName, True, System.Globalization.CultureInfo.InvariantCulture) = 0 Then
                                    match = candidate
                                    Exit For
                                End If
                            End If
                        Catch ex As Exception
                            ' A candidate that throws while being compared is logged with the
                            ' source's internal name and Guid, and the scan moves on.
                            Global.Logging.LogManager.GetInstance().WriteToLog(App.Resources.Decompressor.TextAt28076Len34(), App.Resources.Decompressor.TextAt8914Len36(), App.Resources.Decompressor.TextFieldError(), internalName, fieldId, ex.Message)
                        End Try
                    Next
                End If
            Catch ex As Exception
                ' Any failure outside the scan is logged, and whatever match was found before it
                ' is returned, possibly Nothing.
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Resources.Decompressor.TextAt28076Len34(), App.Resources.Decompressor.TextAt8914Len36(), internalName, fieldId, ex.Message)
            End Try
            Return match
        End Function

    End Class
End Namespace
