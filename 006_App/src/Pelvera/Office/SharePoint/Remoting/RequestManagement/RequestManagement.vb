Namespace Pelvera.Office.SharePoint.Remoting.RequestManagement
    ''' <summary>
    ''' The kinds of request SharePointRequestClient.ExecuteRequest hands to PageSearcher; each
    ''' value names the collector it is sent with.
    ''' </summary>
    Public Enum RequestType As Integer
        ''' <summary>
        ''' Members number from 0 in declaration order, so CollectSubWeb is 0 and CollectList is 16.
        ''' Adding a member anywhere but the end shifts every later value for code that stores or
        ''' casts the integer.
        ''' </summary>
        CollectSubWeb
        CollectSubArea
        CollectListWithXmlResult
        CollectViewWithXmlResult
        CollectListItemWithXmlResult
        CollectFileVersions
        CollectFolderVersions
        CollectAttachments
        CollectScope
        CollectManagedProperty
        SearchPrincipals
        CollectListItems
        CollectListFields
        CollectGroupUsers
        CollectRolesAndPermissions
        CollectSearchResults
        CollectList
    End Enum

    ''' <summary>
    ''' What a URL resolved to. Unknown means nothing was found.
    ''' </summary>
    Public Enum RemoteObjectType As Integer
        ''' <summary>
        ''' Unknown is 0, which is the default of any unassigned field of this type, so an object
        ''' that was never resolved reads as Unknown.
        ''' </summary>
        Unknown
        Web
        List
        Folder
        File
        ListItem
    End Enum

    Public Enum RemoteObjectStatus As Integer
        NotVerified
        Verified
        ''' <summary>
        ''' Error needs brackets because it is a Visual Basic keyword; callers still write
        ''' RemoteObjectStatus.Error.
        ''' </summary>
        [Error]
    End Enum

    Public Enum RemoteObjectCopyType As Integer
        Equivalent
        DataLossSafe
    End Enum

    ''' <summary>
    ''' These members share names with RemoteObjectType but not values: SearchType.List is 1 while
    ''' RemoteObjectType.List is 2, so converting one to the other through its integer changes the
    ''' kind.
    ''' </summary>
    Public Enum SearchType As Integer
        Any
        List
        Folder
        File
        ListItem
    End Enum

    Public Enum MemberSearchType As Integer
        Any
        ExcludeAdmin
    End Enum

    Public Enum UserIDQueryType As Integer
        Automatic
        LoginName
        DisplayName
        Email
    End Enum

    Public Enum UserNameQueryType As Integer
        DisplayName
    End Enum

    ''' <summary>
    ''' The values are the check-in types of the lists service's CheckInFile.
    ''' </summary>
    Public Enum CheckInType As Integer
        ''' <summary>
        ''' Only 0 and 2 are named; a cast such as CType(1, CheckInType) still compiles and yields
        ''' an unnamed value.
        ''' </summary>
        MinorCheckin = 0
        OverwriteCheckin = 2
    End Enum

    Public Interface ICopyable(Of T, TCreate, TUpdate)
        Function GetCreateSchema() As TCreate
        Function GetUpdateSchema(ByVal source As T, ByVal copy As RemoteObjectCopyType) As TUpdate
    End Interface

    Public Interface ICopyableCollection(Of T, TCreate, TUpdate)
        Function Create(ByVal remoteObjectList As List(Of T)) As TCreate
        Function Update(ByVal remoteObjectList As List(Of T)) As TUpdate
        Function GetEquivalent(ByVal source As T) As T
        Function GetUnavailable(ByVal source As CollectionBase) As List(Of T)
    End Interface
End Namespace
