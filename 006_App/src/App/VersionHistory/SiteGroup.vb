' Wraps a site group read from an XGroup and sends membership changes for it through the web's
' request manager. AddUser and AddUsers both build an AddUserDescriptor of XUserAdd entries and
' pass it to the PageSearcher taken from Context.RequestManager.Collector, together with the
' group's Name and the SharePointGroup definition type. Failures are written to the log and not
' rethrown.
Imports App.Resources
Imports App.SharePoint.Sync
Imports Logging
Imports Pelvera.Office.SharePoint.Remoting.Schema

Namespace App.VersionHistory
    ''' <summary>
    ''' Represents a group of a site.
    ''' </summary>
    Public Class SiteGroup
        Inherits NamedPrincipal
        Private _description As String
        Private _ownerId As Integer
        Private _ownerIsUser As Boolean
        ''' <summary>
        ''' Name and Id go to NamedPrincipal; the description and owner fields are copied as they
        ''' stand.
        ''' </summary>
        Friend Sub New(ByVal web As SharePointWeb, ByVal groupInfo As XGroup)
            MyBase.New(groupInfo.Name, groupInfo.Id, web)
            _description = groupInfo.Description
            _ownerId = groupInfo.OwnerId
            _ownerIsUser = groupInfo.OwnerIsUser
        End Sub
        Public ReadOnly Property Description() As String
            Get
                Return _description
            End Get
        End Property
        Public ReadOnly Property OwnerId() As Integer
            Get
                Return _ownerId
            End Get
        End Property
        Public ReadOnly Property OwnerIsUser() As Boolean
            Get
                Return _ownerIsUser
            End Get
        End Property
        ''' <summary>
        ''' Adds the specified user to the group.
        ''' </summary>
        Public Sub AddUser(ByVal user As SiteUser)
            Dim descriptor As AddUserDescriptor
            Dim searcher As PageSearcher = Nothing
            Dim webUrl As String = String.Empty
            descriptor = Nothing
            ' A Nothing user makes the call do nothing, with no log entry.
            If user IsNot Nothing Then
                Try
                    searcher = Context.RequestManager.Collector
                    webUrl = Context.Url
                    descriptor = New AddUserDescriptor()
                    ' The user's name, login, email and notes are the only values sent.
                    descriptor.UserInfo.Add(New XUserAdd(user.Name, user.LoginName, user.Email, user.Notes))
                    searcher.AddUsers(webUrl, Name, PageSearcher.DefinitionType.SharePointGroup, descriptor)
                Catch ex As Exception
                    ' Any failure while reading the context, building the descriptor or sending is
                    ' logged with the exception message, and the caller sees a normal return.
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt30578Len14(), Decompressor.TextAt1358Len14(), ex.Message)
                End Try
            End If
        End Sub
        ''' <summary>
        ''' Adds the specified users to the group.
        ''' </summary>
        Public Sub AddUsers(ByVal users As List(Of SiteUser))
            Dim descriptor As AddUserDescriptor
            Dim searcher As PageSearcher = Nothing
            Dim webUrl As String = String.Empty
            descriptor = Nothing
            Dim user As SiteUser
            ' Nothing or an empty list returns without contacting the server.
            If users IsNot Nothing AndAlso users.Count > 0 Then
                Try
                    searcher = Context.RequestManager.Collector
                    webUrl = Context.Url
                    descriptor = New AddUserDescriptor()
                    For Each user In users
                        Try
                            descriptor.UserInfo.Add(New XUserAdd(user.Name, user.LoginName, user.Email, user.Notes))
                        Catch userEx As Exception
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt30578Len14(), Decompressor.TextAt1358Len14(), New Object() {Decompressor.TextAt30172Len14(), userEx.Message})
                        End Try
                    Next
                    ' All collected users go out in one request after the loop.
                    searcher.AddUsers(webUrl, Name, PageSearcher.DefinitionType.SharePointGroup, descriptor)
                Catch ex As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt30578Len14(), Decompressor.TextAt1358Len14(), ex.Message)
                End Try
            End If
        End Sub
        ''' <summary>
        ''' Always throws ApplicationException, whatever user is passed.
        ''' </summary>
        Public Sub RemoveUser(ByVal user As SiteUser)
            Throw New ApplicationException(Decompressor.TextAt29888Len42())
        End Sub
    End Class
End Namespace
