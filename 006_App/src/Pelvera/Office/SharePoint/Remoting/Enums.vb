' Numeric codes for the remote SharePoint layer: permission bit masks, list, site and version
' kinds, and view scopes. The sub-namespaces then hold serializable enums that XmlSerializer reads
' and writes by member name. Masks are combined with Or and tested with And, and the permission
' enums use the same bit positions for matching rights. SPBasePermissionsComplete names every one
' of its 64 bits.
Namespace Pelvera.Office.SharePoint.Remoting
    Public Enum DraftVisibilityType As Integer
        Reader = 0
        Author = 1
        Approver = 2
    End Enum

    ''' <summary>
    ''' An Integer mask holding only the low list bits. Its values equal those in SPBasePermissions,
    ''' so a list mask converts by value: ViewListItems Or EditListItems is 5 in both.
    ''' </summary>
    Public Enum ListPermissions As Integer
        EmptyMask = 0
        ViewListItems = 1
        AddListItems = 2
        EditListItems = 4
        DeleteListItems = 8
        ApproveItems = 16
        OpenItems = 32
        ViewVersions = 64
        DeleteVersions = 128
        CancelCheckOut = 256
        ManagePersonalViews = 512
        ManageLists = 2048
        ViewFormPages = 4096
    End Enum

    ''' <summary>
    ''' Declared as ULong because bits above 31 are used: UseClientIntegration is 2^36 and
    ''' EnumeratePermissions is 2^62. Bit positions 10, 13-15, 31-35, 41-61 and 63 have no member
    ''' here.
    ''' </summary>
    Public Enum SPBasePermissions As ULong
        EmptyMask = 0UL
        ViewListItems = 1UL
        AddListItems = 2UL
        EditListItems = 4UL
        DeleteListItems = 8UL
        ApproveItems = 16UL
        OpenItems = 32UL
        ViewVersions = 64UL
        DeleteVersions = 128UL
        CancelCheckOut = 256UL
        ManagePersonalViews = 512UL
        ManageLists = 2048UL
        ViewFormPages = 4096UL
        open = 65536UL
        ViewPages = 131072UL
        AddAndCustomizePages = 262144UL
        ApplyThemeAndBorder = 524288UL
        ApplyStyleSheets = 1048576UL
        ViewUsageData = 2097152UL
        CreateSSCSite = 4194304UL
        ManageSubWebs = 8388608UL
        CreateGroups = 16777216UL
        ManagePermissions = 33554432UL
        BrowseDirectories = 67108864UL
        BrowseUserInfo = 134217728UL
        AddDelPrivateWebParts = 268435456UL
        UpdatePersonalWebParts = 536870912UL
        ManageWeb = 1073741824UL
        UseClientIntegration = 68719476736UL
        UseRemoteAPIs = 137438953472UL
        ManageAlerts = 274877906944UL
        CreateAlerts = 549755813888UL
        EditMyUserInfo = 1099511627776UL
        EnumeratePermissions = 4611686018427387904UL
        ''' <summary>
        ''' FullMask is 2^63 - 1, every bit but the top one, so it includes all members above. Test
        ''' a mask for it with equality, because And with FullMask is non-zero for any non-empty
        ''' mask.
        ''' </summary>
        FullMask = 9223372036854775807UL
    End Enum

    ''' <summary>
    ''' Repeats SPBasePermissions and fills its gaps with Hidden members, so each single bit from 0
    ''' to 63 has a name.
    ''' </summary>
    Public Enum SPBasePermissionsComplete As ULong
        EmptyMask = 0UL
        ViewListItems = 1UL
        AddListItems = 2UL
        EditListItems = 4UL
        DeleteListItems = 8UL
        ApproveItems = 16UL
        OpenItems = 32UL
        ViewVersions = 64UL
        DeleteVersions = 128UL
        CancelCheckOut = 256UL
        ManagePersonalViews = 512UL
        HiddenManageLists = 1024UL
        ManageLists = 2048UL
        ViewFormPages = 4096UL
        HiddenOpen1 = 8192UL
        HiddenOpen2 = 16384UL
        HiddenOpen3 = 32768UL
        Open = 65536UL
        ViewPages = 131072UL
        AddAndCustomizePages = 262144UL
        ApplyThemeAndBorder = 524288UL
        ApplyStyleSheets = 1048576UL
        ViewUsageData = 2097152UL
        CreateSSCSite = 4194304UL
        ManageSubWebs = 8388608UL
        CreateGroups = 16777216UL
        ManagePermissions = 33554432UL
        BrowseDirectories = 67108864UL
        BrowseUserInfo = 134217728UL
        AddDelPrivateWebParts = 268435456UL
        UpdatePersonalWebParts = 536870912UL
        ManageWeb = 1073741824UL
        HiddenUseClientIntegration1 = 2147483648UL
        HiddenUseClientIntegration2 = 4294967296UL
        HiddenUseClientIntegration3 = 8589934592UL
        HiddenUseClientIntegration4 = 17179869184UL
        HiddenUseClientIntegration5 = 34359738368UL
        UseClientIntegration = 68719476736UL
        UseRemoteAPIs = 137438953472UL
        ManageAlerts = 274877906944UL
        CreateAlerts = 549755813888UL
        EditMyUserInfo = 1099511627776UL
        HiddenEnumeratePermission1 = 2199023255552UL
        HiddenEnumeratePermission2 = 4398046511104UL
        HiddenEnumeratePermission3 = 8796093022208UL
        HiddenEnumeratePermission4 = 17592186044416UL
        HiddenEnumeratePermission5 = 35184372088832UL
        HiddenEnumeratePermission6 = 70368744177664UL
        HiddenEnumeratePermission7 = 140737488355328UL
        HiddenEnumeratePermission8 = 281474976710656UL
        HiddenEnumeratePermission9 = 562949953421312UL
        HiddenEnumeratePermission10 = 1125899906842624UL
        HiddenEnumeratePermission11 = 2251799813685248UL
        HiddenEnumeratePermission12 = 4503599627370496UL
        HiddenEnumeratePermission13 = 9007199254740992UL
        HiddenEnumeratePermission14 = 18014398509481984UL
        HiddenEnumeratePermission15 = 36028797018963968UL
        HiddenEnumeratePermission16 = 72057594037927936UL
        HiddenEnumeratePermission17 = 144115188075855872UL
        HiddenEnumeratePermission18 = 288230376151711744UL
        HiddenEnumeratePermission19 = 576460752303423488UL
        HiddenEnumeratePermission20 = 1152921504606846976UL
        HiddenEnumeratePermission21 = 2305843009213693952UL
        EnumeratePermissions = 4611686018427387904UL
        FullMask = 9223372036854775807UL
        ''' <summary>
        ''' This is 2^63, the one bit FullMask leaves out, so FullMask Or FullMaskComplete sets all
        ''' 64 bits.
        ''' </summary>
        FullMaskComplete = 9223372036854775808UL
    End Enum

    ''' <summary>
    ''' UnspecifiedBaseType, at -1, marks no type. Unused holds 2, so DiscussionBoard, Survey and
    ''' Issue keep the values 3 to 5.
    ''' </summary>
    Public Enum SPBaseType As Integer
        UnspecifiedBaseType = -1
        GenericList = 0
        DocumentLibrary = 1
        Unused = 2
        DiscussionBoard = 3
        Survey = 4
        Issue = 5
    End Enum

    ''' <summary>
    ''' Members are listed out of numeric order. Every value is explicit, so the order carries no
    ''' meaning.
    ''' </summary>
    Public Enum SPListTemplateType As Integer
        Announcements = 104
        Contacts = 105
        CustomGrid = 120
        DataSources = 110
        DiscussionBoard = 108
        DocumentLibrary = 101
        Events = 106
        GenericList = 100
        InvalidType = -1
        IssueTracking = 1100
        Links = 103
        ListTemplateCatalog = 114
        PictureLibrary = 109
        Survey = 102
        Tasks = 107
        WebPartCatalog = 113
        WebTemplateCatalog = 111
        XMLForm = 115
    End Enum

    ''' <summary>
    ''' An Integer mask in which FullMask, at -1, sets all 32 bits in two's complement.
    ''' ManageListPermissions takes 1024, the bit SPBasePermissions leaves unnamed.
    ''' </summary>
    Public Enum SPRights As Integer
        FullMask = -1
        EmptyMask = 0
        ViewListItems = 1
        AddListItems = 2
        EditListItems = 4
        DeleteListItems = 8
        CancelCheckOut = 256
        ManagePersonalViews = 512
        ManageListPermissions = 1024
        ManageLists = 2048
        OpenWeb = 65536
        ViewPages = 131072
        AddAndCustomizePages = 262144
        ApplyThemeAndBorder = 524288
        ApplyStyleSheets = 1048576
        ViewUsageData = 2097152
        CreateSSCSite = 4194304
        ManageSubWebs = 8388608
        CreatePersonalGroups = 16777216
        ManageRoles = 33554432
        BrowseDirectories = 67108864
        BrowseUserInfo = 134217728
        AddDelPrivateWebParts = 268435456
        UpdatePersonalWebParts = 536870912
        ManageWeb = 1073741824
    End Enum

    ''' <summary>
    ''' None is 0, so an enum field of this type that was never assigned reads as None.
    ''' </summary>
    Public Enum SPRoleType As Integer
        None = 0
        Guest = 1
        Reader = 2
        Contributor = 3
        WebDesigner = 4
        Administrator = 5
    End Enum

    Public Enum SPSiteType As Integer
        PortalSite = 0
        Area = 1
        Site = 2
    End Enum

    ''' <summary>
    ''' Only two families exist, and an unassigned field reads as SharePoint2003 because that member
    ''' is 0.
    ''' </summary>
    Public Enum SPVersionFamily As Integer
        SharePoint2003 = 0
        SharePoint2007 = 1
    End Enum

    Public Enum SPVersionType As Integer
        WSS_Version_2 = 0
        SPS_2003 = 1
        WSS_Version_3 = 2
        MOSS_2007 = 3
    End Enum

    ''' <summary>
    ''' Default is bracketed because it is a Visual Basic keyword, and code still refers to it as
    ''' SPViewScope.Default.
    ''' </summary>
    Public Enum SPViewScope As Integer
        [Default] = 0
        FilesOnly = 1
        Recursive = 2
        RecursiveAll = 3
    End Enum

    ''' <summary>
    ''' Holds the site-level SPBasePermissions values from open (2^16) upward, without CreateAlerts.
    ''' Its FullMask still spans the list bits below 2^16.
    ''' </summary>
    Public Enum SitePermissions As ULong
        open = 65536UL
        ViewPages = 131072UL
        AddAndCustomizePages = 262144UL
        ApplyThemeAndBorder = 524288UL
        ApplyStyleSheets = 1048576UL
        ViewUsageData = 2097152UL
        CreateSSCSite = 4194304UL
        ManageSubWebs = 8388608UL
        CreateGroups = 16777216UL
        ManagePermissions = 33554432UL
        BrowseDirectories = 67108864UL
        BrowseUserInfo = 134217728UL
        AddDelPrivateWebParts = 268435456UL
        UpdatePersonalWebParts = 536870912UL
        ManageWeb = 1073741824UL
        UseClientIntegration = 68719476736UL
        UseRemoteAPIs = 137438953472UL
        ManageAlerts = 274877906944UL
        EditMyUserInfo = 1099511627776UL
        EnumeratePermissions = 4611686018427387904UL
        FullMask = 9223372036854775807UL
    End Enum

    ''' <summary>
    ''' Values run 0 to 2 in the order given, so User is what an unassigned field holds.
    ''' </summary>
    Public Enum UserGroupType As Integer
        User = 0
        DomainGroup = 1
        SharePointGroup = 2
    End Enum
