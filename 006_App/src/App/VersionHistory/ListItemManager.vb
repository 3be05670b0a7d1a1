' Wraps one remote list item for attachment work, and separately parses an item's security XML
' into flat lists of names. ListItemManager keeps the item passed to its constructor and reads
' list and URL details through the item's ParentList. It uploads or removes files through the
' RemoteDocument that GetAttachment returns. A collector calls OnCollect, which appends each
' attachment URL that CollectedNames then exposes. Both file methods report failure as the
' exception message instead of throwing, so callers check for an empty string. ListItemData does
' all its work in its constructor and leaves the results in its public fields.
Imports System.Collections.ObjectModel
Imports System.Xml
Imports System.IO
Imports App.Resources
Imports App.SharePoint.Sync
Imports Logging

Namespace App.VersionHistory

    Partial Public Class ListItemManager
        Implements ListItemBase

        ''' <summary>
        ''' Set once by the constructor, and every property and file method goes through it. If the
        ''' item is Nothing, the properties throw NullReferenceException and the file methods return
        ''' that exception's message.
        ''' </summary>
        Private m_Item As RemoteObject2

        ''' <summary>
        ''' Only OnCollect fills this list, in the order results arrive, and it keeps duplicates.
        ''' </summary>
        Private ListOfAttachments As New List(Of String)

        Friend Sub New(ByVal li As RemoteObject2)
            Me.m_Item = li
        End Sub

        ''' <summary>
        ''' <see cref="RemoteObject2"/> object.
        ''' </summary>
        Public ReadOnly Property Context() As RemoteObject2
            Get
                Return Me.m_Item
            End Get
        End Property


        Public ReadOnly Property ListInfo() As SharePointList
            Get
                Return Me.m_Item.ParentList
            End Get
        End Property

        ''' <summary>
        ''' <para>Collection of names collected for a list item.</para>
        ''' </summary>
        Public ReadOnly Property CollectedNames() As ReadOnlyCollection(Of String)
            Get
                ' AsReadOnly returns a wrapper over the same list, so URLs collected later still
                ' appear through a collection obtained earlier.
                Return Me.ListOfAttachments.AsReadOnly
            End Get
        End Property


        ''' <summary>Uploads the contents of a stream to a designated list item.</summary>
        ''' <param name="filename">Name of the file to be uploaded.</param>
        ''' <param name="filestream">Stream containing the contents of the file.</param>
        ''' <returns>Error message, or an empty string on success.</returns>
        Public Function UploadItem(ByVal filename As String, ByVal filestream As Stream) As String
            Dim result As RemoteDocument = Nothing
            Dim filteredfilename As String = String.Empty

            ' Any failure lands in the catch, including a Nothing returned by GetAttachment. The
            ' message is logged and also returned, so the empty string set above is the only sign
            ' of success.
            Try
                result = Me.GetAttachment(filename)
                result.Upload(filestream, Decompressor.TextAt4644Len20(), False)
            Catch ex As Exception
                filteredfilename = ex.Message
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt6970Len44(), Decompressor.TextAt0Len6(), ex.Message)
            End Try

            Return filteredfilename
        End Function

        ''' <summary>Removes the file from the item.</summary>
        ''' <returns>Error message, or an empty string on success.</returns>
        ''' <param name="filename">The filename of the file to be deleted.</param>
        Public Function Remove(ByVal filename As String) As String
            Dim result As RemoteDocument = Nothing
            Dim fileDeleteStatus As String = String.Empty

            Try
                result = Me.GetAttachment(filename)
                ' Delete runs only on a verified document. An unverified one is left in place, and
                ' a fixed text from Decompressor is returned as the status without being logged.
                If result.IsVerified Then
                    result.Delete()
                Else
                    fileDeleteStatus = Decompressor.TextAt4136Len98()
                End If
            Catch ex As Exception
                fileDeleteStatus = ex.Message
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt6970Len44(), Decompressor.TextAt2716Len12(), ex.Message)
            End Try

            Return fileDeleteStatus
        End Function

#Region "IReadOnlyCollection Members"

        Public ReadOnly Property ListGuid() As String Implements ListItemBase.ListGuid
            Get
                ' This is the parent list's identifier, not the item's; ListItemID supplies the
                ' item's own identifier.
                Return Me.ListInfo.Id.ToString
            End Get
        End Property

        Public ReadOnly Property ListItemID() As String Implements ListItemBase.ListItemID
            Get
                Return CStr(Me.m_Item.Id)
            End Get
        End Property

#End Region

#Region "ICollectable Members"

        Public Sub OnCollect(ByVal result As CollectResult) Implements ListItemBase.OnCollect
            ' CType throws InvalidCastException if the collector passes a result that is not an
            ' AttachmentInfo, and nothing here catches it.
            Dim iar As AttachmentInfo = CType(result, AttachmentInfo)
            ListOfAttachments.Add(iar.Url)
        End Sub

#End Region

        Public ReadOnly Property Url() As String Implements ListItemBase.Url
            Get
                ' The URL comes from the parent list's context, so every item in the same list
                ' reports the same URL.
                Return Me.ListInfo.Context.Url
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Holds one user's security data for a list item. Only the constructor fills the fields, and
    ''' they stay public and writable.
    ''' </summary>
    Public Class ListItemData
        Friend Sub New(ByVal userLogin As String, ByVal listItemGuid As String, ByVal itemsecurity As XmlElement)
            Dim RoleElement As XmlElement = Nothing
            Dim RoleName As String = Nothing
            Dim Role As String = Nothing
            Dim Inheritance As Boolean
            Dim CurrentChild As XmlElement
            ' One outer Try covers everything. A Nothing login, id or element throws here, the
            ' catch logs it with the login and id, and any fields set before the failure keep
            ' their values.
            Try
                Me.Name = userLogin.Trim
                Me.Id = listItemGuid.Trim
                ' Clone copies the whole subtree, so later changes to the caller's element do not
                ' reach Source.
                Me.Source = CType(itemsecurity.Clone, XmlElement)
                ' Each of the three attributes is copied only when it is present; otherwise its
                ' field stays Nothing.
                If itemsecurity.HasAttribute(Decompressor.TextAt6Len10()) Then
                    Me.FirstAttribute = itemsecurity.GetAttribute(Decompressor.TextAt6Len10())
                End If
                If itemsecurity.HasAttribute(Decompressor.axp()) Then
                    Me.SecondAttribute = itemsecurity.GetAttribute(Decompressor.axp())
                End If
                If itemsecurity.HasAttribute(Decompressor.bid()) Then
                    Me.ThirdAttribute = itemsecurity.GetAttribute(Decompressor.bid())
                End If
                ' The indexer returns the first child element with that name, or Nothing. When it
                ' returns Nothing, no names are gathered.
                RoleElement = itemsecurity(Decompressor.TextAt2704Len12())
                If Not RoleElement Is Nothing Then
                    For Each CurrentChild In RoleElement
                        Try
                            ' Both values are reset for each child so that a failure on this child
                            ' cannot carry the previous child's values into the add below.
                            Role = String.Empty
                            RoleName = String.Empty
                            If CurrentChild.HasAttribute(Decompressor.TextAt1840Len16()) Then
                                ' Boolean.Parse accepts only true or false text, ignoring case and
                                ' surrounding white space. Anything else throws into the inner
                                ' catch, which logs and clears the flag. RoleName is then still
                                ' empty, so the child is skipped.
                                Inheritance = Boolean.Parse(CurrentChild.Attributes(Decompressor.TextAt1840Len16()).Value)
                            Else
                                Inheritance = False
                            End If
                            If CurrentChild.HasAttribute(Decompressor.axm()) Then
                                Role = CurrentChild.Attributes(Decompressor.axm()).Value
                            End If
                            If CurrentChild.HasAttribute(Decompressor.axl()) Then
                                RoleName = CurrentChild.Attributes(Decompressor.axl()).Value
                            End If
                        Catch ex As Exception
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt1594Len26(), Decompressor.bkr(), Decompressor.TextAt1068Len46(), ex.Message)
                            Inheritance = False
                        End Try
                        ' A child counts only when the attribute read into RoleName is non-empty.
                        ' FlaggedNames then receives the Role value, not RoleName, and that value
                        ' is an empty string if Role was absent. Example: a child with RoleName
                        ' "A", Role "B" and flag text "True" adds "A" to Names and "B" to
                        ' FlaggedNames. If the flag is missing, only "A" is added.
                        If Not String.IsNullOrEmpty(RoleName) Then
                            Me.Names.Add(RoleName)
                            If Inheritance Then
                                Me.FlaggedNames.Add(Role)
                            End If
                        End If
                    Next
                End If

            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt1594Len26(), Decompressor.bkr(), userLogin, listItemGuid, ex.Message)
                ' When the role element was found, its raw XML is logged too, to record the input
                ' that was being parsed when the failure occurred.
                If (Not RoleElement Is Nothing) AndAlso RoleElement.OuterXml IsNot Nothing Then
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt1594Len26(), Decompressor.bkr(), RoleElement.OuterXml)
                End If
            End Try
        End Sub

        Public Name As String

        Public Id As String

        Public FirstAttribute As String

        Public SecondAttribute As String

        Public ThirdAttribute As String

        Public Source As XmlElement

        Public FlaggedNames As New List(Of String)

        Public Names As New List(Of String)

    End Class

End Namespace
