' Holds a read-only snapshot of a web's role definition taken from a RemoteObjectInfo and turns it
' into XRoleDef schemas through ICopyable. GetCreateSchema describes this definition itself, while
' GetUpdateSchema describes another definition merged onto this one according to the copy type.
' Rights and RoleType are kept here but go into neither schema.
Imports App.SharePoint.Sync
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement
Imports Pelvera.Office.SharePoint.Remoting.Schema

Namespace App.VersionHistory
    ''' <summary>
    ''' Represents a role definition of a web.
    ''' </summary>
    Public Class RoleDefinition
        Implements ICopyable(Of RoleDefinition, XRoleDef, XRoleDef)
        Private _context As SharePointWeb = Nothing
        Private _id As String = Nothing
        Private _name As String = Nothing
        Private _description As String = Nothing
        Private _basePermissions As SPBasePermissions = SPBasePermissions.EmptyMask
        Private _rights As SPRights = SPRights.EmptyMask
        Private _roleType As SPRoleType = SPRoleType.None
        Friend Sub New(ByVal web As SharePointWeb, ByVal info As RemoteObjectInfo)
            _context = web
            ' The id is kept as text, converted with CStr whatever type info.Id has.
            _id = CStr(info.Id)
            _name = info.Name
            _roleType = info.RoleType
            _rights = info.Rights
            _basePermissions = info.Permissions
            _description = info.Description
        End Sub
        Public ReadOnly Property Id() As String
            Get
                Return _id
            End Get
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
        Public ReadOnly Property BasePermissions() As SPBasePermissions
            Get
                Return _basePermissions
            End Get
        End Property
        Public ReadOnly Property Rights() As SPRights
            Get
                Return _rights
            End Get
        End Property
        Public ReadOnly Property RoleType() As SPRoleType
            Get
                Return _roleType
            End Get
        End Property
        Public ReadOnly Property Context() As SharePointWeb
            Get
                Return _context
            End Get
        End Property
        ''' <summary>
        ''' Builds a create schema from this definition's own name, base permissions and
        ''' description; the id is left out.
        ''' </summary>
        Public Function GetCreateSchema() As XRoleDef Implements ICopyable(Of RoleDefinition, XRoleDef, XRoleDef).GetCreateSchema
            Dim schema As New XRoleDef()
            schema.Name = Name
            schema.BasePermissions = BasePermissions
            schema.Description = Description
            Return schema
        End Function
        ''' <summary>
        ''' Name and description always come from source; only BasePermissions depends on copy, and
        ''' a copy type other than the two below leaves it unassigned in the new XRoleDef.
        ''' </summary>
        Public Function GetUpdateSchema(ByVal source As RoleDefinition, ByVal copy As RemoteObjectCopyType) As XRoleDef Implements ICopyable(Of RoleDefinition, XRoleDef, XRoleDef).GetUpdateSchema
            Dim schema As New XRoleDef()
            schema.Name = source.Name
            schema.Description = source.Description
            If copy = RemoteObjectCopyType.Equivalent Then
                schema.BasePermissions = source.BasePermissions
            ElseIf copy = RemoteObjectCopyType.DataLossSafe Then
                ' Bitwise union, so no permission held by either side is dropped: if this
                ' definition has bits A and B and the source has B and C, the schema gets A, B and
                ' C.
                schema.BasePermissions = BasePermissions Or source.BasePermissions
            End If
            Return schema
        End Function
    End Class
End Namespace
