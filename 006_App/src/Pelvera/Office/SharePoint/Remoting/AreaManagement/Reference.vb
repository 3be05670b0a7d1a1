' Defines the XML data shapes for areas and area listings, along with the completed-event argument
' types that unwrap the results of asynchronous calls. In AreaData and AreaListingData, every
' public property reads and writes one private field. That lets XmlSerializer fill the objects
' from, or write them to, elements in the type's XML namespace. Each CompletedEventArgs type takes
' the raw results array, the error, the cancel flag and the caller's state. Its Result property
' first rethrows any failure and only then casts element 0 to a Guid, a Guid array, AreaData or
' AreaListingData.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Pelvera.Office.SharePoint.Remoting.AreaManagement
    
    ''' <summary>
    ''' Serializable permits runtime serialization of instances. XmlType puts the class in the
    ''' service's XML namespace, so incoming elements must carry that namespace to bind. A property
    ''' with no attribute of its own maps to an element named exactly after the property, so
    ''' renaming a property or changing its type changes what is read and written on the wire.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/")>  _
    Public Class AreaData
        
        ''' <summary>
        ''' Guid is a value type, so when the AreaID element is absent this field stays Guid.Empty
        ''' rather than Nothing, and a missing ID cannot be told from an empty one.
        ''' </summary>
        Private areaIDField As System.Guid
        
        ''' <summary>
        ''' Holds Guid.Empty when no ParentID element arrives; nothing in this class checks that the
        ''' value names an existing area.
        ''' </summary>
        Private parentIDField As System.Guid
        
        ''' <summary>
        ''' String fields stay Nothing when their element is missing, and XmlSerializer leaves
        ''' Nothing strings out of its output, so Nothing and an absent element round-trip as the
        ''' same thing.
        ''' </summary>
        Private areaNameField As String
        
        Private smallIconUrlField As String
        
        ''' <summary>
        ''' An Integer defaults to 0, so an absent ListingCount and a count of zero read the same;
        ''' an XML value beyond Int32 range makes deserialization fail instead of wrapping.
        ''' </summary>
        Private listingCountField As Integer
        
        Private urlOverrideField As String
        
        Private urlNavigationField As String
        
        Private webUrlField As String
        
        ''' <summary>
        ''' Keeps whatever AreaNavigation value the serializer produced; its XML form is governed by
        ''' the AreaNavigation type, not by anything in this class.
        ''' </summary>
        Private navigationField As AreaNavigation
        
        ''' <summary>
        ''' Boolean defaults to False, so a missing System element reads as False.
        ''' </summary>
        Private systemField As Boolean
        
        ''' <summary>
        ''' Date fields default to Date.MinValue when their element is missing and are written as
        ''' xs:dateTime values; to learn whether a date was supplied, compare against Date.MinValue.
        ''' </summary>
        Private appearanceDateField As Date
        
        Private expirationDateField As Date
        
        Private creationDateField As Date
        
        Private lastModifiedField As Date
        
        Private largeIconUrlField As String
        
        Private descriptionField As String
        
        Private isPublicNavField As Boolean
        
        Private honorOrderField As Boolean
        
        Private orderField As Integer
        
        Private depthField As Integer
        
        ''' <summary>
        ''' Byte limits InheritUrl to 0 through 255; an XML value outside that range fails
        ''' conversion during deserialization rather than being truncated.
        ''' </summary>
        Private inheritUrlField As Byte
        
        ''' <summary>
        ''' Guid.Empty when no owner GUID arrives, like the other Guid fields.
        ''' </summary>
        Private ownerGuidField As System.Guid
        
        Private ownerField As String
        
        Private ownerEmailField As String
        
        Private ownerPictureField As String
        
        ''' <summary>
        ''' Serializes as a Synonyms wrapper element holding one child element per string. A Nothing
        ''' array is left out entirely, while an empty array produces an empty wrapper, so the two
        ''' differ on the wire.
        ''' </summary>
        Private synonymsField() As String
        
        ''' <summary>
        ''' Bool1 through Bool3 default to False; the class attaches no meaning to them and stores
        ''' whatever the XML carries.
        ''' </summary>
        Private bool1Field As Boolean
        
        Private bool2Field As Boolean
        
        Private bool3Field As Boolean
        
        ''' <summary>
        ''' NVarChar1 through NVarChar4 are plain strings; no length limit is enforced in this
        ''' class.
        ''' </summary>
        Private nVarChar1Field As String
        
        Private nVarChar2Field As String
        
        Private nVarChar3Field As String
        
        Private nVarChar4Field As String
        
        ''' <summary>
        ''' Int1 through Int3 default to 0 when absent, so zero and missing cannot be told apart.
        ''' </summary>
        Private int1Field As Integer
        
        Private int2Field As Integer
        
        Private int3Field As Integer
        
        ''' <summary>
        ''' Defaults to Date.MinValue when the element is missing, matching the other Date fields.
        ''' </summary>
        Private datetime1Field As Date
        
        ''' <summary>
        ''' No length check is applied here either; the value passes through exactly as received.
        ''' </summary>
        Private nText1Field As String
        
        '''<remarks/>
        Public Property AreaID() As System.Guid
            Get
                ' Every accessor in AreaData only reads or stores its backing field, with no
                ' validation, change notification or locking, so concurrent writers on one
                ' instance are not coordinated.
                Return Me.areaIDField
            End Get
            Set
                Me.areaIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ParentID() As System.Guid
            Get
                Return Me.parentIDField
            End Get
            Set
                Me.parentIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AreaName() As String
            Get
                Return Me.areaNameField
            End Get
            Set
                Me.areaNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SmallIconUrl() As String
            Get
                Return Me.smallIconUrlField
            End Get
            Set
                Me.smallIconUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ListingCount() As Integer
            Get
                Return Me.listingCountField
            End Get
            Set
                Me.listingCountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UrlOverride() As String
            Get
                Return Me.urlOverrideField
            End Get
            Set
                Me.urlOverrideField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UrlNavigation() As String
            Get
                Return Me.urlNavigationField
            End Get
            Set
                Me.urlNavigationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WebUrl() As String
            Get
                Return Me.webUrlField
            End Get
            Set
                Me.webUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Navigation() As AreaNavigation
            Get
                Return Me.navigationField
            End Get
            Set
                Me.navigationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property System() As Boolean
            Get
                Return Me.systemField
            End Get
            Set
                Me.systemField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AppearanceDate() As Date
            Get
                Return Me.appearanceDateField
            End Get
            Set
                Me.appearanceDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExpirationDate() As Date
            Get
                Return Me.expirationDateField
            End Get
            Set
                Me.expirationDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = value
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
        Public Property LargeIconUrl() As String
            Get
                Return Me.largeIconUrlField
            End Get
            Set
                Me.largeIconUrlField = value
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
        Public Property IsPublicNav() As Boolean
            Get
                Return Me.isPublicNavField
            End Get
            Set
                Me.isPublicNavField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HonorOrder() As Boolean
            Get
                Return Me.honorOrderField
            End Get
            Set
                Me.honorOrderField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Order() As Integer
            Get
                Return Me.orderField
            End Get
            Set
                Me.orderField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Depth() As Integer
            Get
                Return Me.depthField
            End Get
            Set
                Me.depthField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InheritUrl() As Byte
            Get
                Return Me.inheritUrlField
            End Get
            Set
                ' With Option Strict Off, assigning an Integer here compiles with an implicit
                ' narrowing to Byte; with default overflow checking, a value such as 300 throws
                ' OverflowException at run time.
                Me.inheritUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OwnerGuid() As System.Guid
            Get
                Return Me.ownerGuidField
            End Get
            Set
                Me.ownerGuidField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Owner() As String
            Get
                Return Me.ownerField
            End Get
            Set
                Me.ownerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OwnerEmail() As String
            Get
                Return Me.ownerEmailField
            End Get
            Set
                Me.ownerEmailField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OwnerPicture() As String
            Get
                Return Me.ownerPictureField
            End Get
            Set
                Me.ownerPictureField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Synonyms() As String()
            Get
                ' Returns the stored array itself, not a copy, so a caller that edits its elements
                ' changes this object's Synonyms.
                Return Me.synonymsField
            End Get
            Set
                ' Stores the caller's array reference, so later edits through the caller's
                ' variable also show up here.
                Me.synonymsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bool1() As Boolean
            Get
                Return Me.bool1Field
            End Get
            Set
                Me.bool1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bool2() As Boolean
            Get
                Return Me.bool2Field
            End Get
            Set
                Me.bool2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bool3() As Boolean
            Get
                Return Me.bool3Field
            End Get
            Set
                Me.bool3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NVarChar1() As String
            Get
                Return Me.nVarChar1Field
            End Get
            Set
                Me.nVarChar1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NVarChar2() As String
            Get
                Return Me.nVarChar2Field
            End Get
            Set
                Me.nVarChar2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NVarChar3() As String
            Get
                Return Me.nVarChar3Field
            End Get
            Set
                Me.nVarChar3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NVarChar4() As String
            Get
                Return Me.nVarChar4Field
            End Get
            Set
                Me.nVarChar4Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Int1() As Integer
            Get
                Return Me.int1Field
            End Get
            Set
                Me.int1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Int2() As Integer
            Get
                Return Me.int2Field
            End Get
            Set
                Me.int2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Int3() As Integer
            Get
                Return Me.int3Field
            End Get
            Set
                Me.int3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Datetime1() As Date
            Get
                Return Me.datetime1Field
            End Get
            Set
                Me.datetime1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NText1() As String
            Get
                Return Me.nText1Field
            End Get
            Set
                Me.nText1Field = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/")>  _
    Public Class AreaListingData
        
        ''' <summary>
        ''' Guid.Empty until set or deserialized; a missing ListingID element leaves it at that
        ''' default.
        ''' </summary>
        Private listingIDField As System.Guid
        
        Private areaIDField As System.Guid
        
        ''' <summary>
        ''' Nothing when the Title element is absent, and omitted again on output.
        ''' </summary>
        Private titleField As String
        
        Private smallIconUrlField As String
        
        ''' <summary>
        ''' Backs the Url property, whose XmlElement attribute makes the wire element lowercase url.
        ''' Renaming the property leaves the XML name unchanged, while editing the attribute changes
        ''' which element is matched.
        ''' </summary>
        Private urlField As String
        
        ''' <summary>
        ''' Status and Type hold ListingStatus and ListingType values; their XML form is decided by
        ''' those types, and this class applies no check that the two agree.
        ''' </summary>
        Private statusField As ListingStatus
        
        Private descriptionField As String
        
        Private typeField As ListingType
        
        ''' <summary>
        ''' Sent as base64 text because of the DataType on PersonSID; a Nothing array is omitted
        ''' from the output.
        ''' </summary>
        Private personSIDField() As Byte
        
        ''' <summary>
        ''' Guid.Empty when no PersonGuid element arrives.
        ''' </summary>
        Private personGuidField As System.Guid
        
        ''' <summary>
        ''' Stored as received; the class does not check the address format.
        ''' </summary>
        Private personEmailField As String
        
        Private personPreferredNameField As String
        
        ''' <summary>
        ''' These four dates default to Date.MinValue when absent, as in AreaData.
        ''' </summary>
        Private appearanceDateField As Date
        
        Private expirationDateField As Date
        
        Private creationDateField As Date
        
        Private lastModifiedField As Date
        
        Private largeIconUrlField As String
        
        ''' <summary>
        ''' Order and GroupID are Integers that read 0 when their elements are missing.
        ''' </summary>
        Private orderField As Integer
        
        Private groupIDField As Integer
        
        ''' <summary>
        ''' Bool1 through Bool3 default to False, exactly as in AreaData.
        ''' </summary>
        Private bool1Field As Boolean
        
        Private bool2Field As Boolean
        
        Private bool3Field As Boolean
        
        ''' <summary>
        ''' NVarChar1 through NVarChar4 carry no length limit in this class.
        ''' </summary>
        Private nVarChar1Field As String
        
        Private nVarChar2Field As String
        
        Private nVarChar3Field As String
        
        Private nVarChar4Field As String
        
        ''' <summary>
        ''' Int1 through Int3 default to 0 when absent.
        ''' </summary>
        Private int1Field As Integer
        
        Private int2Field As Integer
        
        Private int3Field As Integer
        
        ''' <summary>
        ''' Date.MinValue when the element is missing.
        ''' </summary>
        Private datetime1Field As Date
        
        Private nText1Field As String
        
        ''' <summary>
        ''' BestBet defaults to False, so a listing without the element reads as not flagged.
        ''' </summary>
        Private bestBetField As Boolean
        
        ''' <summary>
        ''' Nothing when the element is absent.
        ''' </summary>
        Private lastModifiedByField As String
        
        '''<remarks/>
        Public Property ListingID() As System.Guid
            Get
                ' Every AreaListingData accessor is a direct field read or write, as in AreaData;
                ' only Url and PersonSID differ, and only through their XML attributes.
                Return Me.listingIDField
            End Get
            Set
                Me.listingIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AreaID() As System.Guid
            Get
                Return Me.areaIDField
            End Get
            Set
                Me.areaIDField = value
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
        Public Property SmallIconUrl() As String
            Get
                Return Me.smallIconUrlField
            End Get
            Set
                Me.smallIconUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("url")>  _
        Public Property Url() As String
            Get
                ' Returns the field unchanged; the lowercase element name comes solely from the
                ' attribute.
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Status() As ListingStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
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
        Public Property Type() As ListingType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property PersonSID() As Byte()
            Get
                ' Returns the stored byte array itself, so edits by the caller change this
                ' listing's PersonSID.
                Return Me.personSIDField
            End Get
            Set
                ' Keeps the caller's array reference. On output the bytes become base64, four
                ' characters per three bytes with padding: 3 bytes give 4 characters, and 28 bytes
                ' give 40.
                Me.personSIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PersonGuid() As System.Guid
            Get
                Return Me.personGuidField
            End Get
            Set
                Me.personGuidField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PersonEmail() As String
            Get
                Return Me.personEmailField
            End Get
            Set
                Me.personEmailField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PersonPreferredName() As String
            Get
                Return Me.personPreferredNameField
            End Get
            Set
                Me.personPreferredNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AppearanceDate() As Date
            Get
                Return Me.appearanceDateField
            End Get
            Set
                Me.appearanceDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExpirationDate() As Date
            Get
                Return Me.expirationDateField
            End Get
            Set
                Me.expirationDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = value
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
        Public Property LargeIconUrl() As String
            Get
                Return Me.largeIconUrlField
            End Get
            Set
                Me.largeIconUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Order() As Integer
            Get
                Return Me.orderField
            End Get
            Set
                Me.orderField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GroupID() As Integer
            Get
                Return Me.groupIDField
            End Get
            Set
                Me.groupIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bool1() As Boolean
            Get
                Return Me.bool1Field
            End Get
            Set
                Me.bool1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bool2() As Boolean
            Get
                Return Me.bool2Field
            End Get
            Set
                Me.bool2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bool3() As Boolean
            Get
                Return Me.bool3Field
            End Get
            Set
                Me.bool3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NVarChar1() As String
            Get
                Return Me.nVarChar1Field
            End Get
            Set
                Me.nVarChar1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NVarChar2() As String
            Get
                Return Me.nVarChar2Field
            End Get
            Set
                Me.nVarChar2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NVarChar3() As String
            Get
                Return Me.nVarChar3Field
            End Get
            Set
                Me.nVarChar3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NVarChar4() As String
            Get
                Return Me.nVarChar4Field
            End Get
            Set
                Me.nVarChar4Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Int1() As Integer
            Get
                Return Me.int1Field
            End Get
            Set
                Me.int1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Int2() As Integer
            Get
                Return Me.int2Field
            End Get
            Set
                Me.int2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Int3() As Integer
            Get
                Return Me.int3Field
            End Get
            Set
                Me.int3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Datetime1() As Date
            Get
                Return Me.datetime1Field
            End Get
            Set
                Me.datetime1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NText1() As String
            Get
                Return Me.nText1Field
            End Get
            Set
                Me.nText1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BestBet() As Boolean
            Get
                Return Me.bestBetField
            End Get
            Set
                Me.bestBetField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastModifiedBy() As String
            Get
                Return Me.lastModifiedByField
            End Get
            Set
                Me.lastModifiedByField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetHomeAreaIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw results array given to the Friend constructor; only element 0 is ever read, and
        ''' only by Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend keeps construction inside this assembly; exception, cancelled and userState go to
        ''' AsyncCompletedEventArgs, which exposes them as Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference without copying it or checking its length, so a short or
            ' Nothing array fails only later, when Result is read.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Guid
            Get
                ' Throws TargetInvocationException wrapping Error if the call failed, otherwise
                ' InvalidOperationException if it was cancelled, so no cast is attempted on a
                ' failed or cancelled result.
                Me.RaiseExceptionIfNecessary
                ' Element 0 must hold a Guid; any other type throws InvalidCastException, and an
                ' empty array throws IndexOutOfRangeException.
                Return CType(Me.results(0),System.Guid)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetNewsAreaIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as is, so the array shares its lifetime with whoever built it.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Guid
            Get
                ' Result can be read any number of times; each read repeats the check and rethrows
                ' again if the call failed.
                Me.RaiseExceptionIfNecessary
                ' Guid is a value type, so the caller receives its own copy, and changing it
                ' leaves results(0) untouched.
                Return CType(Me.results(0),System.Guid)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTopicsAreaIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Guid
            Get
                ' Reading Error or Cancelled directly avoids this exception; a handler that must
                ' deal with failure without try/catch should test those first.
                Me.RaiseExceptionIfNecessary
                ' Same single-element cast as the other Guid results; extra elements in the array
                ' are ignored.
                Return CType(Me.results(0),System.Guid)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDocumentsAreaIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' UserState from the base class tells apart several concurrent calls that share one
            ' handler; Result itself carries no identity of the call.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Guid
            Get
                ' A failed call never reaches the cast below, so Error is the only source of the
                ' failure details.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Guid)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSearchAreaIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Guid
            Get
                ' Check-then-cast, as in every Result here: the exception path comes first, and
                ' the cast runs only for a successful call.
                Me.RaiseExceptionIfNecessary
                ' Yields a copy of the Guid held in element 0.
                Return CType(Me.results(0),System.Guid)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetMySiteAreaIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Guid
            Get
                Me.RaiseExceptionIfNecessary
                ' An InvalidCastException here, rather than the exception above, means the call
                ' succeeded but element 0 was not a Guid.
                Return CType(Me.results(0),System.Guid)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetKeywordsAreaIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Guid
            Get
                Me.RaiseExceptionIfNecessary
                ' The Guid is returned by value; nothing here validates that it names an existing
                ' area.
                Return CType(Me.results(0),System.Guid)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSitesDirectoryAreaIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Guid
            Get
                Me.RaiseExceptionIfNecessary
                ' Same Guid cast as the other ID results; a cancelled call throws above instead of
                ' returning any value.
                Return CType(Me.results(0),System.Guid)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSubAreasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The base constructor has already stored the error, the cancel flag and the state
            ' before the results are kept.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Guid()
            Get
                ' No cast on a failed or cancelled call; the failure is rethrown instead.
                Me.RaiseExceptionIfNecessary
                ' Returns the Guid array held in element 0 without copying it, so callers editing
                ' elements change what later Result reads return; a Nothing element returns
                ' Nothing.
                Return CType(Me.results(0),System.Guid())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAreaListingsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Guid()
            Get
                ' Rethrows failure or cancellation before touching the array.
                Me.RaiseExceptionIfNecessary
                ' An empty Guid array is a valid success result, distinct from a failed call,
                ' which throws above.
                Return CType(Me.results(0),System.Guid())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAreaDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As AreaData
            Get
                ' A failed or cancelled GetAreaData outcome throws here, never returning a partial
                ' object.
                Me.RaiseExceptionIfNecessary
                ' Casting a Nothing element to AreaData gives Nothing rather than an exception, so
                ' callers should test the result for Nothing.
                Return CType(Me.results(0),AreaData)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAreaListingDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As AreaListingData
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the same AreaListingData instance on every read, so changes made through
                ' one read are seen by the next.
                Return CType(Me.results(0),AreaListingData)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateAreaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Guid
            Get
                ' Any failure is reported here, at the first Result read, not when the event is
                ' raised.
                Me.RaiseExceptionIfNecessary
                ' Element 0 must be a Guid; the value is copied out to the caller.
                Return CType(Me.results(0),System.Guid)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateAreaListingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Guid
            Get
                ' Checked the same way as CreateArea: failure or cancellation throws first.
                Me.RaiseExceptionIfNecessary
                ' Returns the Guid found in element 0 as a copy.
                Return CType(Me.results(0),System.Guid)
            End Get
        End Property
    End Class
End Namespace