End Namespace

Namespace Pelvera.Office.SharePoint.Remoting.AuthenticationManagement
    ''' <summary>
    ''' With no explicit values, members count up from 0 in order. XmlSerializer writes and reads
    ''' each one by its member name, so renaming a member changes the text exchanged with the
    ''' service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42")> _
    <System.Serializable()> _
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")> _
    Public Enum LoginErrorCode
        NoError
        NotInFormsAuthenticationMode
        PasswordNotMatch
    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42")> _
    <System.Serializable()> _
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")> _
    Public Enum AuthenticationMode
        None
        Windows
        Passport
        Forms
    End Enum
End Namespace

Namespace Pelvera.Office.SharePoint.Remoting.AreaManagement
    ''' <summary>
    ''' Follows the same name-based XML mapping as the enums above, but under a different XML
    ''' namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42")> _
    <System.Serializable()> _
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/")> _
    Public Enum AreaNavigation
        Show
        Hide
    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42")> _
    <System.Serializable()> _
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/")> _
    Public Enum ListingType
        Keyword
        Site
        TeamSite
        News
        ExternalUrl
        Person
    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42")> _
    <System.Serializable()> _
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/")> _
    Public Enum ListingStatus
        Pending
        Approved
        Rejected
        Archived
    End Enum
End Namespace

Namespace Pelvera.Office.SharePoint.Remoting.PeopleManagement
    ''' <summary>
    ''' A Flags enum in which None is 1 rather than 0, so None is a bit of its own that can be
    ''' combined. All, at 32, is likewise its own bit and not the union of the others. User Or
    ''' SecurityGroup gives 10, and XmlSerializer writes a combined value as the member names
    ''' separated by spaces.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42")> _
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")> _
    <System.Serializable()> _
    <System.Flags()> _
    Public Enum SPPrincipalType
        None = 1

        User = 2

        DistributionList = 4

        SecurityGroup = 8

        SharePointGroup = 16

        All = 32
    End Enum
