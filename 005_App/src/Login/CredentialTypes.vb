Namespace Login
''' <summary>
''' Windows is zero, so it is the value of any unset CredentialSource.
''' </summary>
Public Enum CredentialSource As Integer
    Windows = 0
    Custom = 1
    Absolute = 2
    Relative = 3
End Enum

''' <summary>
''' The export's traversal. None stops the walk at the first level of folders; Running (also
''' FoldersRecursive) leaves the files out; ItemName (the files) leaves the folders' values out.
''' </summary>
Public Enum StatusKind As Integer
    Unknown = 0
    Pending = 1
    Running = 2
    Failed = 3
    None = Unknown
    FoldersOnly = None
    FoldersRecursive = Running
    AllItems = 4
    ItemName = 5
End Enum

Public Interface ICredentialProvider
    ReadOnly Property Credential() As System.Net.ICredentials
End Interface

Public Interface ICredentialStore
    Inherits ICredentialProvider
    Property StoreCurrentUserCredential() As Boolean
End Interface
End Namespace
