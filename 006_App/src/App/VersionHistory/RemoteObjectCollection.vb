' Keeps the role definitions of one SharePointWeb and copies role definitions into that web. A
' collector fills the list through OnCollect, which wraps each result in a RoleDefinition tied to
' the web given to the constructor. GetEquivalent finds this collection's counterpart for a role
' from another collection, and GetUnavailable uses it to list the source roles that have no
' counterpart. Create and Update push roles to the web through the request manager's Collector,
' and Remove deletes a role remotely and then from the local list. Errors are logged and
' swallowed, so results come back as Nothing, False or partial lists rather than exceptions.
Imports System.Xml
Imports App.Resources
Imports App.SharePoint.Sync
Imports Logging
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.Schema
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement

Namespace App.VersionHistory
    ''' <summary>
    ''' <para>This class represents a strongly typed <see cref="System.Collections.CollectionBase"/>, which holds all the <see cref="RoleDefinition"/> objects available for the corresponding
    ''' <see cref="SharePointWeb"/>.</para>
    ''' </summary>
    Public NotInheritable Class RemoteObjectCollection
        Inherits CollectionBase
        Implements IDisposable
        Implements IObjectCollectionHost
        Implements ICopyableCollection(Of RoleDefinition, XmlElement, XmlElement)

        ''' <summary>
        ''' The owning web, which supplies the request manager, URL and site family used by every
        ''' remote call here.
        ''' </summary>
        Private m_web As SharePointWeb
        Private m_disposed As Boolean = False


        Friend Sub New(ByVal w As SharePointWeb)
            m_web = w
        End Sub


        ''' <summary>
        ''' <para><see cref="SharePointWeb"/> object that represents the corresponding Parent <see cref="SharePointWeb"/> object.</para>
        ''' </summary>
        Public ReadOnly Property Context() As SharePointWeb
            Get
                Return Me.m_web
            End Get
        End Property


        ''' <summary>
        ''' <para>Indexer used to get the <see cref="RoleDefinition"/> object based on the <see cref="RoleDefinition.Name"/> stored.</para>
        ''' </summary>
        ''' <param name="roleName">Identifier used to fetch the required <see cref="RoleDefinition"/> object.</param>
        Default Public ReadOnly Property Item(ByVal roleName As String) As RoleDefinition
            Get
                ' Scans the list in order and returns the first role whose name matches.
                ' String.Compare with two arguments is case-sensitive and culture-aware, so
                ' "Readers" does not match "readers". The result is Nothing when no role matches,
                ' including when the list is empty.
                Dim role As RoleDefinition = Nothing
                Dim e As IEnumerator = Me.InnerList.GetEnumerator
                While e.MoveNext
                    Dim r As RoleDefinition = CType(e.Current, RoleDefinition)
                    If String.Compare(r.Name, roleName) = 0 Then
                        role = r
                        Exit While
                    End If
                End While

                Return role
            End Get
        End Property


        Public Function Remove(ByVal role As RoleDefinition) As Boolean
            Dim result As Boolean = False
            Dim w As PageSearcher = Nothing
            Dim webUrl As String = String.Empty

            ' A Nothing role returns False without any remote call.
            If role Is Nothing Then
                Return result
            End If

            Try
                w = Me.Context.RequestManager.Collector
                webUrl = Me.Context.Url

                ' The remote definition is deleted first. The matching role is then taken out of
                ' this collection's inner list, so lookups here no longer find it.
                w.RemoveRole(webUrl, role.Name)
                ' If RemoveRole throws, the local list is left unchanged and False is returned.
                ' Once the remote delete returns, the method reports True even when no local entry
                ' had that name.
                Dim existing As RoleDefinition = Me.Item(role.Name)
                If Not existing Is Nothing Then
                    Me.InnerList.Remove(existing)
                End If
                result = True
            Catch ex As Exception
                result = False

                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt29154Len52(), Decompressor.TextAt2716Len12(), ex.Message)
            End Try

            Return result
        End Function

#Region "ICollectable"

        Public Sub OnCollect(ByVal result As CollectResult) Implements IObjectCollectionHost.OnCollect
            ' Each collected result must be a RemoteObjectInfo, or CType throws back to the
            ' collector. Every wrapped RoleDefinition is bound to this collection's web.
            Me.InnerList.Add(New RoleDefinition(Me.m_web, CType(result, RemoteObjectInfo)))
        End Sub

#End Region

        Public ReadOnly Property [Family]() As SPVersionFamily Implements IObjectCollectionHost.Family
            Get
                ' The family is read from the web's site context each time the property is
                ' accessed.
                Return Me.m_web.SiteContext.Family
            End Get
        End Property

        Public ReadOnly Property Url() As String Implements IObjectCollectionHost.Url
            Get
                Return Me.m_web.Url
            End Get
        End Property

#Region "IDisposable Members"

        ''' <summary>
        ''' Releases nothing; it only records that disposal happened, and a second call leaves the
        ''' flag set.
        ''' </summary>
        Protected Sub ReleaseResources(ByVal disposing As Boolean)
            If Not m_disposed Then

            End If
            Me.m_disposed = True
        End Sub

        Public Sub Dispose() Implements System.IDisposable.Dispose
            ReleaseResources(True)
            GC.SuppressFinalize(Me)
        End Sub

#End Region

        ''' <summary>
        ''' <para>Creates a new <see cref="XRoleDef"/> object, based on the passed <see cref="RoleDefinition"/> object.</para>
        ''' </summary>
        ''' <param name="remoteObjectList"/>
        Public Function Create(ByVal remoteObjectList As List(Of RoleDefinition)) As XmlElement Implements ICopyableCollection(Of RoleDefinition, XmlElement, XmlElement).Create
            ' A Nothing list does nothing. Each role is turned into a creation schema and added to
            ' this web. A failure is logged and the loop continues, so one bad role does not stop
            ' the rest. The function returns Nothing in every case, and the result for each role
            ' shows only in the log.
            If Not remoteObjectList Is Nothing Then

                Dim mainOMObject As PageSearcher = Me.Context.RequestManager.Collector
                Dim WebURL As String = Me.Context.Url

                Dim RoleChildWPp As RoleDefinition
                Dim WebRoleDef As XRoleDef
                For Each RoleChildWPp In remoteObjectList
                    WebRoleDef = Nothing
                    Try
                        WebRoleDef = RoleChildWPp.GetCreateSchema()
                        mainOMObject.AddRoleDefinition(WebURL, WebRoleDef)
                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt29154Len52(), Decompressor.TextAt3538Len12(), Decompressor.TextAt3876Len48(), ex.Message)
                    End Try
                Next
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' <para>Updates all the <see cref="XRoleDef"/> objects available in SharePoint destination
        ''' with the corresponding details available in the passed <see cref="RoleDefinition"/> object.</para>
        ''' </summary>
        ''' <param name="remoteObjectList"/>
        Public Function Update(ByVal remoteObjectList As List(Of RoleDefinition)) As XmlElement Implements ICopyableCollection(Of RoleDefinition, XmlElement, XmlElement).Update
            If Not remoteObjectList Is Nothing Then

                Dim mainOMObject As PageSearcher = Me.Context.RequestManager.Collector
                Dim WebURL As String = Me.Context.Url

                Dim RoleChildWPp As RoleDefinition
                Dim WebRoleDef As XRoleDef
                For Each RoleChildWPp In remoteObjectList
                    WebRoleDef = Nothing
                    Try
                        ' Update builds its payload with the same creation schema and identifies
                        ' the target definition by the source role's name.
                        WebRoleDef = RoleChildWPp.GetCreateSchema()
                        mainOMObject.UpdateRoleDefinition(WebURL, RoleChildWPp.Name, WebRoleDef)
                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt29154Len52(), Decompressor.bko(), Decompressor.TextAt3876Len48(), ex.Message)
                    End Try
                Next
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' <para>Gets equivalent <see cref="RoleDefinition"/> object.</para>
        ''' </summary>
        ''' <param name="source"><see cref="RoleDefinition"/> object.</param>
        Public Function GetEquivalent(ByVal source As RoleDefinition) As RoleDefinition Implements ICopyableCollection(Of RoleDefinition, XmlElement, XmlElement).GetEquivalent
            ' These defaults are returned when source is Nothing: reading source.Name throws, the
            ' outer catch logs, and Nothing comes back.
            Dim destinationroledefinition As RoleDefinition = Nothing
            Dim destinationname As String = String.Empty
            Dim destinationbasepermissions As SPBasePermissions = SPBasePermissions.EmptyMask
            Dim destinationrole As SPRoleType = SPRoleType.None

            Try
                destinationname = source.Name
                destinationbasepermissions = source.BasePermissions
                destinationrole = source.RoleType

                ' Matching runs in three stages, each tried only when the previous one found
                ' nothing: exact name first, then an identical BasePermissions mask, then the same
                ' RoleType.
                destinationroledefinition = Me.Item(destinationname)

                If destinationroledefinition Is Nothing Then
                    Dim childrow As RoleDefinition
                    For Each childrow In Me.InnerList
                        Try
                            ' The permissions must be equal as a whole mask, so a role with extra
                            ' permissions does not match, and the first match in list order wins.
                            ' Example: a source "Editors" with no same-named role here, whose mask
                            ' equals that of a local "Contributors", returns "Contributors".
                            If destinationbasepermissions = childrow.BasePermissions Then
                                destinationroledefinition = childrow
                                Exit For
                            End If
                        Catch ex As Exception
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt29154Len52(), Decompressor.TextAt4300Len26(), _
                            Decompressor.TextAt26360Len78(), ex.Message)
                        End Try
                    Next
                End If

                ' Without this check, a source role of type None would pair with the first local
                ' role of type None.
                If destinationrole <> SPRoleType.None AndAlso (destinationroledefinition Is Nothing) Then
                    Dim childrole As RoleDefinition
                    For Each childrole In Me.InnerList
                        Try
                            If destinationrole = childrole.RoleType Then
                                destinationroledefinition = childrole
                                Exit For
                            End If
                        Catch ex As Exception
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt29154Len52(), Decompressor.TextAt4300Len26(), _
                            Decompressor.TextAt24684Len64(), ex.Message)
                        End Try
                    Next
                End If
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt29154Len52(), Decompressor.TextAt4300Len26(), ex.Message)
            End Try

            Return destinationroledefinition
        End Function

        ''' <summary>
        ''' <para>Gets the <see cref="RoleDefinition"/> objects of the source that are not available.</para>
        ''' </summary>
        ''' <param name="source">Collection of <see cref="RoleDefinition"/> objects.</param>
        Public Function GetUnavailable(ByVal source As CollectionBase) As List(Of RoleDefinition) Implements ICopyableCollection(Of RoleDefinition, XmlElement, XmlElement).GetUnavailable
            Dim notavailableroledefinition As List(Of RoleDefinition) = Nothing

            Try
                ' The list is created before the loop, so a Nothing source, which throws when
                ' enumerated and is caught below, still yields an empty list rather than Nothing.
                notavailableroledefinition = New List(Of RoleDefinition)
                'Step 1: Iterate the source roledefinitions and compare with destination.
                Dim sourceroledef As RoleDefinition
                ' Each item of source is cast to RoleDefinition as it is read. A cast failure
                ' happens outside the inner Try, ends the loop in the outer catch, and returns the
                ' roles gathered so far.
                For Each sourceroledef In source
                    Dim destroledef As RoleDefinition = Nothing
                    Try
                        ' A role is unavailable only when none of the three stages in
                        ' GetEquivalent finds a counterpart, so a renamed role with the same
                        ' permissions counts as available.
                        destroledef = Me.GetEquivalent(sourceroledef)
                        If destroledef Is Nothing Then
                            notavailableroledefinition.Add(sourceroledef)
                        End If
                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt29154Len52(), Decompressor.TextAt3470Len28(), ex.Message)
                    End Try
                Next

            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt29154Len52(), Decompressor.TextAt3470Len28(), ex.Message)
            End Try

            Return notavailableroledefinition
        End Function

    End Class
End Namespace