End Namespace

Namespace Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42")> _
    <System.Serializable()> _
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")> _
    Public Enum AclType
        Unknown

        Unique

        Inherited

        ''' <summary>
        ''' Error is bracketed because it is a Visual Basic keyword.
        ''' </summary>
        [Error]
    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42")> _
    <System.Serializable()> _
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")> _
    Public Enum RoleInheritanceModifyType
        Break

        BreakAndCopyAssignments

        ResetBreak
    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42")> _
    <System.Serializable()> _
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")> _
    Public Enum SecurableObjectType
        Web

        List

        ListItem
    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42")> _
    <System.Serializable()> _
    <System.Flags()> _
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")> _
    Public Enum WebUpdateType
        ''' <summary>
        ''' A Flags enum, so asking for both updates gives 3.
        ''' </summary>
        UpdateTimeZone = 1

        UpdateSortOrder = 2
    End Enum
End Namespace

Namespace Pelvera.Office.SharePoint.Remoting.SiteDataManagement
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42")> _
    <System.Serializable()> _
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")> _
    Public Enum ObjectType
        ''' <summary>
        ''' Implicit values 0 to 7 follow the listed order from VirtualServer to
        ''' ListItemAttachments. Inserting a member moves the values of every member after it.
        ''' </summary>
        VirtualServer

        ContentDatabase

        SiteCollection

        Site

        List

        Folder

        ListItem

        ListItemAttachments
    End Enum
