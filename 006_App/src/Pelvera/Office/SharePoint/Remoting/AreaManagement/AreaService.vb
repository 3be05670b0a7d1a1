' Acts as a SOAP client for a remote area-management web service. It can read the IDs of fixed
' areas, list sub-areas and listings, and read, create, update and delete areas and listings. Each
' remote operation comes in three calling styles: a blocking method that calls the base Invoke, a
' Begin/End pair over BeginInvoke and EndInvoke, and Async overloads that call InvokeAsync with a
' cached SendOrPostCallback whose handler raises the matching Completed event. The constructor
' reads the endpoint URL from application settings. The shadowed Url and UseDefaultCredentials
' properties share one flag, so default credentials switched on automatically for a localhost
' endpoint are switched off again when the URL moves elsewhere, unless the caller set them
' explicitly.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Pelvera.Office.SharePoint.Remoting.AreaManagement
    
    ''' <summary>
    ''' Each public operation must keep its name string equal to the name of the blocking method
    ''' that carries the SOAP attribute. The base class finds the action, namespaces and parameter
    ''' layout through that method, so renaming one without the other makes calls fail at run time.
    ''' The binding attribute names the SOAP binding used by every operation here, the debugger
    ''' attribute makes step-into skip these members, and the designer category makes design tools
    ''' open the class as code rather than as a component surface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="AreaServiceSoap", [Namespace]:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/")>  _
    Public Class AreaService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One cached completion delegate per operation. Each is created the first time its Async
        ''' overload runs and then reused for every later call, so InvokeAsync always receives the
        ''' same delegate instance for that operation. The Nothing check in each Async overload is
        ''' what fills these fields.
        ''' </summary>
        Private GetHomeAreaIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNewsAreaIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTopicsAreaIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDocumentsAreaIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSearchAreaIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMySiteAreaIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetKeywordsAreaIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSitesDirectoryAreaIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSubAreasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAreaListingsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAreaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAreaListingDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateAreaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateAreaListingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetAreaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetAreaListingDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteAreaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteAreaListingOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether UseDefaultCredentials reflects a deliberate choice. It stays False only
        ''' when the constructor switched default credentials on because the configured URL pointed
        ''' at localhost. In that state the Url setter may switch them off again. Once the public
        ''' UseDefaultCredentials setter runs, or when the starting URL is not local, it is True and
        ''' the Url setter leaves credentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Builds a client aimed at the configured endpoint. Whether default credentials were
        ''' switched on automatically is remembered for the Url setter.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowed Url setter. MyBase.Url is still unset at this point, so
            ' the local-endpoint test on the old value is False and the setter only stores the new
            ' URL. A relative or malformed setting value makes the Uri constructor inside
            ' IsLocalFileSystemWebService throw here.
            Me.Url = Global.My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_AreaManagement_AreaService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must come after the line above. Assigning through the shadowed
                ' UseDefaultCredentials setter marks the choice as explicit, and this line resets
                ' it so that the automatic choice can later be undone by the Url setter.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting URL counts as an explicit choice, so later URL changes
                ' never touch the credentials the caller or base class set.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Hides the base Url so that moving away from a localhost endpoint can undo the automatic
        ''' credential choice made in the constructor.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly instead of the shadowed one, so the flag
                    ' stays False and does not claim an explicit choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored last, so the local test above still sees the old URL.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hides the base property so that any assignment by a caller, True or False, counts as
        ''' explicit and protects it from the Url setter.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' After this, no later Url change alters the credential setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' One completion event per operation, raised only for calls started through the matching
        ''' Async overload, never for the blocking or Begin/End styles. Visual Basic backs each
        ''' event with a hidden delegate field named after the event with an Event suffix, which the
        ''' completion handlers test before raising.
        ''' </summary>
        Public Event GetHomeAreaIDCompleted As GetHomeAreaIDCompletedEventHandler
        
        Public Event GetNewsAreaIDCompleted As GetNewsAreaIDCompletedEventHandler
        
        Public Event GetTopicsAreaIDCompleted As GetTopicsAreaIDCompletedEventHandler
        
        Public Event GetDocumentsAreaIDCompleted As GetDocumentsAreaIDCompletedEventHandler
        
        Public Event GetSearchAreaIDCompleted As GetSearchAreaIDCompletedEventHandler
        
        Public Event GetMySiteAreaIDCompleted As GetMySiteAreaIDCompletedEventHandler
        
        Public Event GetKeywordsAreaIDCompleted As GetKeywordsAreaIDCompletedEventHandler
        
        Public Event GetSitesDirectoryAreaIDCompleted As GetSitesDirectoryAreaIDCompletedEventHandler
        
        Public Event GetSubAreasCompleted As GetSubAreasCompletedEventHandler
        
        Public Event GetAreaListingsCompleted As GetAreaListingsCompletedEventHandler
        
        Public Event GetAreaDataCompleted As GetAreaDataCompletedEventHandler
        
        Public Event GetAreaListingDataCompleted As GetAreaListingDataCompletedEventHandler
        
        Public Event CreateAreaCompleted As CreateAreaCompletedEventHandler
        
        Public Event CreateAreaListingCompleted As CreateAreaListingCompletedEventHandler
        
        Public Event SetAreaDataCompleted As SetAreaDataCompletedEventHandler
        
        Public Event SetAreaListingDataCompleted As SetAreaListingDataCompletedEventHandler
        
        Public Event DeleteAreaCompleted As DeleteAreaCompletedEventHandler
        
        Public Event DeleteAreaListingCompleted As DeleteAreaListingCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call with no arguments that returns one Guid. The attribute fixes the SOAP
        ''' action, the request and response namespaces, literal encoding and wrapped parameters,
        ''' and Invoke reads it by the method name passed below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/GetHomeArea"& _ 
            "ID", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetHomeAreaID() As System.Guid
            ' The empty array (upper bound -1) sends no parameters. Invoke serializes the request,
            ' waits for the response and returns the deserialized values with the return value at
            ' index 0. SOAP faults and transport errors surface as exceptions from this call, not
            ' as a special result.
            Dim results() As Object = Me.Invoke("GetHomeAreaID", New Object(-1) {})
            ' A response without a value leaves index 0 as Nothing. Guid is a value type, so this
            ' branch returns the default Guid instead of failing the cast.
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking. The returned IAsyncResult must be passed to
        ''' EndGetHomeAreaID, which also runs when callback is invoked, and asyncState is handed
        ''' back unchanged through that result.
        ''' </summary>
        Public Function BeginGetHomeAreaID(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetHomeAreaID", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Finishes a call started by BeginGetHomeAreaID. EndInvoke blocks until the response
        ''' arrives and rethrows any failure of the call here. The same Nothing-to-default-Guid rule
        ''' applies as in the blocking form.
        ''' </summary>
        Public Function EndGetHomeAreaID(ByVal asyncResult As System.IAsyncResult) As System.Guid
            Dim results() As Object = Me.EndInvoke(asyncResult)
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        ''' <summary>
        ''' Convenience overload with no user state. Without a state object, the call cannot be
        ''' singled out later by CancelAsync.
        ''' </summary>
        Public Overloads Sub GetHomeAreaIDAsync()
            Me.GetHomeAreaIDAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based form. The result arrives through GetHomeAreaIDCompleted rather than as a
        ''' return value.
        ''' </summary>
        Public Overloads Sub GetHomeAreaIDAsync(ByVal userState As Object)
            ' Creates the completion delegate once and caches it, so repeated calls do not
            ' allocate a new delegate each time.
            If (Me.GetHomeAreaIDOperationCompleted Is Nothing) Then
                Me.GetHomeAreaIDOperationCompleted = AddressOf Me.OnGetHomeAreaIDOperationCompleted
            End If
            ' InvokeAsync captures the synchronization context current at this call and posts the
            ' cached callback through it when the call ends. With a Windows Forms context, for
            ' example, the Completed event is raised on the UI thread. A non-Nothing userState
            ' must differ from that of every call still outstanding on this client, or the base
            ' class rejects the call.
            Me.InvokeAsync("GetHomeAreaID", New Object(-1) {}, Me.GetHomeAreaIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs through the captured context when an async GetHomeAreaID call finishes, whether it
        ''' succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnGetHomeAreaIDOperationCompleted(ByVal arg As Object)
            ' Skips building event arguments when no handler is attached. The hidden event field
            ' is Nothing until a handler is added.
            If (Not (Me.GetHomeAreaIDCompletedEvent) Is Nothing) Then
                ' InvokeCompletedEventArgs is the type InvokeAsync passes to this callback, so the
                ' narrowing cast holds for every call routed here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is forwarded with the error, cancelled flag and user
                ' state. Failures are therefore reported through the event arguments, and nothing
                ' is thrown to the caller of GetHomeAreaIDAsync.
                RaiseEvent GetHomeAreaIDCompleted(Me, New GetHomeAreaIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as GetHomeAreaID, bound to the GetNewsAreaID action. Any change to one of
        ''' these fixed-area ID operations has to be repeated across all three calling styles so
        ''' they keep sending the same request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/GetNewsArea"& _ 
            "ID", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNewsAreaID() As System.Guid
            ' The operation name here and in the Begin and Async forms below must stay identical,
            ' because each is looked up against this method's SOAP attribute.
            Dim results() As Object = Me.Invoke("GetNewsAreaID", New Object(-1) {})
            ' A missing value comes back as the default Guid rather than raising an error.
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        ''' <summary>
        ''' The IAsyncResult returned here belongs to this client and must be completed with
        ''' EndGetNewsAreaID, not with another operation's End method.
        ''' </summary>
        Public Function BeginGetNewsAreaID(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetNewsAreaID", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetNewsAreaID(ByVal asyncResult As System.IAsyncResult) As System.Guid
            Dim results() As Object = Me.EndInvoke(asyncResult)
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        Public Overloads Sub GetNewsAreaIDAsync()
            Me.GetNewsAreaIDAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Reuses the cached delegate, so each async GetNewsAreaID call completes through
        ''' OnGetNewsAreaIDOperationCompleted.
        ''' </summary>
        Public Overloads Sub GetNewsAreaIDAsync(ByVal userState As Object)
            If (Me.GetNewsAreaIDOperationCompleted Is Nothing) Then
                Me.GetNewsAreaIDOperationCompleted = AddressOf Me.OnGetNewsAreaIDOperationCompleted
            End If
            Me.InvokeAsync("GetNewsAreaID", New Object(-1) {}, Me.GetNewsAreaIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetNewsAreaIDOperationCompleted(ByVal arg As Object)
            ' Without a handler the completed call is silently dropped, including any error it
            ' carried.
            If (Not (Me.GetNewsAreaIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNewsAreaIDCompleted(Me, New GetNewsAreaIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fixed-area lookup for the GetTopicsAreaID action. It takes no parameters and returns a
        ''' Guid, following the same rules as the lookups above.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/GetTopicsA"& _ 
            "reaID", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTopicsAreaID() As System.Guid
            Dim results() As Object = Me.Invoke("GetTopicsAreaID", New Object(-1) {})
            ' The Nothing test keeps a valueless response from turning into a cast exception.
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        Public Function BeginGetTopicsAreaID(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetTopicsAreaID", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetTopicsAreaID(ByVal asyncResult As System.IAsyncResult) As System.Guid
            ' Any exception stored in the async result is rethrown here, on the thread that calls
            ' the End method.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        Public Overloads Sub GetTopicsAreaIDAsync()
            Me.GetTopicsAreaIDAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' When a userState is supplied, it becomes the key that CancelAsync uses to cancel this
        ''' call.
        ''' </summary>
        Public Overloads Sub GetTopicsAreaIDAsync(ByVal userState As Object)
            If (Me.GetTopicsAreaIDOperationCompleted Is Nothing) Then
                Me.GetTopicsAreaIDOperationCompleted = AddressOf Me.OnGetTopicsAreaIDOperationCompleted
            End If
            Me.InvokeAsync("GetTopicsAreaID", New Object(-1) {}, Me.GetTopicsAreaIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTopicsAreaIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTopicsAreaIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTopicsAreaIDCompleted(Me, New GetTopicsAreaIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fixed-area lookup for the GetDocumentsAreaID action. Note that the attribute's action
        ''' text is split across two concatenated literals, and the joined string must still end in
        ''' the same name as the method.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/GetDocument"& _ 
            "sAreaID", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDocumentsAreaID() As System.Guid
            ' Positional, parameterless request. Only index 0 of the result array is read.
            Dim results() As Object = Me.Invoke("GetDocumentsAreaID", New Object(-1) {})
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        Public Function BeginGetDocumentsAreaID(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetDocumentsAreaID", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetDocumentsAreaID(ByVal asyncResult As System.IAsyncResult) As System.Guid
            Dim results() As Object = Me.EndInvoke(asyncResult)
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        Public Overloads Sub GetDocumentsAreaIDAsync()
            Me.GetDocumentsAreaIDAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetDocumentsAreaIDAsync(ByVal userState As Object)
            ' Lazy creation of the delegate here is not synchronized, so two threads starting
            ' their first call at once may each assign one. Either delegate points to the same
            ' handler.
            If (Me.GetDocumentsAreaIDOperationCompleted Is Nothing) Then
                Me.GetDocumentsAreaIDOperationCompleted = AddressOf Me.OnGetDocumentsAreaIDOperationCompleted
            End If
            Me.InvokeAsync("GetDocumentsAreaID", New Object(-1) {}, Me.GetDocumentsAreaIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDocumentsAreaIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDocumentsAreaIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDocumentsAreaIDCompleted(Me, New GetDocumentsAreaIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fixed-area lookup for the GetSearchAreaID action, with the same calling styles and
        ''' default-Guid rule as the other lookups.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/GetSearchAr"& _ 
            "eaID", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSearchAreaID() As System.Guid
            ' Index 0 holds the return value because this operation has no out or ByRef parameters
            ' that would add further entries.
            Dim results() As Object = Me.Invoke("GetSearchAreaID", New Object(-1) {})
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        Public Function BeginGetSearchAreaID(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSearchAreaID", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetSearchAreaID(ByVal asyncResult As System.IAsyncResult) As System.Guid
            Dim results() As Object = Me.EndInvoke(asyncResult)
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        Public Overloads Sub GetSearchAreaIDAsync()
            Me.GetSearchAreaIDAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetSearchAreaIDAsync(ByVal userState As Object)
            If (Me.GetSearchAreaIDOperationCompleted Is Nothing) Then
                Me.GetSearchAreaIDOperationCompleted = AddressOf Me.OnGetSearchAreaIDOperationCompleted
            End If
            Me.InvokeAsync("GetSearchAreaID", New Object(-1) {}, Me.GetSearchAreaIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetSearchAreaIDCompleted with the response, error, cancellation state and user
        ''' state of the finished call.
        ''' </summary>
        Private Sub OnGetSearchAreaIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSearchAreaIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSearchAreaIDCompleted(Me, New GetSearchAreaIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fixed-area lookup for the GetMySiteAreaID action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/GetMySiteA"& _ 
            "reaID", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMySiteAreaID() As System.Guid
            ' Like the other lookups, this blocks the calling thread for the whole round trip. Use
            ' the Begin or Async form on threads that must stay responsive.
            Dim results() As Object = Me.Invoke("GetMySiteAreaID", New Object(-1) {})
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        Public Function BeginGetMySiteAreaID(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetMySiteAreaID", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetMySiteAreaID(ByVal asyncResult As System.IAsyncResult) As System.Guid
            Dim results() As Object = Me.EndInvoke(asyncResult)
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        Public Overloads Sub GetMySiteAreaIDAsync()
            Me.GetMySiteAreaIDAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState passed here comes back unchanged in the Completed event arguments. That
        ''' lets one handler tell apart several outstanding GetMySiteAreaID calls.
        ''' </summary>
        Public Overloads Sub GetMySiteAreaIDAsync(ByVal userState As Object)
            If (Me.GetMySiteAreaIDOperationCompleted Is Nothing) Then
                Me.GetMySiteAreaIDOperationCompleted = AddressOf Me.OnGetMySiteAreaIDOperationCompleted
            End If
            Me.InvokeAsync("GetMySiteAreaID", New Object(-1) {}, Me.GetMySiteAreaIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMySiteAreaIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMySiteAreaIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMySiteAreaIDCompleted(Me, New GetMySiteAreaIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fixed-area lookup for the GetKeywordsAreaID action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/GetKeyword"& _ 
            "sAreaID", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetKeywordsAreaID() As System.Guid
            Dim results() As Object = Me.Invoke("GetKeywordsAreaID", New Object(-1) {})
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        Public Function BeginGetKeywordsAreaID(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetKeywordsAreaID", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive the IAsyncResult from BeginGetKeywordsAreaID. Calling it before the call
        ''' finishes simply blocks until the response arrives.
        ''' </summary>
        Public Function EndGetKeywordsAreaID(ByVal asyncResult As System.IAsyncResult) As System.Guid
            Dim results() As Object = Me.EndInvoke(asyncResult)
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        Public Overloads Sub GetKeywordsAreaIDAsync()
            Me.GetKeywordsAreaIDAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetKeywordsAreaIDAsync(ByVal userState As Object)
            If (Me.GetKeywordsAreaIDOperationCompleted Is Nothing) Then
                Me.GetKeywordsAreaIDOperationCompleted = AddressOf Me.OnGetKeywordsAreaIDOperationCompleted
            End If
            Me.InvokeAsync("GetKeywordsAreaID", New Object(-1) {}, Me.GetKeywordsAreaIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetKeywordsAreaIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetKeywordsAreaIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetKeywordsAreaIDCompleted(Me, New GetKeywordsAreaIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fixed-area lookup for the GetSitesDirectoryAreaID action, the last of the parameterless
        ''' Guid operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/GetSitesDi"& _ 
            "rectoryAreaID", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSitesDirectoryAreaID() As System.Guid
            Dim results() As Object = Me.Invoke("GetSitesDirectoryAreaID", New Object(-1) {})
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        Public Function BeginGetSitesDirectoryAreaID(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSitesDirectoryAreaID", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetSitesDirectoryAreaID(ByVal asyncResult As System.IAsyncResult) As System.Guid
            Dim results() As Object = Me.EndInvoke(asyncResult)
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        Public Overloads Sub GetSitesDirectoryAreaIDAsync()
            Me.GetSitesDirectoryAreaIDAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetSitesDirectoryAreaIDAsync(ByVal userState As Object)
            If (Me.GetSitesDirectoryAreaIDOperationCompleted Is Nothing) Then
                Me.GetSitesDirectoryAreaIDOperationCompleted = AddressOf Me.OnGetSitesDirectoryAreaIDOperationCompleted
            End If
            ' Sends an empty parameter array, so the request body carries only the wrapped
            ' operation element.
            Me.InvokeAsync("GetSitesDirectoryAreaID", New Object(-1) {}, Me.GetSitesDirectoryAreaIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSitesDirectoryAreaIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSitesDirectoryAreaIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSitesDirectoryAreaIDCompleted(Me, New GetSitesDirectoryAreaIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Lists the children of one area. Unlike the single-Guid lookups, this returns an array of
        ''' Guids, and the response value is cast without a Nothing check.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/GetSubAreas", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSubAreas(ByVal ParentID As System.Guid) As System.Guid()
            ' ParentID is boxed into a one-element array. Invoke matches array positions to this
            ' method's parameters, so the order must follow the signature.
            Dim results() As Object = Me.Invoke("GetSubAreas", New Object() {ParentID})
            ' Casting Nothing to an array type yields Nothing. A response without a value
            ' therefore reaches the caller as Nothing, not as an empty array, and callers should
            ' test for both before looping.
            Return CType(results(0),System.Guid())
        End Function
        
        Public Function BeginGetSubAreas(ByVal ParentID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSubAreas", New Object() {ParentID}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Same cast as the blocking form. The result may be Nothing as well as an empty array.
        ''' </summary>
        Public Function EndGetSubAreas(ByVal asyncResult As System.IAsyncResult) As System.Guid()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Guid())
        End Function
        
        Public Overloads Sub GetSubAreasAsync(ByVal ParentID As System.Guid)
            Me.GetSubAreasAsync(ParentID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The ParentID is captured in the argument array when the call starts. Later changes to
        ''' the caller's variable do not affect the request in flight.
        ''' </summary>
        Public Overloads Sub GetSubAreasAsync(ByVal ParentID As System.Guid, ByVal userState As Object)
            If (Me.GetSubAreasOperationCompleted Is Nothing) Then
                Me.GetSubAreasOperationCompleted = AddressOf Me.OnGetSubAreasOperationCompleted
            End If
            Me.InvokeAsync("GetSubAreas", New Object() {ParentID}, Me.GetSubAreasOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSubAreasOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSubAreasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSubAreasCompleted(Me, New GetSubAreasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Lists the listing IDs under one parent area. The signature and Nothing behaviour match
        ''' GetSubAreas: a missing value returns Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/GetAreaLis"& _ 
            "tings", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAreaListings(ByVal ParentID As System.Guid) As System.Guid()
            Dim results() As Object = Me.Invoke("GetAreaListings", New Object() {ParentID})
            ' No default is substituted, so an absent result appears as Nothing to the caller.
            Return CType(results(0),System.Guid())
        End Function
        
        Public Function BeginGetAreaListings(ByVal ParentID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAreaListings", New Object() {ParentID}, callback, asyncState)
        End Function
        
        Public Function EndGetAreaListings(ByVal asyncResult As System.IAsyncResult) As System.Guid()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Guid())
        End Function
        
        Public Overloads Sub GetAreaListingsAsync(ByVal ParentID As System.Guid)
            Me.GetAreaListingsAsync(ParentID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The same cached-delegate pattern as the other operations. Only the Completed event of
        ''' GetAreaListings is raised for these calls.
        ''' </summary>
        Public Overloads Sub GetAreaListingsAsync(ByVal ParentID As System.Guid, ByVal userState As Object)
            If (Me.GetAreaListingsOperationCompleted Is Nothing) Then
                Me.GetAreaListingsOperationCompleted = AddressOf Me.OnGetAreaListingsOperationCompleted
            End If
            Me.InvokeAsync("GetAreaListings", New Object() {ParentID}, Me.GetAreaListingsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAreaListingsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAreaListingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAreaListingsCompleted(Me, New GetAreaListingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reads the data of one area by ID and returns it as an AreaData object built by XML
        ''' deserialization of the response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/GetAreaDat"& _ 
            "a", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAreaData(ByVal AreaID As System.Guid) As AreaData
            Dim results() As Object = Me.Invoke("GetAreaData", New Object() {AreaID})
            ' A reference-type cast. When the response holds no element, Nothing is returned
            ' rather than an exception being thrown.
            Return CType(results(0),AreaData)
        End Function
        
        Public Function BeginGetAreaData(ByVal AreaID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAreaData", New Object() {AreaID}, callback, asyncState)
        End Function
        
        Public Function EndGetAreaData(ByVal asyncResult As System.IAsyncResult) As AreaData
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),AreaData)
        End Function
        
        Public Overloads Sub GetAreaDataAsync(ByVal AreaID As System.Guid)
            Me.GetAreaDataAsync(AreaID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The deserialized AreaData reaches handlers inside the Results array of the Completed
        ''' event arguments.
        ''' </summary>
        Public Overloads Sub GetAreaDataAsync(ByVal AreaID As System.Guid, ByVal userState As Object)
            If (Me.GetAreaDataOperationCompleted Is Nothing) Then
                Me.GetAreaDataOperationCompleted = AddressOf Me.OnGetAreaDataOperationCompleted
            End If
            Me.InvokeAsync("GetAreaData", New Object() {AreaID}, Me.GetAreaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAreaDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAreaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAreaDataCompleted(Me, New GetAreaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reads one listing's data by its ID. The result rules are the same as for GetAreaData.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/GetAreaLis"& _ 
            "tingData", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAreaListingData(ByVal AreaListingID As System.Guid) As AreaListingData
            Dim results() As Object = Me.Invoke("GetAreaListingData", New Object() {AreaListingID})
            ' Returns Nothing when the response carries no value.
            Return CType(results(0),AreaListingData)
        End Function
        
        Public Function BeginGetAreaListingData(ByVal AreaListingID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAreaListingData", New Object() {AreaListingID}, callback, asyncState)
        End Function
        
        Public Function EndGetAreaListingData(ByVal asyncResult As System.IAsyncResult) As AreaListingData
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),AreaListingData)
        End Function
        
        Public Overloads Sub GetAreaListingDataAsync(ByVal AreaListingID As System.Guid)
            Me.GetAreaListingDataAsync(AreaListingID, Nothing)
        End Sub
        
        Public Overloads Sub GetAreaListingDataAsync(ByVal AreaListingID As System.Guid, ByVal userState As Object)
            If (Me.GetAreaListingDataOperationCompleted Is Nothing) Then
                Me.GetAreaListingDataOperationCompleted = AddressOf Me.OnGetAreaListingDataOperationCompleted
            End If
            Me.InvokeAsync("GetAreaListingData", New Object() {AreaListingID}, Me.GetAreaListingDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAreaListingDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAreaListingDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAreaListingDataCompleted(Me, New GetAreaListingDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Creates an area under ParentID from a name and a template string and returns the new
        ''' area's Guid. The attribute's action literal ends with an empty concatenated piece, which
        ''' leaves the joined action name unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/CreateArea"& _ 
            "", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateArea(ByVal ParentID As System.Guid, ByVal strName As String, ByVal strTemplate As String) As System.Guid
            ' The three values are sent in signature order (ParentID, strName, strTemplate).
            ' Reordering the array without reordering the parameters would send the values under
            ' the wrong element names.
            Dim results() As Object = Me.Invoke("CreateArea", New Object() {ParentID, strName, strTemplate})
            ' As with the lookups, a response with no value yields the default Guid instead of an
            ' exception.
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        Public Function BeginCreateArea(ByVal ParentID As System.Guid, ByVal strName As String, ByVal strTemplate As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CreateArea", New Object() {ParentID, strName, strTemplate}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Any failure of the create call on the server is rethrown here, not at BeginCreateArea.
        ''' </summary>
        Public Function EndCreateArea(ByVal asyncResult As System.IAsyncResult) As System.Guid
            Dim results() As Object = Me.EndInvoke(asyncResult)
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        Public Overloads Sub CreateAreaAsync(ByVal ParentID As System.Guid, ByVal strName As String, ByVal strTemplate As String)
            Me.CreateAreaAsync(ParentID, strName, strTemplate, Nothing)
        End Sub
        
        ''' <summary>
        ''' String arguments are passed as they stand. The call adds no validation of empty or
        ''' Nothing names and templates before sending.
        ''' </summary>
        Public Overloads Sub CreateAreaAsync(ByVal ParentID As System.Guid, ByVal strName As String, ByVal strTemplate As String, ByVal userState As Object)
            If (Me.CreateAreaOperationCompleted Is Nothing) Then
                Me.CreateAreaOperationCompleted = AddressOf Me.OnCreateAreaOperationCompleted
            End If
            Me.InvokeAsync("CreateArea", New Object() {ParentID, strName, strTemplate}, Me.CreateAreaOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateAreaOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateAreaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateAreaCompleted(Me, New CreateAreaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Creates a listing under ParentID and returns its new Guid. The ListingType value is
        ''' serialized with the rest of the arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/CreateArea"& _ 
            "Listing", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateAreaListing(ByVal ParentID As System.Guid, ByVal strTitle As String, ByVal strDescription As String, ByVal type As ListingType, ByVal strUrl As String) As System.Guid
            ' Five positional arguments must follow the parameter order of this method: parent,
            ' title, description, type, URL.
            Dim results() As Object = Me.Invoke("CreateAreaListing", New Object() {ParentID, strTitle, strDescription, type, strUrl})
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        Public Function BeginCreateAreaListing(ByVal ParentID As System.Guid, ByVal strTitle As String, ByVal strDescription As String, ByVal type As ListingType, ByVal strUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CreateAreaListing", New Object() {ParentID, strTitle, strDescription, type, strUrl}, callback, asyncState)
        End Function
        
        Public Function EndCreateAreaListing(ByVal asyncResult As System.IAsyncResult) As System.Guid
            Dim results() As Object = Me.EndInvoke(asyncResult)
            If (results(0) Is Nothing) Then
                Return CType(Nothing,System.Guid)
            Else
                Return CType(results(0),System.Guid)
            End If
        End Function
        
        ''' <summary>
        ''' Forwards to the full overload with no user state, keeping argument order unchanged.
        ''' </summary>
        Public Overloads Sub CreateAreaListingAsync(ByVal ParentID As System.Guid, ByVal strTitle As String, ByVal strDescription As String, ByVal type As ListingType, ByVal strUrl As String)
            Me.CreateAreaListingAsync(ParentID, strTitle, strDescription, type, strUrl, Nothing)
        End Sub
        
        Public Overloads Sub CreateAreaListingAsync(ByVal ParentID As System.Guid, ByVal strTitle As String, ByVal strDescription As String, ByVal type As ListingType, ByVal strUrl As String, ByVal userState As Object)
            If (Me.CreateAreaListingOperationCompleted Is Nothing) Then
                Me.CreateAreaListingOperationCompleted = AddressOf Me.OnCreateAreaListingOperationCompleted
            End If
            ' The same five-element array shape as the blocking call, so both styles send
            ' identical requests.
            Me.InvokeAsync("CreateAreaListing", New Object() {ParentID, strTitle, strDescription, type, strUrl}, Me.CreateAreaListingOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateAreaListingOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateAreaListingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateAreaListingCompleted(Me, New CreateAreaListingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends updated data for one area. This operation returns no value, so nothing is read
        ''' from Invoke's result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/SetAreaDat"& _ 
            "a", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetAreaData(ByVal AreaID As System.Guid, ByVal ad As AreaData)
            ' Only failures matter here. A SOAP fault or transport error surfaces as an exception,
            ' and success returns silently.
            Me.Invoke("SetAreaData", New Object() {AreaID, ad})
        End Sub
        
        Public Function BeginSetAreaData(ByVal AreaID As System.Guid, ByVal ad As AreaData, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetAreaData", New Object() {AreaID, ad}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' There is no return value, but EndInvoke is still required to complete the call and
        ''' rethrow its errors.
        ''' </summary>
        Public Sub EndSetAreaData(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub SetAreaDataAsync(ByVal AreaID As System.Guid, ByVal ad As AreaData)
            Me.SetAreaDataAsync(AreaID, ad, Nothing)
        End Sub
        
        ''' <summary>
        ''' The AreaData object is sent by reference, so it should not be changed before the
        ''' asynchronous call has serialized it.
        ''' </summary>
        Public Overloads Sub SetAreaDataAsync(ByVal AreaID As System.Guid, ByVal ad As AreaData, ByVal userState As Object)
            If (Me.SetAreaDataOperationCompleted Is Nothing) Then
                Me.SetAreaDataOperationCompleted = AddressOf Me.OnSetAreaDataOperationCompleted
            End If
            Me.InvokeAsync("SetAreaData", New Object() {AreaID, ad}, Me.SetAreaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetAreaDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetAreaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' This operation has no result, so plain AsyncCompletedEventArgs are raised and
                ' the Results array is dropped. Handlers can only inspect Error, Cancelled and
                ' UserState.
                RaiseEvent SetAreaDataCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends updated data for one listing. Apart from the types involved, it follows the same
        ''' rules as SetAreaData.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/SetAreaLis"& _ 
            "tingData", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SetAreaListingData(ByVal AreaListingID As System.Guid, ByVal ld As AreaListingData)
            ' The returned array is discarded because the operation yields nothing.
            Me.Invoke("SetAreaListingData", New Object() {AreaListingID, ld})
        End Sub
        
        Public Function BeginSetAreaListingData(ByVal AreaListingID As System.Guid, ByVal ld As AreaListingData, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetAreaListingData", New Object() {AreaListingID, ld}, callback, asyncState)
        End Function
        
        Public Sub EndSetAreaListingData(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub SetAreaListingDataAsync(ByVal AreaListingID As System.Guid, ByVal ld As AreaListingData)
            Me.SetAreaListingDataAsync(AreaListingID, ld, Nothing)
        End Sub
        
        Public Overloads Sub SetAreaListingDataAsync(ByVal AreaListingID As System.Guid, ByVal ld As AreaListingData, ByVal userState As Object)
            If (Me.SetAreaListingDataOperationCompleted Is Nothing) Then
                Me.SetAreaListingDataOperationCompleted = AddressOf Me.OnSetAreaListingDataOperationCompleted
            End If
            Me.InvokeAsync("SetAreaListingData", New Object() {AreaListingID, ld}, Me.SetAreaListingDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetAreaListingDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetAreaListingDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' No typed result class is used because there is nothing to return beyond
                ' completion status.
                RaiseEvent SetAreaListingDataCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Deletes the area with the given ID. No result is read, and failures surface as
        ''' exceptions.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/DeleteArea"& _ 
            "", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub DeleteArea(ByVal AreaID As System.Guid)
            ' Runs synchronously. When this returns without an exception, the call completed
            ' without a fault.
            Me.Invoke("DeleteArea", New Object() {AreaID})
        End Sub
        
        Public Function BeginDeleteArea(ByVal AreaID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DeleteArea", New Object() {AreaID}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes a BeginDeleteArea call and rethrows any failure.
        ''' </summary>
        Public Sub EndDeleteArea(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub DeleteAreaAsync(ByVal AreaID As System.Guid)
            Me.DeleteAreaAsync(AreaID, Nothing)
        End Sub
        
        Public Overloads Sub DeleteAreaAsync(ByVal AreaID As System.Guid, ByVal userState As Object)
            If (Me.DeleteAreaOperationCompleted Is Nothing) Then
                Me.DeleteAreaOperationCompleted = AddressOf Me.OnDeleteAreaOperationCompleted
            End If
            Me.InvokeAsync("DeleteArea", New Object() {AreaID}, Me.DeleteAreaOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteAreaOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteAreaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Status-only completion, like the other operations without a return value.
                RaiseEvent DeleteAreaCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Deletes one listing by ID, the last remote operation of the client.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/DeleteArea"& _ 
            "Listing", RequestNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", ResponseNamespace:="http://microsoft.com/webservices/SharePointPortalServer/WebQueryService/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub DeleteAreaListing(ByVal AreaListingID As System.Guid)
            ' The only argument sent is the listing ID.
            Me.Invoke("DeleteAreaListing", New Object() {AreaListingID})
        End Sub
        
        Public Function BeginDeleteAreaListing(ByVal AreaListingID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DeleteAreaListing", New Object() {AreaListingID}, callback, asyncState)
        End Function
        
        Public Sub EndDeleteAreaListing(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub DeleteAreaListingAsync(ByVal AreaListingID As System.Guid)
            Me.DeleteAreaListingAsync(AreaListingID, Nothing)
        End Sub
        
        ''' <summary>
        ''' If userState is supplied, it must be unique among calls still pending on this client.
        ''' That uniqueness is also what lets CancelAsync single out this delete.
        ''' </summary>
        Public Overloads Sub DeleteAreaListingAsync(ByVal AreaListingID As System.Guid, ByVal userState As Object)
            If (Me.DeleteAreaListingOperationCompleted Is Nothing) Then
                Me.DeleteAreaListingOperationCompleted = AddressOf Me.OnDeleteAreaListingOperationCompleted
            End If
            Me.InvokeAsync("DeleteAreaListing", New Object() {AreaListingID}, Me.DeleteAreaListingOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteAreaListingOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteAreaListingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteAreaListingCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending InvokeAsync call whose userState matches the argument. This has no
        ''' effect on blocking or Begin/End calls. A cancelled call still completes through its
        ''' handler, with Cancelled set in the event arguments.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL counts as a local endpoint for the automatic credential rule. A
        ''' URL counts only when its host is localhost, in any letter case, and its port is 1024 or
        ''' higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the empty string instance count as not local, which keeps the Uri
            ' constructor from running on them. This is why the constructor's first call through
            ' the Url setter, made while no URL is stored yet, reports not local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Requires an absolute URI. A relative or malformed string throws UriFormatException,
            ' which reaches the constructor or the Url setter that called this.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
