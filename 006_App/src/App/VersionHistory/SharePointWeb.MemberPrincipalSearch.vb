' Turns a numeric user or group id into a SiteUser or SiteGroup, using the owning web's cached
' user/group table. Search records the level and runs FindUserGroupRow. That method loads the
' table on first use, selects the single row for the id, and hands it to
' GetUserBasedOnGroupUserRow, which reads the principal type and builds the matching object.
' Callers read PrincipalType, User and Group afterwards. User and Group stay Nothing when no
' single row matches or when the row's ids are not positive.
Imports App.Resources
Imports App.SharePoint.Sync
Imports Logging
Imports App.Text
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement
Imports Pelvera.Office.SharePoint.Remoting.Schema
Imports Pelvera.Office.SharePoint.Remoting.PeopleManagement

Namespace App.VersionHistory
  Partial Public Class SharePointWeb

    Friend Class MemberPrincipalSearch
      Implements IMemberSearchable

#Region "   Member Variables"
      Private m_srchlvl As MemberSearchType = MemberSearchType.ExcludeAdmin
      Private m_web As SharePointWeb = Nothing
      Private m_user As SiteUser = Nothing
      Private m_group As SiteGroup = Nothing
      ''' <summary>
      ''' Defaults to User and is overwritten from the matched row, so PrincipalType reports User
      ''' when no row was found on a first search.
      ''' </summary>
      Private m_spctype As SPPrincipalType = SPPrincipalType.User
      ''' <summary>
      ''' An id of zero or below skips the whole lookup, leaving every result property at its
      ''' default.
      ''' </summary>
      Private m_userid As Integer = -1
      Private m_userGroupRow As SiteUserGroup.UserGroupRow
#End Region

#Region "   Constructors"
      Friend Sub New(ByVal popweb As SharePointWeb, ByVal Userid As Integer)
        m_web = popweb
        m_userid = Userid
      End Sub
#End Region

#Region "   Properties"
      Public Sub Search(Optional ByVal searchLevel As MemberSearchType = MemberSearchType.Any) Implements IMemberSearchable.Search
        m_srchlvl = searchLevel
        Call FindUserGroupRow()
      End Sub
#End Region

#Region "   Member Functions"

#Region "       Private Member Functions"
      Private Sub FindUserGroupRow()
        Dim dataRows() As DataRow = Nothing

        ' Cleared first so that a repeated Search never reuses a row found by an earlier call.
        m_userGroupRow = Nothing

        If m_userid > 0 Then
          ' Both calls run only when the web has no table yet; after that, this search and the
          ' web's own lookups share the one loaded table.
          If m_web.m_userGroupTable Is Nothing Then
            m_web.EnsureUserGroupTable()
            m_web.LoadUserGroups()
          End If
          Try
            If Not m_web.m_userGroupTable Is Nothing Then
              ' The filter is the same id filter that SharePointWeb.GetUserName uses, applied to
              ' the formatted id.
              dataRows = m_web.m_userGroupTable.Select(String.Concat(Decompressor.axu(), TextEncoder.FormatValue(m_userid)))

              ' Zero matches or several matches both count as no match; only an exact single hit
              ' is used.
              If Not dataRows Is Nothing AndAlso dataRows.Length = 1 Then
                m_userGroupRow = DirectCast(dataRows(0), SiteUserGroup.UserGroupRow)
              End If
            End If
          Catch ex As Exception
            m_userGroupRow = Nothing
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axv(), Decompressor.axw(), Decompressor.axx(), m_userid, ex.Message)
          Finally
            dataRows = Nothing
          End Try

          ' Runs even after a failed select, and returns at once because m_userGroupRow is
          ' Nothing.
          GetUserBasedOnGroupUserRow()
        End If
      End Sub

      Private Sub GetUserBasedOnGroupUserRow()
        If Not m_userGroupRow Is Nothing Then

          m_spctype = SPPrincipalType.User
          Try
            Dim groupsValue As String = CStr(m_userGroupRow(Decompressor.axk()))
            Dim userGroupType As Int32 = CInt(m_spctype)
            ' When the value does not parse, TryParse writes 0 over the User default.
            Integer.TryParse(groupsValue, userGroupType)
            m_spctype = CType(userGroupType, SPPrincipalType)

            'If the given user or group is an AD user or AD group, create an XUser
            If (m_spctype = SPPrincipalType.User Or m_spctype = SPPrincipalType.SecurityGroup) Then
              Dim UserInfoId As Integer = -1
              Dim sLoginName As String = String.Empty
              Dim sDisplayName As String = String.Empty
              Dim Email As String = String.Empty
              Dim notes As String = String.Empty
              Dim userType As Boolean = False
              Dim bIsDomainGroup As Boolean = False

              Integer.TryParse(CStr(m_userGroupRow(Decompressor.axl())), UserInfoId)
              ' A row whose id is missing, unparsable or not positive produces no SiteUser, so
              ' User keeps its earlier value.
              If UserInfoId > 0 Then
                sLoginName = m_userGroupRow(Decompressor.axm()).ToString()
                sDisplayName = m_userGroupRow(Decompressor.axn()).ToString()
                Email = m_userGroupRow(Decompressor.axo()).ToString()
                notes = m_userGroupRow(Decompressor.axp()).ToString()
                Boolean.TryParse(CStr(m_userGroupRow(Decompressor.axq())), userType)
                ' The XUser is flagged as a domain group only when the row's type parsed to
                ' SecurityGroup.
                bIsDomainGroup = (m_spctype = SPPrincipalType.SecurityGroup)

                Dim oXuser As New XUser(UserInfoId, "", sLoginName, sDisplayName, Email, notes, userType, bIsDomainGroup)
                m_user = New SiteUser(m_web, oXuser)
              End If

            ElseIf m_spctype = SPPrincipalType.SharePointGroup Then

              Dim iID As Int32 = -1
              Dim iOwnerID As Int32 = -1
              Dim sTitle As String = String.Empty
              Dim sNotes As String = String.Empty

              Integer.TryParse(CStr(m_userGroupRow(Decompressor.axl())), iID)
              Integer.TryParse(CStr(m_userGroupRow(Decompressor.axr())), iOwnerID)

              ' Both the group id and the owner id must be positive; a group row whose owner id is
              ' missing or not positive yields no SiteGroup.
              If iID > 0 And iOwnerID > 0 Then
                sTitle = m_userGroupRow(Decompressor.axm()).ToString()
                sNotes = m_userGroupRow(Decompressor.axp()).ToString()

                Dim ogroup As New XGroup(iID, sTitle, sNotes, iOwnerID, True)
                m_group = New SiteGroup(m_web, ogroup)
              End If
            End If
          Catch ex As Exception
            ' Any failure while reading or converting columns is logged and swallowed. User and
            ' Group are left as they were before this row was processed.
            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.axs(), Decompressor.axt(), m_userid, ex.Message)
          End Try
        End If
      End Sub
#End Region

#Region "       Properties"
      Public ReadOnly Property PrincipalType() As SPPrincipalType
        Get
          Return m_spctype
        End Get
      End Property

      Public ReadOnly Property User() As SiteUser
        Get
          Return m_user
        End Get
      End Property

      Public ReadOnly Property Group() As SiteGroup
        Get
          Return m_group
        End Get
      End Property
#End Region

#End Region
    End Class

  End Class
End Namespace