End Namespace

Namespace Pelvera.Office.SharePoint.Remoting.WebManagement
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42")> _
    <System.Serializable()> _
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")> _
    Public Enum CustomizedPageStatus
        None

        Uncustomized

        Customized
    End Enum
End Namespace

Namespace Pelvera.Office.SharePoint.Remoting.Search
    ''' <summary>
    ''' Which search endpoint answered: the enterprise one (search.asmx) or the standard one
    ''' (spsearch.asmx). None means neither did.
    ''' </summary>
    Public Enum SearchServiceType As Integer
        None = 0
        EnterpriseSearch = 1
        StandardSearch = 2
    End Enum

    Public Enum QueryType As Integer
        ''' <summary>
        ''' Keyword, at 0, is the only query type, and it is also what an unassigned field of this
        ''' type holds.
        ''' </summary>
        Keyword = 0
    End Enum

    Public Enum SearchResultType As Integer
        ''' <summary>
        ''' Implicit values 0 to 21 follow the listed order, starting with AllResults at 0. A member
        ''' added in the middle shifts every later value.
        ''' </summary>
        AllResults
        Announcements
        Contacts
        GenericList
        DocumentLibrary
        DataConnectionLibrary
        DiscussionBoard
        AllDocuments
        Events
        ExcelDocuments
        FormLibrary
        Issues
        KPIList
        Links
        PictureLibrary
        PowerPointPresentation
        ProjectTasks
        [Report]
        Survey
        Tasks
        WikiPageLibrary
        WordDocuments
    End Enum
End Namespace
