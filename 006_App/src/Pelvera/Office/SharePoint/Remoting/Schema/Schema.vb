' Defines the XML shapes of list items, content types, views, batches, webs, users, groups, roles
' and permissions as plain classes whose public fields map to XML attributes, child elements or
' text through System.Xml.Serialization attributes. The descriptor classes wrap lists of the
' smaller item classes under named container elements, so one serializer call on a descriptor
' writes or reads the whole tree. Apart from constructors there is no behavior. The only shared
' state is the field defaults set when an instance is built, some of them supplied by Decompressor
' calls, so no call order is needed.
Imports System.Xml.Serialization
Imports Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement
Imports App.Resources

Namespace Pelvera.Office.SharePoint.Remoting.Schema


    ''' <summary>
    ''' Serializes as an element with two attributes, for example memberid="5" mask="…". The
    ''' attribute names are the field names exactly, so renaming a field changes the XML.
    ''' </summary>
    Public Class ListItemPermissionSchema
        <System.Xml.Serialization.XmlAttribute()> _
        Public memberid As System.Int32
        <System.Xml.Serialization.XmlAttribute()> _
        Public mask As System.String
        ''' <summary>
        ''' The empty public constructor lets XmlSerializer create instances while reading XML. The
        ''' Friend overload is only for building items in code.
        ''' </summary>
        Public Sub New()

        End Sub
        Friend Sub New(ByVal memberid As System.Int32, ByVal mask As System.String)
            Me.memberid = memberid
            Me.mask = mask
        End Sub
    End Class

    ''' <summary>
    ''' Every field is an attribute. The Boolean and Int32 fields are value types, so they are
    ''' always written, even when False or 0. String fields left as Nothing are left out of the XML.
    ''' </summary>
    Public Class ContentTypePropertiesSchema
        <System.Xml.Serialization.XmlAttribute()> _
        Public ID As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public BaseType As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public Name As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public Group As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public Hidden As System.Boolean
        <System.Xml.Serialization.XmlAttribute()> _
        Public [ReadOnly] As System.Boolean
        <System.Xml.Serialization.XmlAttribute()> _
        Public Description As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public [Sealed] As System.Boolean
        <System.Xml.Serialization.XmlAttribute()> _
        Public Version As System.Int32
        Public Sub New()
        End Sub
    End Class


    ''' <summary>
    ''' Written as a bare element whose only content is an ID attribute. ContentTypeMethodSchema
    ''' uses it as its Field child.
    ''' </summary>
    Public Class ContentTypeLinkFieldSchema
        <System.Xml.Serialization.XmlAttribute()> _
        Public ID As System.String
        Public Sub New()
        End Sub
        Public Sub New(ByVal ID As System.String)
            Me.ID = ID
        End Sub
    End Class

    ''' <summary>
    ''' ID is an attribute, while ErrorCode and Field are child elements. If Field is Nothing, no
    ''' Field element is written.
    ''' </summary>
    Public Class ContentTypeMethodSchema
        <System.Xml.Serialization.XmlAttribute()> _
        Public ID As System.String
        <System.Xml.Serialization.XmlElement()> _
        Public ErrorCode As System.String
        <System.Xml.Serialization.XmlElement()> _
        Public Field As ContentTypeLinkFieldSchema
        Public Sub New()
        End Sub
        Friend Sub New(ByVal ID As System.String, ByVal Field As ContentTypeLinkFieldSchema)
            Me.ID = ID
            Me.Field = Field
        End Sub
    End Class

    ''' <summary>
    ''' Written as a FieldRef item inside ViewDescriptor's ViewFields list, with the column name in
    ''' a Name attribute.
    ''' </summary>
    Public Class ViewLinkFieldSchema
        <System.Xml.Serialization.XmlAttribute()> _
        Public Name As System.String
        Public Sub New()
        End Sub
        Public Sub New(ByVal Name As System.String)
            Me.Name = Name
        End Sub
    End Class

    ''' <summary>
    ''' The number goes into the element text and Paged into an attribute. With the defaults, an
    ''' instance inside ViewDescriptor is written as &lt;RowLimit
    ''' Paged="true"&gt;100&lt;/RowLimit&gt;.
    ''' </summary>
    <System.Xml.Serialization.XmlType("RowLimit")> _
    Public Class ViewRowLimitSchema
        <System.Xml.Serialization.XmlText()> _
        Public Value As System.Int32 = 100
        <System.Xml.Serialization.XmlAttribute()> _
        Public Paged As System.Boolean = True
    End Class

    ''' <summary>
    ''' Each entry in Methods becomes a Method element inside a single Fields wrapper, and an empty
    ''' list still writes an empty Fields element.
    ''' </summary>
    <Serializable()> _
    Public Class MethodDescriptor
        <System.Xml.Serialization.XmlArray("Fields"), System.Xml.Serialization.XmlArrayItem("Method")> _
        Public Methods As New List(Of FieldCreateMethodSchema)
    End Class

    ''' <summary>
    ''' Written as a Permissions wrapper with one Permission child per list entry, each carrying its
    ''' memberid and mask attributes.
    ''' </summary>
    <Serializable()> _
    Public Class ListItemPermissionDescriptor
        <System.Xml.Serialization.XmlArray("Permissions"), System.Xml.Serialization.XmlArrayItem("Permission")> _
        Public Permissions As New List(Of ListItemPermissionSchema)
    End Class

    ''' <summary>
    ''' FieldRefs holds the Method entries. ContentTypes holds one properties element, created
    ''' eagerly so it is never Nothing unless a caller replaces it.
    ''' </summary>
    <Serializable()> _
    Public Class ContentTypeMethodDescriptor
        <System.Xml.Serialization.XmlArray("FieldRefs"), System.Xml.Serialization.XmlArrayItem("Method")> _
        Public Methods As New List(Of ContentTypeMethodSchema)
        <System.Xml.Serialization.XmlElement("ContentTypes")> _
        Public ContentTypes As New ContentTypePropertiesSchema
    End Class

    ''' <summary>
    ''' ViewFields, RowLimit and Query go into the XML. Type and MakeViewDefault are marked
    ''' XmlIgnore, so they travel only in memory and are neither written nor read.
    ''' </summary>
    <Serializable()> _
    Public Class ViewDescriptor
        <System.Xml.Serialization.XmlArray("ViewFields"), System.Xml.Serialization.XmlArrayItem("FieldRef")> _
        Public ViewFields As New List(Of ViewLinkFieldSchema)
        <System.Xml.Serialization.XmlElement()> _
        Public RowLimit As New ViewRowLimitSchema
        <System.Xml.Serialization.XmlElement()> _
        Public Query As System.String = Decompressor.DefaultViewQuery()
        <System.Xml.Serialization.XmlIgnore()> _
        Public [Type] As System.String = Decompressor.TextAt30504Len8()
        <System.Xml.Serialization.XmlIgnore()> _
        Public MakeViewDefault As Boolean = False
    End Class

    ''' <summary>
    ''' Name becomes an attribute and Value the element text, so ("Title", "Report") is written as
    ''' &lt;Field Name="Title"&gt;Report&lt;/Field&gt;.
    ''' </summary>
    Public Class XFieldListItem
        <System.Xml.Serialization.XmlAttribute()> _
        Public Name As System.String
        <System.Xml.Serialization.XmlText()> _
        Public Value As System.String
        Public Sub New()
        End Sub
        Public Sub New(ByVal Name As System.String, ByVal Value As System.String)
            Me.Name = Name
            Me.Value = Value
        End Sub
    End Class

    ''' <summary>
    ''' The Field list has XmlElement rather than XmlArray, so its entries appear as repeated Field
    ''' children directly under Method, with no wrapper. Cmd starts from a Decompressor default and
    ''' can be overwritten per instance.
    ''' </summary>
    Public Class XMethodListItem
        <System.Xml.Serialization.XmlAttribute()> _
        Public ID As System.Int32
        <System.Xml.Serialization.XmlAttribute()> _
        Public Cmd As System.String = Decompressor.DefaultMethodCommand()
        <System.Xml.Serialization.XmlElement()> _
        Public Field As New List(Of XFieldListItem)
    End Class

    ''' <summary>
    ''' Both batch classes share the XML type name Batch. This one carries exactly one Method child,
    ''' which is left out entirely when Method is Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlType("Batch")> _
    Public Class XBatchListItem
        ''' <summary>
        ''' Both OnError and PreCalc get their defaults from Decompressor calls when the instance is
        ''' built. The same calls are repeated in XBatchListItemEx, so a change to one class's
        ''' defaults should be mirrored in the other.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()> _
        Public OnError As System.String = Decompressor.TextAt30186Len16()
        <System.Xml.Serialization.XmlAttribute()> _
        Public ListVersion As System.Int32
        <System.Xml.Serialization.XmlAttribute()> _
        Public Version As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public PreCalc As System.String = Decompressor.DefaultPreCalc()
        <System.Xml.Serialization.XmlAttribute()> _
        Public Guid As System.Guid
        <System.Xml.Serialization.XmlAttribute()> _
        Public RootFolder As System.String
        <System.Xml.Serialization.XmlElement("Method")> _
        Public Method As XMethodListItem
    End Class

    ''' <summary>
    ''' Same attributes as XBatchListItem, but Method is a list, so N entries are written as N
    ''' sibling Method elements under Batch. An empty list writes none.
    ''' </summary>
    <System.Xml.Serialization.XmlType("Batch")> _
    Public Class XBatchListItemEx
        <System.Xml.Serialization.XmlAttribute()> _
        Public OnError As System.String = Decompressor.TextAt30186Len16()
        <System.Xml.Serialization.XmlAttribute()> _
        Public ListVersion As System.Int32
        <System.Xml.Serialization.XmlAttribute()> _
        Public Version As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public PreCalc As System.String = Decompressor.DefaultPreCalc()
        <System.Xml.Serialization.XmlAttribute()> _
        Public Guid As System.Guid
        <System.Xml.Serialization.XmlAttribute()> _
        Public RootFolder As System.String
        <System.Xml.Serialization.XmlElement()> _
        Public Method As New List(Of XMethodListItem)
    End Class

    ''' <summary>
    ''' Every value is an attribute. MemberIsUser and MemberGlobal are always written as true or
    ''' false, while Id, Mask and UserLogin are left out when Nothing.
    ''' </summary>
    Public Class XPermission
        <System.Xml.Serialization.XmlAttribute()> _
        Public Id As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public Mask As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public UserLogin As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public MemberIsUser As System.Boolean
        <System.Xml.Serialization.XmlAttribute()> _
        Public MemberGlobal As System.Boolean
        Public Sub New()

        End Sub
        Friend Sub New(ByVal Id As System.String, ByVal Mask As System.String, ByVal UserLogin As System.String, ByVal MemberIsUser As System.Boolean, ByVal MemberGlobal As System.Boolean)
            Me.Id = Id
            Me.Mask = Mask
            Me.UserLogin = UserLogin
            Me.MemberIsUser = MemberIsUser
            Me.MemberGlobal = MemberGlobal
        End Sub
    End Class

    ''' <summary>
    ''' Wraps XPermission entries as Permissions/Permission, the same element names
    ''' ListItemPermissionDescriptor uses but with a richer item type.
    ''' </summary>
    Public Class XPermissions
        <System.Xml.Serialization.XmlArray("Permissions"), System.Xml.Serialization.XmlArrayItem("Permission")> _
        Public Permissions As New List(Of XPermission)
    End Class

    ''' <summary>
    ''' Name, Description and BasePermissions are child elements rather than attributes. The enum
    ''' field is written by its member names, not by a number.
    ''' </summary>
    Public Class XRoleDef
        <System.Xml.Serialization.XmlElement()> _
        Public Name As System.String
        <System.Xml.Serialization.XmlElement()> _
        Public Description As System.String
        <System.Xml.Serialization.XmlElement()> _
        Public BasePermissions As SPBasePermissions
    End Class

    ''' <summary>
    ''' All settings are written as child elements, and the value-type fields are always present,
    ''' even at 0 or False.
    ''' </summary>
    Public Class XWebCreate
        <System.Xml.Serialization.XmlElement()> _
          Public Title As String
        <System.Xml.Serialization.XmlElement()> _
        Public Description As String
        <System.Xml.Serialization.XmlElement()> _
        Public Language As UInt32
        <System.Xml.Serialization.XmlElement()> _
        Public Template As String
        <System.Xml.Serialization.XmlElement()> _
        Public UseUniquePermissions As Boolean
        <System.Xml.Serialization.XmlElement()> _
        Public ConvertIfAlreadyExists As Boolean
    End Class

    ''' <summary>
    ''' XWebUpdate inherits every XWebCreate element and adds its own after them. UpdateType is an
    ''' enum, so it is written by member name.
    ''' </summary>
    <System.Xml.Serialization.XmlInclude(GetType(XWebCreate))> _
   Public Class XWebUpdate : Inherits XWebCreate
        <System.Xml.Serialization.XmlElement()> _
        Public LocaleID As System.UInt32
        <System.Xml.Serialization.XmlElement()> _
        Public SortOrder As System.UInt32
        <System.Xml.Serialization.XmlElement()> _
        Public TimeZone As UInt16
        <System.Xml.Serialization.XmlElement()> _
        Public CalendarType As Short
        <System.Xml.Serialization.XmlElement()> _
        Public TimeFormat As Boolean
        <System.Xml.Serialization.XmlElement()> _
        Public UpdateType As WebUpdateType
    End Class

    ''' <summary>
    ''' Holds the same XUser items as UserCollectionDescriptor. Only the wrapper differs:
    ''' GetUserInfo here, Users there, each with User children.
    ''' </summary>
    <Serializable()> _
    Public Class UserInfoDescriptor
        <System.Xml.Serialization.XmlArray("GetUserInfo"), System.Xml.Serialization.XmlArrayItem("User")> _
        Public UserInfo As New List(Of XUser)
    End Class

    <Serializable()> _
    Public Class UserCollectionDescriptor
        <System.Xml.Serialization.XmlArray("Users"), System.Xml.Serialization.XmlArrayItem("User")> _
        Public UserInfo As New List(Of XUser)
    End Class

    ''' <summary>
    ''' Carries all user values as attributes. Id, IsSiteAdmin and IsDomainGroup are always written,
    ''' and any string left as Nothing is left out.
    ''' </summary>
    Public Class XUser
        <System.Xml.Serialization.XmlAttribute()> _
        Public Id As System.Int32
        <System.Xml.Serialization.XmlAttribute()> _
        Public Sid As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public Name As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public LoginName As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public Email As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public Notes As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public IsSiteAdmin As System.Boolean
        <System.Xml.Serialization.XmlAttribute()> _
        Public IsDomainGroup As System.Boolean
        Public Sub New()

        End Sub
        Friend Sub New(ByVal Id As System.Int32, ByVal Sid As System.String, ByVal Name As System.String, ByVal LoginName As System.String, ByVal Email As System.String, ByVal Notes As System.String, ByVal IsSiteAdmin As System.Boolean, ByVal IsDomainGroup As System.Boolean)
            Me.Id = Id
            Me.Sid = Sid
            Me.Name = Name
            Me.LoginName = LoginName
            Me.Email = Email
            Me.Notes = Notes
            Me.IsSiteAdmin = IsSiteAdmin
            Me.IsDomainGroup = IsDomainGroup
        End Sub
    End Class

    ''' <summary>
    ''' Carries only the four string attributes needed for an entry. Attributes that are Nothing are
    ''' not written.
    ''' </summary>
    Public Class XUserAdd
        <System.Xml.Serialization.XmlAttribute()> _
        Public Name As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public LoginName As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public Email As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public Notes As System.String
        Public Sub New()

        End Sub
        Friend Sub New(ByVal Name As System.String, ByVal LoginName As System.String, ByVal Email As System.String, ByVal Notes As System.String)
            Me.Name = Name
            Me.LoginName = LoginName
            Me.Email = Email
            Me.Notes = Notes
        End Sub
    End Class

    ''' <summary>
    ''' Serializes as a Users wrapper holding one User element per XUserAdd.
    ''' </summary>
    <System.Serializable()> _
    Public Class AddUserDescriptor
        <System.Xml.Serialization.XmlArray("Users"), System.Xml.Serialization.XmlArrayItem("User")> _
        Public UserInfo As New List(Of XUserAdd)
    End Class
    ''' <summary>
    ''' Groups entries under a GetGroupInfo wrapper, while GroupCollectionDescriptor uses Groups,
    ''' both with Group children of the same XGroup type.
    ''' </summary>
    <Serializable()> _
    Public Class GroupInfoDescriptor
        <System.Xml.Serialization.XmlArray("GetGroupInfo"), System.Xml.Serialization.XmlArrayItem("Group")> _
        Public GroupInfo As New List(Of XGroup)
    End Class
    <Serializable()> _
    Public Class GroupCollectionDescriptor
        <System.Xml.Serialization.XmlArray("Groups"), System.Xml.Serialization.XmlArrayItem("Group")> _
        Public GroupInfo As New List(Of XGroup)
    End Class

    ''' <summary>
    ''' Id and OwnerId are always written, even at 0, because they are Int32 attributes.
    ''' </summary>
    Public Class XGroup
        <System.Xml.Serialization.XmlAttribute()> _
        Public Id As System.Int32
        <System.Xml.Serialization.XmlAttribute()> _
        Public Name As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public Description As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public OwnerId As System.Int32
        <System.Xml.Serialization.XmlAttribute()> _
        Public OwnerIsUser As System.Boolean
        Public Sub New()

        End Sub
        Friend Sub New(ByVal Id As System.Int32, ByVal Name As System.String, ByVal Description As System.String, ByVal OwnerId As System.Int32, ByVal OwnerIsUser As System.Boolean)
            Me.Id = Id
            Me.Name = Name
            Me.Description = Description
            Me.OwnerId = OwnerId
            Me.OwnerIsUser = OwnerIsUser
        End Sub
    End Class

    ''' <summary>
    ''' DefaultUserLoginName has no constructor parameter, so it stays Nothing, and is left out of
    ''' the XML, unless it is assigned after construction.
    ''' </summary>
    Public Class XGroupAdd
        <System.Xml.Serialization.XmlAttribute()> _
        Public Name As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public Description As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public OwnerId As System.Int32
        <System.Xml.Serialization.XmlAttribute()> _
        Public OwnerIsUser As System.Boolean
        <System.Xml.Serialization.XmlAttribute()> _
        Public DefaultUserLoginName As System.String
        Public Sub New()

        End Sub
        Friend Sub New(ByVal Name As System.String, ByVal Description As System.String, ByVal OwnerId As System.Int32, ByVal OwnerIsUser As System.Boolean)
            Me.Name = Name
            Me.Description = Description
            Me.OwnerId = OwnerId
            Me.OwnerIsUser = True
        End Sub
    End Class

    ''' <summary>
    ''' Type is a String attribute, so an instance built with the parameterless constructor leaves
    ''' it Nothing and the attribute is not written.
    ''' </summary>
    Public Class XRole
        <System.Xml.Serialization.XmlAttribute()> _
        Public Id As System.Int32
        <System.Xml.Serialization.XmlAttribute()> _
        Public Name As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public Description As System.String
        <System.Xml.Serialization.XmlAttribute()> _
        Public Type As System.String
        Public Sub New()

        End Sub
        ''' <summary>
        ''' The Int32 role type is turned into text, so 3 is stored and written as Type="3".
        ''' </summary>
        Friend Sub New(ByVal Id As System.Int32, ByVal Name As System.String, ByVal Description As System.String, ByVal Type As System.Int32)
            Me.Id = Id
            Me.Name = Name
            Me.Description = Description
            Me.Type = CStr(Type)
        End Sub
    End Class
    ''' <summary>
    ''' Written as a GetRoleInfo wrapper with one Role element per XRole entry.
    ''' </summary>
    <Serializable()> _
    Public Class RoleInfoDescriptor
        <System.Xml.Serialization.XmlArray("GetRoleInfo"), System.Xml.Serialization.XmlArrayItem("Role")> _
        Public RoleInfo As New List(Of XRole)
    End Class
End Namespace
