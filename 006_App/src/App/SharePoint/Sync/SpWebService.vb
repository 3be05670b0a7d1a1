' Defines the result objects that the SharePoint sync code returns, each a small holder derived
' from CollectResult. CollectResult carries an integer result kind and a processed flag, and both
' are set through its Friend members. Most subclasses pass kind 0 to the base constructor.
' CountResult and PrincipalResult pass 1, and ListItemInfo lets the caller choose, with 0 as the
' default. Several types keep a reference to an XmlElement from a web service reply, FolderResult
' picks two tables out of a DataSet, and RemoteObjectInfo stores its permissions as a raw 64-bit
' mask. Most constructors and every property setter here are Friend, so outside the assembly these
' objects can only be read.
Imports System.Xml
Imports Pelvera.Office.SharePoint.Remoting

Namespace App.SharePoint.Sync

    ''' <summary>
    ''' Base of every result type here, letting one stream of results carry mixed subclasses that a
    ''' consumer tells apart by type or by ResultKind.
    ''' </summary>
    Public Class CollectResult
        ''' <summary>
        ''' Set once by the constructor from the subclass's argument, though as a Friend field any
        ''' code in the assembly may still overwrite it.
        ''' </summary>
        Friend _resultKind As Integer = 0
        ''' <summary>
        ''' Starts False, and no code here changes it; callers outside the assembly can only read it
        ''' through IsProcessed.
        ''' </summary>
        Friend _isProcessed As Boolean = False
        ''' <summary>
        ''' Every subclass must pass a kind, because this is the only constructor and it takes an
        ''' argument.
        ''' </summary>
        Friend Sub New(ByVal resultKind As Integer)
            _resultKind = resultKind
        End Sub
        Public ReadOnly Property ResultKind() As Integer
            Get
                Return _resultKind
            End Get
        End Property

        Public ReadOnly Property IsProcessed() As Boolean
            Get
                Return _isProcessed
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Describes one site or area by its Guid, title and URL, with all three fixed at construction.
    ''' </summary>
    Public Class AreaInfo
        Inherits CollectResult
        Private _id As Guid
        Private _title, _url As String
        ''' <summary>
        ''' Passes kind 0 to the base, and stores the strings as given without checking them, so
        ''' Nothing or empty values pass straight through.
        ''' </summary>
        Friend Sub New(ByVal id As Guid, ByVal title As String, ByVal url As String)
            MyBase.New(0)
            _id = id
            _title = title
            _url = url
        End Sub

        Public ReadOnly Property Id() As Guid
            Get
                Return _id
            End Get
        End Property

        Public ReadOnly Property Title() As String
            Get
                Return _title
            End Get
        End Property

        Public ReadOnly Property Url() As String
            Get
                Return _url
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds a single name/value string pair, stored exactly as passed in.
    ''' </summary>
    Public Class ScrapeResult
        Inherits CollectResult

        Private _name, _value As String
        Friend Sub New(ByVal name As String, ByVal value As String)
            MyBase.New(0)
            _name = name
            _value = value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property Value() As String
            Get
                Return _value
            End Get
        End Property
    End Class

    Partial Public Class ListInfo
        Inherits CollectResult

        ''' <summary>
        ''' These private fields back the read-only properties below, so nothing outside the class
        ''' can assign them.
        ''' </summary>
        Private _title As String
        Private _id As Guid
        Private _url As String
        Private _rootFolder As String
        Private _serverTemplate As String
        Private _hidden As Boolean
        Private _itemCount As Integer

        Public ReadOnly Property Title() As String
            Get
                Return _title
            End Get
        End Property

        Public ReadOnly Property Id() As Guid
            Get
                Return _id
            End Get
        End Property

        Public ReadOnly Property Url() As String
            Get
                Return _url
            End Get
        End Property

        Public ReadOnly Property RootFolder() As String
            Get
                Return _rootFolder
            End Get
        End Property

        Public ReadOnly Property ServerTemplate() As String
            Get
                Return _serverTemplate
            End Get
        End Property

        ''' <summary>
        ''' Reports the stored hidden flag as is; it is False unless the class itself sets it.
        ''' </summary>
        Public ReadOnly Property Hidden() As Boolean
            Get
                Return _hidden
            End Get
        End Property

        Public ReadOnly Property ItemCount() As Integer
            Get
                Return _itemCount
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps a list's XML element. Because the reference is kept rather than copied, later edits to
    ''' that element's document show through Node.
    ''' </summary>
    Public Class ListNode
        Inherits CollectResult

        Private _node As XmlElement
        Friend Sub New(ByVal node As XmlElement)
            MyBase.New(0)
            _node = node
        End Sub

        Public ReadOnly Property Node() As XmlElement
            Get
                Return _node
            End Get
        End Property
    End Class

    Partial Public Class ListData
        Inherits CollectResult

        ''' <summary>
        ''' Backing fields for the read-only properties. _isForced is False whenever the
        ''' three-argument constructor below is used.
        ''' </summary>
        Private _name As String
        Private _id As Guid
        Private _isEnabled As Boolean
        Private _isForced As Boolean

        ''' <summary>
        ''' Takes the id as text rather than a Guid, and chains to the overload with a fourth
        ''' Boolean, passing False for the forced flag.
        ''' </summary>
        Friend Sub New(ByVal name As String, ByVal idText As String, ByVal isEnabled As Boolean)
            Me.New(name, idText, isEnabled, False)
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property Id() As Guid
            Get
                Return _id
            End Get
        End Property

        Public ReadOnly Property IsEnabled() As Boolean
            Get
                Return _isEnabled
            End Get
        End Property

        Public ReadOnly Property IsForced() As Boolean
            Get
                Return _isForced
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps a folder's XML element by reference, in the same way as ListNode.
    ''' </summary>
    Public Class FolderData
        Inherits CollectResult

        Private _node As XmlElement
        Friend Sub New(ByVal node As XmlElement)
            MyBase.New(0)
            _node = node
        End Sub

        Public ReadOnly Property Node() As XmlElement
            Get
                Return _node
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Describes one folder of a list: its URLs, its name, its list, whether it is the root, and
    ''' the item and schema tables read from the service's data set.
    ''' </summary>
    Public Class FolderResult
        Inherits CollectResult

        Private _isRoot As Boolean
        Private _parentUrl As String
        Private _folderUrl As String
        Private _folderName As String
        Private _listName As String


        ''' <summary>
        ''' Only these two tables are kept from the DataSet, and the set itself is not stored.
        ''' </summary>
        Private _itemsTable As DataTable
        Private _metadataSchemaTable As DataTable
        ''' <summary>
        ''' The constructor leaves these at 0 and False; only assembly code can update them later,
        ''' through the Friend setters.
        ''' </summary>
        Private _itemCount As Integer
        Private _hasMorePages As Boolean

        ''' <summary>
        ''' The data argument must not be Nothing, because its Tables collection is read straight
        ''' away.
        ''' </summary>
        Friend Sub New(ByVal folderUrl As String, ByVal folderName As String, ByVal parentUrl As String, ByVal listName As String, ByVal isRoot As Boolean, ByVal data As DataSet)
            MyBase.New(0)
            _folderUrl = folderUrl
            _folderName = folderName
            _parentUrl = parentUrl
            _listName = listName
            _isRoot = isRoot
            ' Both tables are looked up by name. A name that is absent from the set gives Nothing
            ' rather than an error, so either table property can return Nothing.
            _metadataSchemaTable = data.Tables(App.Resources.Decompressor.TextAt22284Len28())
            _itemsTable = data.Tables(App.Resources.Decompressor.TextAt39462Len36())

        End Sub

        Public ReadOnly Property IsRoot() As Boolean
            Get
                Return _isRoot
            End Get
        End Property

        Public ReadOnly Property FolderUrl() As String
            Get
                Return _folderUrl
            End Get
        End Property

        Public ReadOnly Property FolderName() As String
            Get
                Return _folderName
            End Get
        End Property

        Public ReadOnly Property ParentUrl() As String
            Get
                Return _parentUrl
            End Get
        End Property

        Public ReadOnly Property ListName() As String
            Get
                Return _listName
            End Get
        End Property

        Public ReadOnly Property ItemsTable() As DataTable
            Get
                Return _itemsTable
            End Get
        End Property
        Public ReadOnly Property MetadataSchemaTable() As DataTable
            Get
                Return _metadataSchemaTable
            End Get
        End Property

        ''' <summary>
        ''' How many items of the current page were reported so far, and whether another page
        ''' follows.
        ''' </summary>
        Public Property ItemCount() As Integer
            Get
                Return _itemCount
            End Get
            Friend Set(ByVal value As Integer)
                _itemCount = value
            End Set
        End Property

        ''' <summary>
        ''' Stays False until assembly code sets it after construction.
        ''' </summary>
        Public Property HasMorePages() As Boolean
            Get
                Return _hasMorePages
            End Get
            Friend Set(ByVal value As Boolean)
                _hasMorePages = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Wraps one item's XML element by reference, together with a count that is set apart from the
    ''' element.
    ''' </summary>
    Public Class CollectItem
        Inherits CollectResult

        Private _node As XmlElement
        ''' <summary>
        ''' Stays 0 until the Friend setter assigns it.
        ''' </summary>
        Private _itemCount As Integer
        Friend Sub New(ByVal node As XmlElement)
            MyBase.New(0)
            _node = node
        End Sub

        Public ReadOnly Property Node() As XmlElement
            Get
                Return _node
            End Get
        End Property

        ''' <summary>
        ''' The number of items the query found over all its pages.
        ''' </summary>
        Public Property ItemCount() As Integer
            Get
                Return _itemCount
            End Get
            Friend Set(ByVal value As Integer)
                _itemCount = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Pairs an item's XML element with a Hashtable of its properties. Both are held by reference,
    ''' so a caller that changes the table through Properties changes it for every holder.
    ''' </summary>
    Public Class CollectedItem
        Inherits CollectResult

        Private _node As XmlElement
        Private _properties As Hashtable
        Friend Sub New(ByVal node As XmlElement, ByVal properties As Hashtable)
            MyBase.New(0)
            _node = node
            _properties = properties
        End Sub

        Public ReadOnly Property Node() As XmlElement
            Get
                Return _node
            End Get
        End Property

        Public ReadOnly Property Properties() As Hashtable
            Get
                Return _properties
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Identifies one list item by its source element, id string, name and URL. It is the only type
    ''' whose caller chooses the result kind.
    ''' </summary>
    Public Class ListItemInfo
        Inherits CollectResult

        Private _item As XmlElement
        Private _itemId As String
        Private _name As String
        Private _url As String
        ''' <summary>
        ''' Callers that omit resultKind get 0, the same kind as most other results.
        ''' </summary>
        Friend Sub New(ByVal item As XmlElement, ByVal itemId As String, ByVal name As String, ByVal url As String, Optional ByVal resultKind As Integer = 0)
            MyBase.New(resultKind)
            _item = item
            _itemId = itemId
            _name = name
            _url = url
        End Sub
        ''' <summary>
        ''' The element the item was read from (the lookup picker reads the item's id from it).
        ''' </summary>
        Public Function GetItem() As XmlElement
            Return _item
        End Function

        Public ReadOnly Property ItemId() As String
            Get
                Return _itemId
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property Url() As String
            Get
                Return _url
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps an XML element by reference, like the other node holders, using kind 0.
    ''' </summary>
    Public Class CollectedItem2
        Inherits CollectResult

        Private _node As XmlElement
        Friend Sub New(ByVal node As XmlElement)
            MyBase.New(0)
            _node = node
        End Sub
        Public ReadOnly Property Node() As XmlElement
            Get
                Return _node
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries only the URL of one attachment.
    ''' </summary>
    Public Class AttachmentInfo
        Inherits CollectResult

        Private _url As String
        Friend Sub New(ByVal url As String)
            MyBase.New(0)
            _url = url
        End Sub
        Public ReadOnly Property Url() As String
            Get
                Return _url
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Describes a role or similar remote object: a numeric id, a name, a description, a role type,
    ''' base permissions and rights.
    ''' </summary>
    Public Class RemoteObjectInfo
        Inherits CollectResult

        Private _id As Long = 0
        ''' <summary>
        ''' The permissions are kept as a plain UInt64 and converted back to the enum on each read
        ''' of Permissions.
        ''' </summary>
        Private _permissionMask As UInt64 = 0

        ''' <summary>
        ''' These defaults are replaced by every argument of the public constructor, so they only
        ''' hold for code that bypasses it.
        ''' </summary>
        Private _rights As SPRights = SPRights.EmptyMask
        Private _name As String = Nothing
        Private _description As String = Nothing
        Private _roleType As SPRoleType = SPRoleType.None

        ''' <summary>
        ''' Public, unlike most constructors in this file, so code outside the assembly can build
        ''' one directly.
        ''' </summary>
        Public Sub New(ByVal id As Long, ByVal name As String, ByVal description As String _
            ,
                        ByVal roleType As SPRoleType, ByVal permissions As SPBasePermissions _
            ,
                        ByVal rights As SPRights)
            MyBase.New(0)
            _id = id
            _name = name
            _description = description
            _roleType = roleType
            ' Converting the enum to UInt64 keeps the same bit pattern, and the Permissions getter
            ' casts it back.
            _permissionMask = CType(permissions, UInt64)
            _rights = rights
        End Sub

        Public ReadOnly Property RoleType() As SPRoleType
            Get
                Return _roleType
            End Get
        End Property


        Public ReadOnly Property Id() As Long
            Get
                Return _id
            End Get
        End Property

        ''' <summary>
        ''' The setter writes to the same UInt64 field as the constructor, so both paths store the
        ''' permissions identically.
        ''' </summary>
        Public Property Permissions() As SPBasePermissions
            Get
                Return CType(_permissionMask, SPBasePermissions)
            End Get
            Friend Set(ByVal Value As SPBasePermissions)
                _permissionMask = CType(Value, UInt64)
            End Set
        End Property

        ''' <summary>
        ''' Unlike the permissions, the rights enum is stored directly without conversion.
        ''' </summary>
        Public Property Rights() As SPRights
            Get
                Return _rights
            End Get
            Friend Set(ByVal Value As SPRights)
                _rights = Value
            End Set
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return _description
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries only a count, and marks itself as kind 1 so that consumers can tell it from ordinary
    ''' kind-0 results.
    ''' </summary>
    Public Class CountResult
        Inherits CollectResult

        Private _count As Integer = 0
        Public Sub New(ByVal count As Integer)
            ' Kind 1 is shared only with PrincipalResult here.
            MyBase.New(1)
            _count = count
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                Return _count
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps one found principal and the total count of the search, and also uses kind 1.
    ''' </summary>
    Public Class PrincipalResult
        Inherits CollectResult

        Private _principal As PeopleManagement.PrincipalInfo = Nothing
        ''' <summary>
        ''' Stays 0 until assembly code sets it through the Friend setter, so a freshly built result
        ''' reports 0.
        ''' </summary>
        Private _totalCount As Integer = 0
        Public Sub New(ByVal principal As PeopleManagement.PrincipalInfo)
            ' The principal is stored by reference as passed, including Nothing.
            MyBase.New(1)
            _principal = principal
        End Sub
        Public ReadOnly Property Principal() As PeopleManagement.PrincipalInfo
            Get
                Return _principal
            End Get
        End Property

        ''' <summary>
        ''' The number of principals the search returned.
        ''' </summary>
        Public Property TotalCount() As Integer
            Get
                Return _totalCount
            End Get
            Friend Set(ByVal value As Integer)
                _totalCount = value
            End Set
        End Property
    End Class
End Namespace
