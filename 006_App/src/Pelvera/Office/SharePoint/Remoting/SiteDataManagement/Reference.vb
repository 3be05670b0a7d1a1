' Defines the data records and asynchronous-completion results for a SOAP client of a SharePoint
' site-data service. Every underscore-prefixed class is a plain property bag that XmlSerializer
' fills from response XML, and each public property only reads or writes one private field.
' Because of that, an element missing from the response leaves its field at the type's default.
' Each *CompletedEventArgs class carries the outcome of one asynchronous call. The caller hands in
' an Object array of out values, and each read-only property converts one fixed slot of that array
' after letting the base class throw for a failed or cancelled call. Slot positions here must
' therefore match the order in which the caller packs its results.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Pelvera.Office.SharePoint.Remoting.SiteDataManagement
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class _sSiteMetadata
        
        ''' <summary>
        ''' Each property of this site record maps to a child element with exactly the property's
        ''' name, since no XmlElement attribute overrides it. Renaming a property therefore changes
        ''' which XML element it reads and writes.
        ''' </summary>
        Private lastModifiedField As Date
        
        ''' <summary>
        ''' Like lastModifiedField, this is a value-type Date. When the response omits the element
        ''' it stays at Date.MinValue, so code comparing timestamps should treat that value as unset
        ''' rather than as a real moment.
        ''' </summary>
        Private lastModifiedForceRecrawlField As Date
        
        ''' <summary>
        ''' A Boolean cannot express absence, so a missing element and an explicit false both read
        ''' as False.
        ''' </summary>
        Private smallSiteField As Boolean
        
        ''' <summary>
        ''' Strings are reference fields. Unlike the Date and Boolean fields, they stay Nothing when
        ''' the element is absent, while an empty element such as &lt;PortalUrl/&gt; yields an empty
        ''' string instead.
        ''' </summary>
        Private portalUrlField As String
        
        ''' <summary>
        ''' Held as text rather than as a Guid, so deserialization does no format check and accepts
        ''' whatever string the response carries.
        ''' </summary>
        Private userProfileGUIDField As String
        
        Private validSecurityInfoField As Boolean
        
        '''<remarks/>
        Public Property LastModified() As Date
            Get
                ' Getter and setter only touch the backing field: there is no validation, change
                ' notification or lazy loading. A caller may assign any Date, including MinValue,
                ' and it is serialized as given.
                Return Me.lastModifiedField
            End Get
            Set
                Me.lastModifiedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastModifiedForceRecrawl() As Date
            Get
                Return Me.lastModifiedForceRecrawlField
            End Get
            Set
                Me.lastModifiedForceRecrawlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SmallSite() As Boolean
            Get
                Return Me.smallSiteField
            End Get
            Set
                Me.smallSiteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PortalUrl() As String
            Get
                Return Me.portalUrlField
            End Get
            Set
                Me.portalUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UserProfileGUID() As String
            Get
                Return Me.userProfileGUIDField
            End Get
            Set
                Me.userProfileGUIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValidSecurityInfo() As Boolean
            Get
                Return Me.validSecurityInfoField
            End Get
            Set
                Me.validSecurityInfoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class _sList
        
        ''' <summary>
        ''' Summary list record used in list collections. Compared with _sListMetadata, it adds
        ''' InternalName and PermId, lacks Author, Permissions and the recrawl timestamp, and keeps
        ''' LastModified as a String.
        ''' </summary>
        Private internalNameField As String
        
        Private titleField As String
        
        Private descriptionField As String
        
        Private baseTypeField As String
        
        Private baseTemplateField As String
        
        Private defaultViewUrlField As String
        
        ''' <summary>
        ''' Typed String here, while _sListMetadata, _sListWithTime and _sSiteMetadata use Date. The
        ''' text is kept exactly as received, so any conversion to a date, and any format problem,
        ''' is left to the caller.
        ''' </summary>
        Private lastModifiedField As String
        
        ''' <summary>
        ''' PermId is kept as opaque text. Nothing in this class interprets it or links it to the
        ''' Permissions strings of the other records.
        ''' </summary>
        Private permIdField As String
        
        ''' <summary>
        ''' Boolean elements are read with xs:boolean rules, so "true", "false", "1" and "0" are
        ''' accepted. Any other text makes XmlSerializer fail the whole response.
        ''' </summary>
        Private inheritedSecurityField As Boolean
        
        Private allowAnonymousAccessField As Boolean
        
        Private anonymousViewListItemsField As Boolean
        
        ''' <summary>
        ''' Plain Integer with no range check. Any value that fits Int32 is accepted, while
        ''' non-numeric text aborts deserialization of the entire record.
        ''' </summary>
        Private readSecurityField As Integer
        
        '''<remarks/>
        Public Property InternalName() As String
            Get
                ' Trivial accessor; as with every property in these record classes, the value
                ' passes through unchanged.
                Return Me.internalNameField
            End Get
            Set
                Me.internalNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BaseType() As String
            Get
                Return Me.baseTypeField
            End Get
            Set
                Me.baseTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BaseTemplate() As String
            Get
                Return Me.baseTemplateField
            End Get
            Set
                Me.baseTemplateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DefaultViewUrl() As String
            Get
                Return Me.defaultViewUrlField
            End Get
            Set
                Me.defaultViewUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastModified() As String
            Get
                Return Me.lastModifiedField
            End Get
            Set
                Me.lastModifiedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PermId() As String
            Get
                Return Me.permIdField
            End Get
            Set
                Me.permIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InheritedSecurity() As Boolean
            Get
                Return Me.inheritedSecurityField
            End Get
            Set
                Me.inheritedSecurityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AllowAnonymousAccess() As Boolean
            Get
                Return Me.allowAnonymousAccessField
            End Get
            Set
                Me.allowAnonymousAccessField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AnonymousViewListItems() As Boolean
            Get
                Return Me.anonymousViewListItemsField
            End Get
            Set
                Me.anonymousViewListItemsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ReadSecurity() As Integer
            Get
                Return Me.readSecurityField
            End Get
            Set
                Me.readSecurityField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class _sProperty
        
        ''' <summary>
        ''' Three-string record (name, title, type). All three stay Nothing when their elements are
        ''' absent, so callers must check before using them.
        ''' </summary>
        Private nameField As String
        
        Private titleField As String
        
        ''' <summary>
        ''' Holds the type as free text; nothing maps it to a .NET type or checks it against a fixed
        ''' set of values.
        ''' </summary>
        Private typeField As String
        
        '''<remarks/>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class _sListMetadata
        
        ''' <summary>
        ''' Detailed record for one list. Compared with _sList, it drops InternalName and PermId,
        ''' adds Author, ValidSecurityInfo, LastModifiedForceRecrawl and Permissions, and types
        ''' LastModified as Date.
        ''' </summary>
        Private titleField As String
        
        Private descriptionField As String
        
        Private baseTypeField As String
        
        Private baseTemplateField As String
        
        Private defaultViewUrlField As String
        
        ''' <summary>
        ''' Being a Date, the element text must parse as an XML date-time or deserialization throws.
        ''' This differs from the String-typed LastModified in _sList, which accepts any text.
        ''' </summary>
        Private lastModifiedField As Date
        
        ''' <summary>
        ''' Another Date that falls back to Date.MinValue when missing. A caller cannot tell an
        ''' omitted recrawl time from one equal to MinValue.
        ''' </summary>
        Private lastModifiedForceRecrawlField As Date
        
        Private authorField As String
        
        Private validSecurityInfoField As Boolean
        
        Private inheritedSecurityField As Boolean
        
        Private allowAnonymousAccessField As Boolean
        
        Private anonymousViewListItemsField As Boolean
        
        ''' <summary>
        ''' Same unchecked Integer as _sList.ReadSecurity; 0 is both the default for a missing
        ''' element and a valid received value.
        ''' </summary>
        Private readSecurityField As Integer
        
        ''' <summary>
        ''' Permissions arrives as a single opaque String. Nothing here splits, parses or validates
        ''' it.
        ''' </summary>
        Private permissionsField As String
        
        '''<remarks/>
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BaseType() As String
            Get
                Return Me.baseTypeField
            End Get
            Set
                Me.baseTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BaseTemplate() As String
            Get
                Return Me.baseTemplateField
            End Get
            Set
                Me.baseTemplateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DefaultViewUrl() As String
            Get
                Return Me.defaultViewUrlField
            End Get
            Set
                Me.defaultViewUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastModified() As Date
            Get
                Return Me.lastModifiedField
            End Get
            Set
                Me.lastModifiedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastModifiedForceRecrawl() As Date
            Get
                Return Me.lastModifiedForceRecrawlField
            End Get
            Set
                Me.lastModifiedForceRecrawlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Author() As String
            Get
                Return Me.authorField
            End Get
            Set
                Me.authorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValidSecurityInfo() As Boolean
            Get
                Return Me.validSecurityInfoField
            End Get
            Set
                Me.validSecurityInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InheritedSecurity() As Boolean
            Get
                Return Me.inheritedSecurityField
            End Get
            Set
                Me.inheritedSecurityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AllowAnonymousAccess() As Boolean
            Get
                Return Me.allowAnonymousAccessField
            End Get
            Set
                Me.allowAnonymousAccessField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AnonymousViewListItems() As Boolean
            Get
                Return Me.anonymousViewListItemsField
            End Get
            Set
                Me.anonymousViewListItemsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ReadSecurity() As Integer
            Get
                Return Me.readSecurityField
            End Get
            Set
                Me.readSecurityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Permissions() As String
            Get
                Return Me.permissionsField
            End Get
            Set
                Me.permissionsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class _sFPUrl
        
        ''' <summary>
        ''' One entry of a URL enumeration: a URL, its timestamp and a folder flag. Arrays of this
        ''' type come back through EnumerateFolderCompletedEventArgs.vUrls and
        ''' GetWebCompletedEventArgs.vFPUrls.
        ''' </summary>
        Private urlField As String
        
        Private lastModifiedField As Date
        
        ''' <summary>
        ''' Reads False both for a file entry and for a response that omits the element, so the two
        ''' cases cannot be told apart from this field alone.
        ''' </summary>
        Private isFolderField As Boolean
        
        '''<remarks/>
        Public Property Url() As String
            Get
                ' Returns the URL text exactly as deserialized. No normalization, escaping or
                ' absolute/relative check happens here.
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastModified() As Date
            Get
                Return Me.lastModifiedField
            End Get
            Set
                Me.lastModifiedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsFolder() As Boolean
            Get
                Return Me.isFolderField
            End Get
            Set
                Me.isFolderField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class _sListWithTime
        
        ''' <summary>
        ''' Light list reference holding only an internal name, a Date timestamp and an emptiness
        ''' flag. Arrays of it arrive through GetWebCompletedEventArgs.vLists.
        ''' </summary>
        Private internalNameField As String
        
        Private lastModifiedField As Date
        
        ''' <summary>
        ''' Defaults to False when absent, which reads as "not empty". An omitted element and an
        ''' explicit false look identical.
        ''' </summary>
        Private isEmptyField As Boolean
        
        '''<remarks/>
        Public Property InternalName() As String
            Get
                Return Me.internalNameField
            End Get
            Set
                Me.internalNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastModified() As Date
            Get
                Return Me.lastModifiedField
            End Get
            Set
                Me.lastModifiedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsEmpty() As Boolean
            Get
                Return Me.isEmptyField
            End Get
            Set
                Me.isEmptyField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class _sWebMetadata
        
        ''' <summary>
        ''' Web metadata record with twenty properties: identity, descriptive text, language, two
        ''' timestamps, security flags, and category fields. Only Language, the Dates and the
        ''' Booleans are typed; every other value stays as raw text.
        ''' </summary>
        Private webIDField As String
        
        Private titleField As String
        
        Private descriptionField As String
        
        Private authorField As String
        
        ''' <summary>
        ''' UInteger maps to xs:unsignedInt, so a negative or non-numeric value makes
        ''' deserialization throw instead of producing a value. A missing element gives 0.
        ''' </summary>
        Private languageField As UInteger
        
        Private lastModifiedField As Date
        
        Private lastModifiedForceRecrawlField As Date
        
        ''' <summary>
        ''' NoIndex is a String, not a Boolean, so the server's text is kept verbatim and any truth
        ''' test is up to the caller.
        ''' </summary>
        Private noIndexField As String
        
        Private validSecurityInfoField As Boolean
        
        Private inheritedSecurityField As Boolean
        
        Private allowAnonymousAccessField As Boolean
        
        Private anonymousViewListItemsField As Boolean
        
        ''' <summary>
        ''' Opaque text, like the Permissions string on _sListMetadata; this class does not
        ''' interpret it.
        ''' </summary>
        Private permissionsField As String
        
        Private externalSecurityField As Boolean
        
        ''' <summary>
        ''' CategoryId, CategoryName, CategoryIdPath and CategoryBucketID are all plain strings.
        ''' CategoryIdPath in particular is not split into segments here.
        ''' </summary>
        Private categoryIdField As String
        
        Private categoryNameField As String
        
        Private categoryIdPathField As String
        
        ''' <summary>
        ''' IsBucketWeb, UsedInAutocat and ExternalSecurity share the Boolean rule: absence and
        ''' false are the same value.
        ''' </summary>
        Private isBucketWebField As Boolean
        
        Private usedInAutocatField As Boolean
        
        Private categoryBucketIDField As String
        
        '''<remarks/>
        Public Property WebID() As String
            Get
                ' Returns the ID as a string with no Guid parsing, so any formatting differences
                ' between responses are preserved.
                Return Me.webIDField
            End Get
            Set
                Me.webIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Author() As String
            Get
                Return Me.authorField
            End Get
            Set
                Me.authorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Language() As UInteger
            Get
                Return Me.languageField
            End Get
            Set
                Me.languageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastModified() As Date
            Get
                Return Me.lastModifiedField
            End Get
            Set
                Me.lastModifiedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastModifiedForceRecrawl() As Date
            Get
                Return Me.lastModifiedForceRecrawlField
            End Get
            Set
                Me.lastModifiedForceRecrawlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NoIndex() As String
            Get
                Return Me.noIndexField
            End Get
            Set
                Me.noIndexField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValidSecurityInfo() As Boolean
            Get
                Return Me.validSecurityInfoField
            End Get
            Set
                Me.validSecurityInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InheritedSecurity() As Boolean
            Get
                Return Me.inheritedSecurityField
            End Get
            Set
                Me.inheritedSecurityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AllowAnonymousAccess() As Boolean
            Get
                Return Me.allowAnonymousAccessField
            End Get
            Set
                Me.allowAnonymousAccessField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AnonymousViewListItems() As Boolean
            Get
                Return Me.anonymousViewListItemsField
            End Get
            Set
                Me.anonymousViewListItemsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Permissions() As String
            Get
                Return Me.permissionsField
            End Get
            Set
                Me.permissionsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExternalSecurity() As Boolean
            Get
                Return Me.externalSecurityField
            End Get
            Set
                Me.externalSecurityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CategoryId() As String
            Get
                Return Me.categoryIdField
            End Get
            Set
                Me.categoryIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CategoryName() As String
            Get
                Return Me.categoryNameField
            End Get
            Set
                Me.categoryNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CategoryIdPath() As String
            Get
                Return Me.categoryIdPathField
            End Get
            Set
                Me.categoryIdPathField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsBucketWeb() As Boolean
            Get
                Return Me.isBucketWebField
            End Get
            Set
                Me.isBucketWebField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UsedInAutocat() As Boolean
            Get
                Return Me.usedInAutocatField
            End Get
            Set
                Me.usedInAutocatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CategoryBucketID() As String
            Get
                Return Me.categoryBucketIDField
            End Get
            Set
                Me.categoryBucketIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class _sWebWithTime
        
        ''' <summary>
        ''' Minimal web reference (URL plus Date timestamp), returned in the vWebs arrays of
        ''' GetSiteCompletedEventArgs and GetWebCompletedEventArgs.
        ''' </summary>
        Private urlField As String
        
        Private lastModifiedField As Date
        
        '''<remarks/>
        Public Property Url() As String
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastModified() As Date
            Get
                Return Me.lastModifiedField
            End Get
            Set
                Me.lastModifiedField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSiteAndWebCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the call's out values in the order the caller packed them. The array is kept as
        ''' the same instance passed to the constructor, not a copy. It must have at least three
        ''' elements, or reading strWeb throws IndexOutOfRangeException; a Nothing array makes every
        ''' getter throw NullReferenceException.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Passes h as the error, o as the cancelled flag and ad as the user state to
        ''' AsyncCompletedEventArgs, then stores e unchanged. Friend scope limits construction to
        ''' the same assembly.
        ''' </summary>
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UInteger
            Get
                ' Throws before any slot is read if the call ended with an error (wrapped in
                ' TargetInvocationException) or was cancelled (InvalidOperationException). A
                ' failed call's partial array is therefore never exposed.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 is the return code. CType converts the boxed value: a Nothing slot yields
                ' 0, and a numeric value outside the UInteger range, such as a boxed -1, throws
                ' OverflowException.
                Return CType(Me.results(0),UInteger)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property strSite() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Slots 1 and 2 hold the two string out values. A Nothing slot is returned as
                ' Nothing rather than as an empty string.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property strWeb() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSiteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Six slots: 0 return code, 1 site metadata, 2 web array, 3 and 4 strings, 5 string array.
        ''' The array needs at least six elements before vGroups can be read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            ' Same construction as the other completed-event classes: the base class records
            ' error, cancellation and state, and the results array is kept by reference.
            MyBase.New(h, o, ad)
            results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UInteger
            Get
                ' Every getter repeats this check, so reading any property of a failed call
                ' throws, even if its slot happens to be filled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UInteger)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sSiteMetadata() As _sSiteMetadata
            Get
                Me.RaiseExceptionIfNecessary
                ' Reference-type casts like this return Nothing for an empty slot and throw
                ' InvalidCastException if the slot holds an object of another type.
                Return CType(Me.results(1),_sSiteMetadata)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property vWebs() As _sWebWithTime()
            Get
                Me.RaiseExceptionIfNecessary
                ' The returned array is the instance stored in results. Changing its elements
                ' changes what later reads of vWebs return.
                Return CType(Me.results(2),_sWebWithTime())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property strUsers() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property strGroups() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(4),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property vGroups() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' CType to String() does not convert element types. The slot must already hold a
                ' String array or Nothing; an Object array of strings fails the cast.
                Return CType(Me.results(5),String())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetWebCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Eight slots, indices 0 to 7, read in this order: Result, sWebMetadata, vWebs, vLists,
        ''' vFPUrls, strRoles, vRolesUsers, vRolesGroups. The array needs eight elements before
        ''' vRolesGroups can be read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            ' Stores the array without checking its length; a short array only surfaces later,
            ' when a getter reads past its end.
            results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UInteger
            Get
                Me.RaiseExceptionIfNecessary
                ' Same conversion rule as the other UInteger Result getters: a boxed convertible
                ' number works, Nothing gives 0, and an out-of-range value throws
                ' OverflowException.
                Return CType(Me.results(0),UInteger)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sWebMetadata() As _sWebMetadata
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the record deserialized for this call, or Nothing if slot 1 is empty.
                Return CType(Me.results(1),_sWebMetadata)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property vWebs() As _sWebWithTime()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),_sWebWithTime())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property vLists() As _sListWithTime()
            Get
                Me.RaiseExceptionIfNecessary
                ' Each array slot is cast on its own. One slot holding Nothing yields Nothing for
                ' that property only, while the others still read normally.
                Return CType(Me.results(3),_sListWithTime())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property vFPUrls() As _sFPUrl()
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 4 holds the _sFPUrl array, the same element type that
                ' EnumerateFolderCompletedEventArgs returns in its slot 1.
                Return CType(Me.results(4),_sFPUrl())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property strRoles() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 5 is a single String, unlike the two String arrays in slots 6 and 7.
                Return CType(Me.results(5),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property vRolesUsers() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing here relates the lengths or indices of vRolesUsers and vRolesGroups to
                ' each other or to strRoles.
                Return CType(Me.results(6),String())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property vRolesGroups() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(7),String())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three slots: return code, list metadata record, and an array of _sProperty.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UInteger
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UInteger)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sListMetadata() As _sListMetadata
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1 must hold an _sListMetadata or Nothing; any other object throws
                ' InvalidCastException on read.
                Return CType(Me.results(1),_sListMetadata)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property vProperties() As _sProperty()
            Get
                Me.RaiseExceptionIfNecessary
                ' An empty slot gives Nothing rather than a zero-length array, so callers must
                ' check before iterating.
                Return CType(Me.results(2),_sProperty())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetListItemsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only one slot. Result here is a String rather than a UInteger return code, so a
        ''' one-element array is enough.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot returns Nothing, unlike the UInteger getters, which turn Nothing
                ' into 0.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EnumerateFolderCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Two slots: return code and the _sFPUrl array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UInteger
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 0 follows the shared UInteger rule; 0 appears both for a real zero and for
                ' an empty slot.
                Return CType(Me.results(0),UInteger)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property vUrls() As _sFPUrl()
            Get
                Me.RaiseExceptionIfNecessary
                ' An empty slot reads as Nothing, so a caller looping over vUrls must handle that
                ' separately from a zero-length array.
                Return CType(Me.results(1),_sFPUrl())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAttachmentsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Two slots: return code and an array of attachment strings.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UInteger
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UInteger)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property vAttachments() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1 must already be a String array; its entries are returned as received,
                ' with no URL or name parsing.
                Return CType(Me.results(1),String())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetURLSegmentsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 is a Boolean rather than a numeric code, and slots 1 to 4 are four identifier
        ''' strings, so the array needs five elements.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' CType to Boolean gives False for a Nothing slot, so a missing value cannot be
                ' told apart from a false result.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property strWebID() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The four identifier slots are independent strings; nothing here checks that they
                ' are non-empty or consistent with each other.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property strBucketID() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property strListID() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property strItemID() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(4),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetListCollectionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Two slots: return code and an array of _sList summary records.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UInteger
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UInteger)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property vLists() As _sList()
            Get
                Me.RaiseExceptionIfNecessary
                ' Yields _sList records whose LastModified is still text, unlike the Date-typed
                ' timestamps in the other list records.
                Return CType(Me.results(1),_sList())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetContentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Both slots are Strings: slot 0 is Result and slot 1 is lastItemIdOnPage.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returned as raw text with no XML parsing, so any structure in it is for the
                ' caller to read.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property lastItemIdOnPage() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Only reads slot 1 back. This class does nothing to pass the value into a later
                ' request.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSiteUrlCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three slots: return code, site URL string, and site ID string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UInteger
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UInteger)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property siteUrl() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property siteId() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Kept as text like the other IDs in this namespace; no Guid conversion is
                ' applied.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetChangesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Four slots: Result string, LastChangeId, CurrentChangeId, and the Boolean moreChanges in
        ''' slot 3.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal e() As Object, ByVal h As System.Exception, ByVal o As Boolean, ByVal ad As Object)
            MyBase.New(h, o, ad)
            results = e
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Result here is a String, not a return code, so an empty slot reads as Nothing
                ' rather than 0.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property LastChangeId() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' LastChangeId and CurrentChangeId are independent strings; nothing here compares
                ' or orders them.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CurrentChangeId() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property moreChanges() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Uses the same Boolean conversion as GetURLSegmentsCompletedEventArgs.Result, so
                ' a Nothing slot reads as False.
                Return CType(Me.results(3),Boolean)
            End Get
        End Property
    End Class
    
End Namespace
