' Client proxy for a remote SOAP site-management service with four operations: site templates, a
' form digest, web export and web import. Each operation comes in blocking, Begin/End and
' event-based forms. Every form packs its arguments into an object array in the service's
' parameter order and hands it to the base SoapHttpClientProtocol under the operation name. It
' then casts the returned array back, with the return value at index 0 and any ByRef output after
' it. The endpoint comes from application settings, and Url and UseDefaultCredentials share a flag
' that decides whether changing the endpoint switches default credentials off.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Pelvera.Office.SharePoint.Remoting.SiteManagement
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SitesSoap", [Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class Sites
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for GetSiteTemplatesAsync, created on first use and reused
        ''' afterwards; the other three OperationCompleted fields follow the same pattern for their
        ''' own operations.
        ''' </summary>
        Private GetSiteTemplatesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUpdatedFormDigestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ExportWebOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ImportWebOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has assigned UseDefaultCredentials, or when the starting endpoint
        ''' was not a localhost address on port 1024 or above. While it is False, moving Url from
        ''' such a local address to a non-local one switches default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The endpoint is read from application settings; assigning Me.Url goes through the
            ' shadowed setter below rather than straight to the base property.
            Me.Url = Global.My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_SiteManagement_Sites
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Order matters here. The assignment above uses the shadowed setter, which sets
                ' the flag to True, so the flag must be reset afterwards. Without the reset, a
                ' later move to a non-local Url would keep default credentials on.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local or empty starting endpoint is treated as if credentials were already
                ' chosen, so later Url changes never touch them.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that leaving a local endpoint can undo default credentials that
        ''' only the constructor turned on. Code holding this object through a
        ''' SoapHttpClientProtocol reference reaches the base property and skips this check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any explicit assignment, True or False, records that
        ''' the caller made a choice; from then on the Url setter leaves credentials alone.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event GetSiteTemplatesCompleted As GetSiteTemplatesCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUpdatedFormDigestCompleted As GetUpdatedFormDigestCompletedEventHandler
        
        '''<remarks/>
        Public Event ExportWebCompleted As ExportWebCompletedEventHandler
        
        '''<remarks/>
        Public Event ImportWebCompleted As ImportWebCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetSiteTemplates", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSiteTemplates(ByVal LCID As UInteger, ByRef TemplateList() As Template) As UInteger
            ' Invoke serializes LCID as the only request parameter and blocks until the response
            ' arrives; SOAP faults and transport errors surface as exceptions from this call.
            Dim results() As Object = Me.Invoke("GetSiteTemplates", New Object() {LCID})
            ' The response array holds the return value first and the ByRef TemplateList second,
            ' so index 1 is the output list and index 0 the UInteger result.
            TemplateList = CType(results(1),Template())
            Return CType(results(0),UInteger)
        End Function
        
        '''<remarks/>
        Public Function BeginGetSiteTemplates(ByVal LCID As UInteger, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the same request without blocking; the returned IAsyncResult must later be
            ' passed to EndGetSiteTemplates to obtain the result or the error.
            Return Me.BeginInvoke("GetSiteTemplates", New Object() {LCID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetSiteTemplates(ByVal asyncResult As System.IAsyncResult, ByRef TemplateList() As Template) As UInteger
            ' EndInvoke waits if the call is still running and rethrows any failure from it; the
            ' array layout is the same as in the synchronous form.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            TemplateList = CType(results(1),Template())
            Return CType(results(0),UInteger)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSiteTemplatesAsync(ByVal LCID As UInteger)
            ' Passes Nothing as userState; the other overload lets a handler tell several
            ' concurrent calls apart through UserState.
            Me.GetSiteTemplatesAsync(LCID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSiteTemplatesAsync(ByVal LCID As UInteger, ByVal userState As Object)
            ' The delegate is created once per proxy and cached, so repeated calls reuse the same
            ' completion handler.
            If (Me.GetSiteTemplatesOperationCompleted Is Nothing) Then
                Me.GetSiteTemplatesOperationCompleted = AddressOf Me.OnGetSiteTemplatesOperationCompleted
            End If
            ' InvokeAsync runs the request in the background and calls the cached delegate through
            ' the synchronization context captured at this call, so handlers run on the caller's
            ' context, such as a forms UI thread.
            Me.InvokeAsync("GetSiteTemplates", New Object() {LCID}, Me.GetSiteTemplatesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's InvokeCompletedEventArgs typed as Object and converts it into
        ''' the operation's own event args for subscribers.
        ''' </summary>
        Private Sub OnGetSiteTemplatesOperationCompleted(ByVal arg As Object)
            ' GetSiteTemplatesCompletedEvent is the hidden delegate field Visual Basic declares
            ' for the event. When no handler is attached, nothing is built or raised and the
            ' result is dropped.
            If (Not (Me.GetSiteTemplatesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through unchanged; reading Result
                ' or TemplateList on the new args rethrows a stored error.
                RaiseEvent GetSiteTemplatesCompleted(Me, New GetSiteTemplatesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetUpdatedFormDigest", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUpdatedFormDigest() As String
            ' New Object(-1) {} is an empty array because the operation takes no parameters; index
            ' 0 of the response is the digest string.
            Dim results() As Object = Me.Invoke("GetUpdatedFormDigest", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginGetUpdatedFormDigest(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same non-blocking start as the synchronous call, with an empty parameter array;
            ' finish it with EndGetUpdatedFormDigest.
            Return Me.BeginInvoke("GetUpdatedFormDigest", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetUpdatedFormDigest(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' A missing or empty digest in the response comes back as Nothing or an empty string;
            ' no check is made here.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUpdatedFormDigestAsync()
            Me.GetUpdatedFormDigestAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUpdatedFormDigestAsync(ByVal userState As Object)
            If (Me.GetUpdatedFormDigestOperationCompleted Is Nothing) Then
                Me.GetUpdatedFormDigestOperationCompleted = AddressOf Me.OnGetUpdatedFormDigestOperationCompleted
            End If
            ' Follows the same cached-callback pattern as GetSiteTemplatesAsync, with no
            ' parameters sent.
            Me.InvokeAsync("GetUpdatedFormDigest", New Object(-1) {}, Me.GetUpdatedFormDigestOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUpdatedFormDigestOperationCompleted(ByVal arg As Object)
            ' Skips building event args when no handler is subscribed to
            ' GetUpdatedFormDigestCompleted.
            If (Not (Me.GetUpdatedFormDigestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUpdatedFormDigestCompleted(Me, New GetUpdatedFormDigestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/ExportWeb", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExportWeb(ByVal jobName As String, ByVal webUrl As String, ByVal dataPath As String, ByVal includeSubwebs As Boolean, ByVal includeUserSecurity As Boolean, ByVal overWrite As Boolean, ByVal cabSize As Integer) As Integer
            ' The seven arguments are sent in exactly this order, which has to match the service's
            ' ExportWeb parameters. No value, path or cabSize is checked on the client side, and
            ' the returned Integer is passed back as is.
            Dim results() As Object = Me.Invoke("ExportWeb", New Object() {jobName, webUrl, dataPath, includeSubwebs, includeUserSecurity, overWrite, cabSize})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginExportWeb(ByVal jobName As String, ByVal webUrl As String, ByVal dataPath As String, ByVal includeSubwebs As Boolean, ByVal includeUserSecurity As Boolean, ByVal overWrite As Boolean, ByVal cabSize As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The argument array matches the synchronous call. When the signature changes, the
            ' sync, Begin and Async copies must be kept in the same order.
            Return Me.BeginInvoke("ExportWeb", New Object() {jobName, webUrl, dataPath, includeSubwebs, includeUserSecurity, overWrite, cabSize}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndExportWeb(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Index 0 holds the Integer the service returned; there is no ByRef output for this
            ' operation.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ExportWebAsync(ByVal jobName As String, ByVal webUrl As String, ByVal dataPath As String, ByVal includeSubwebs As Boolean, ByVal includeUserSecurity As Boolean, ByVal overWrite As Boolean, ByVal cabSize As Integer)
            Me.ExportWebAsync(jobName, webUrl, dataPath, includeSubwebs, includeUserSecurity, overWrite, cabSize, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ExportWebAsync(ByVal jobName As String, ByVal webUrl As String, ByVal dataPath As String, ByVal includeSubwebs As Boolean, ByVal includeUserSecurity As Boolean, ByVal overWrite As Boolean, ByVal cabSize As Integer, ByVal userState As Object)
            If (Me.ExportWebOperationCompleted Is Nothing) Then
                Me.ExportWebOperationCompleted = AddressOf Me.OnExportWebOperationCompleted
            End If
            ' Uses the same cached-callback pattern; handlers read the Integer result through
            ' ExportWebCompletedEventArgs.Result.
            Me.InvokeAsync("ExportWeb", New Object() {jobName, webUrl, dataPath, includeSubwebs, includeUserSecurity, overWrite, cabSize}, Me.ExportWebOperationCompleted, userState)
        End Sub
        
        Private Sub OnExportWebOperationCompleted(ByVal arg As Object)
            ' Nothing is raised, and the result is discarded, when no handler is attached to
            ' ExportWebCompleted.
            If (Not (Me.ExportWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ExportWebCompleted(Me, New ExportWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/ImportWeb", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ImportWeb(ByVal jobName As String, ByVal webUrl As String, ByVal dataFiles() As String, ByVal logPath As String, ByVal includeUserSecurity As Boolean, ByVal overWrite As Boolean) As Integer
            ' dataFiles travels as a string array inside the argument array and is serialized as a
            ' list of strings. The six arguments must keep the service's parameter order.
            Dim results() As Object = Me.Invoke("ImportWeb", New Object() {jobName, webUrl, dataFiles, logPath, includeUserSecurity, overWrite})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Function BeginImportWeb(ByVal jobName As String, ByVal webUrl As String, ByVal dataFiles() As String, ByVal logPath As String, ByVal includeUserSecurity As Boolean, ByVal overWrite As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Mirrors the synchronous argument array; complete the call with EndImportWeb using
            ' the returned IAsyncResult.
            Return Me.BeginInvoke("ImportWeb", New Object() {jobName, webUrl, dataFiles, logPath, includeUserSecurity, overWrite}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndImportWeb(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' EndInvoke rethrows any error from the background request before the Integer at index
            ' 0 is read.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ImportWebAsync(ByVal jobName As String, ByVal webUrl As String, ByVal dataFiles() As String, ByVal logPath As String, ByVal includeUserSecurity As Boolean, ByVal overWrite As Boolean)
            Me.ImportWebAsync(jobName, webUrl, dataFiles, logPath, includeUserSecurity, overWrite, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ImportWebAsync(ByVal jobName As String, ByVal webUrl As String, ByVal dataFiles() As String, ByVal logPath As String, ByVal includeUserSecurity As Boolean, ByVal overWrite As Boolean, ByVal userState As Object)
            If (Me.ImportWebOperationCompleted Is Nothing) Then
                Me.ImportWebOperationCompleted = AddressOf Me.OnImportWebOperationCompleted
            End If
            ' Uses the same cached-callback pattern as the other Async methods, with the six
            ' ImportWeb arguments.
            Me.InvokeAsync("ImportWeb", New Object() {jobName, webUrl, dataFiles, logPath, includeUserSecurity, overWrite}, Me.ImportWebOperationCompleted, userState)
        End Sub
        
        Private Sub OnImportWebOperationCompleted(ByVal arg As Object)
            ' Converts the completion data into ImportWebCompletedEventArgs only when a handler is
            ' attached.
            If (Not (Me.ImportWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ImportWebCompleted(Me, New ImportWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base class, which cancels the pending asynchronous call registered
            ' under this userState.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL points at localhost on port 1024 or above. The constructor and the
        ''' Url setter use the answer to tell when default credentials were turned on automatically.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Null and empty input count as non-local, so an unset endpoint never triggers the
            ' credential logic.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes this constructor throw
            ' UriFormatException, which then escapes from the proxy constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class Template
        
        ''' <summary>
        ''' Each private field backs the public property of the same name. XmlAttributeAttribute
        ''' maps every property to an attribute of a Template element, so list entries are read from
        ''' attributes, not child elements. An attribute absent from the response leaves its field
        ''' at 0, False or Nothing.
        ''' </summary>
        Private idField As Integer
        
        Private titleField As String
        
        Private nameField As String
        
        Private isUniqueField As Boolean
        
        Private isHiddenField As Boolean
        
        Private descriptionField As String
        
        Private imageUrlField As String
        
        Private isCustomField As Boolean
        
        Private isSubWebOnlyField As Boolean
        
        Private isRootWebOnlyField As Boolean
        
        Private displayCategoryField As String
        
        Private filterCategoriesField As String
        
        Private hasProvisionClassField As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ID() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IsUnique() As Boolean
            Get
                ' The Boolean properties are read from xsd boolean attributes, so "true", "false",
                ' "1" and "0" are all accepted by the serializer.
                Return Me.isUniqueField
            End Get
            Set
                Me.isUniqueField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IsHidden() As Boolean
            Get
                Return Me.isHiddenField
            End Get
            Set
                Me.isHiddenField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ImageUrl() As String
            Get
                Return Me.imageUrlField
            End Get
            Set
                Me.imageUrlField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IsCustom() As Boolean
            Get
                Return Me.isCustomField
            End Get
            Set
                Me.isCustomField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IsSubWebOnly() As Boolean
            Get
                Return Me.isSubWebOnlyField
            End Get
            Set
                Me.isSubWebOnlyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property IsRootWebOnly() As Boolean
            Get
                Return Me.isRootWebOnlyField
            End Get
            Set
                Me.isRootWebOnlyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property DisplayCategory() As String
            Get
                Return Me.displayCategoryField
            End Get
            Set
                Me.displayCategoryField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property FilterCategories() As String
            Get
                ' FilterCategories is kept as one string; the shown code never splits it into
                ' separate categories.
                Return Me.filterCategoriesField
            End Get
            Set
                Me.filterCategoriesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property HasProvisionClass() As Boolean
            Get
                Return Me.hasProvisionClassField
            End Get
            Set
                Me.hasProvisionClassField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSiteTemplatesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw response array until a property reads it, with index 0 as the result and
        ''' index 1 as the template list, the same layout as the synchronous call.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend constructor, so only code in this assembly, such as the proxy's completion
        ''' handler, creates these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UInteger
            Get
                ' RaiseExceptionIfNecessary throws InvalidOperationException when the call was
                ' cancelled and a TargetInvocationException wrapping Error when it failed. Results
                ' are therefore read only after a successful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UInteger)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property TemplateList() As Template()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the same array instance each time it is read, so changes made by one
                ' handler are seen by the next.
                Return CType(Me.results(1),Template())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUpdatedFormDigestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Stores the response array, whose index 0 is the digest string, until Result is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws instead of returning when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ExportWebCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Stores the response array, whose index 0 holds the Integer ExportWeb returned.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Rethrows a failure or reports cancellation before the Integer is cast from index
                ' 0.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ImportWebCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Stores the response array, whose index 0 holds the Integer ImportWeb returned.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Rethrows a failure or reports cancellation before the result is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
End Namespace
