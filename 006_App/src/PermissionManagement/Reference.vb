' Wraps a remote SOAP permissions service so callers can read, add, update and remove permissions
' on a named object. Each operation comes in three shapes: a blocking call, a Begin/End pair built
' on IAsyncResult, and an event-based Async overload pair. The blocking and Begin/End forms pass
' their arguments straight to the base SoapHttpClientProtocol's Invoke, BeginInvoke and EndInvoke.
' The Async forms hand a cached per-operation SendOrPostCallback to InvokeAsync, and that callback
' repackages the outcome and raises the matching Completed event. The endpoint comes from
' application settings at construction, and a flag records whether the credential choice was made
' by a caller or by the constructor, so a later URL change only undoes the constructor's choice.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PermissionManagement
    
    ''' <summary>
    ''' Client proxy for the permissions service. The binding name and namespace in the attribute
    ''' decide how each SoapDocumentMethod below is matched to the service description, and
    ''' DebuggerStepThrough makes the debugger step over these members rather than into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="PermissionsSoap", [Namespace]:="http://schemas.microsoft.com/sharepoint/soap/directory/")>  _
    Public Class PermissionsSoapClient
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks for the Async overloads, one per operation. Each stays Nothing
        ''' until its first Async call binds it, and is then reused for every later call of that
        ''' operation.
        ''' </summary>
        Private GetPermissionCollectionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddPermissionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddPermissionCollectionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdatePermissionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemovePermissionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemovePermissionCollectionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were switched on by the constructor itself. Any
        ''' caller assignment to DefaultCredentialsEnabled, or a non-local settings URL at
        ''' construction, makes it true, and from then on the PermissionsServiceUrl setter leaves
        ''' UseDefaultCredentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Assigned through the property rather than Url so the setter's credential check runs
            ' on the configured endpoint.
            Me.PermissionsServiceUrl = Global.My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_PermissionManagement_Permissions
            ' A local endpoint gets default credentials without the caller asking for them.
            If (Me.IsLocalFileSystemWebService(Me.PermissionsServiceUrl) = true) Then
                Me.DefaultCredentialsEnabled = true
                ' Must follow the previous line: the DefaultCredentialsEnabled setter has just set
                ' the flag to true, and resetting it marks the choice as automatic so a later move
                ' to a non-local URL can withdraw it.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Marking the choice as explicit here means a later URL change never switches
                ' credentials off for an endpoint that started out non-local.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Thin view over the base Url. The setter also keeps credential behaviour consistent when
        ''' the endpoint moves away from a local one.
        ''' </summary>
        Public Property PermissionsServiceUrl() As String
            Get
                Return Me.Url
            End Get
            Set
                ' UseDefaultCredentials is cleared only when all three hold: the current URL is
                ' local, the constructor made the choice, and the new URL is not local. For
                ' example, if the constructor enabled credentials for a local settings URL,
                ' assigning a non-local URL clears them. If a caller had set
                ' DefaultCredentialsEnabled in between, the flag is true and they stay on. An
                ' invalid non-empty value throws inside IsLocalFileSystemWebService before Url
                ' changes.
                If (((Me.IsLocalFileSystemWebService(Me.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    Me.UseDefaultCredentials = false
                End If
                ' Url is assigned last so the check above compares against the old endpoint.
                Me.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Use this rather than UseDefaultCredentials directly; only this setter records the choice
        ''' as explicit and so protects it from the URL setter.
        ''' </summary>
        Public Property DefaultCredentialsEnabled() As Boolean
            Get
                Return Me.UseDefaultCredentials
            End Get
            Set
                Me.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised on the synchronization context of the Async call that started the operation. Only
        ''' this event carries a result; its args expose the returned XML through Result.
        ''' </summary>
        Public Event GetPermissionCollectionCompleted As UpdateCompletedEventHandler
        
        ''' <summary>
        ''' The add, update and remove events carry only Error, Cancelled and UserState, because
        ''' those operations return nothing.
        ''' </summary>
        Public Event AddPermissionCompleted As RefreshCompletedEventHandler
        
        Public Event AddPermissionCollectionCompleted As CloseCompletedEventHandler
        
        Public Event UpdatePermissionCompleted As StartCompletedEventHandler
        
        Public Event RemovePermissionCompleted As DeleteCompletedEventHandler
        
        Public Event RemovePermissionCollectionCompleted As SaveCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/directory/GetPermissionCollection", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPermissionCollection(ByVal _objectName As String, ByVal _objectType As String) As System.Xml.XmlNode
            ' Invoke serialises the array against this method's parameters, so the element order
            ' must match the signature. The service's single return value comes back in element
            ' zero, and the cast throws if it is not an XmlNode.
            Dim results() As Object = Me.Invoke("GetPermissionCollection", New Object() {_objectName, _objectType})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginGetPermissionCollection(ByVal _objectName As String, ByVal _objectType As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns at once. EndGetPermissionCollection must later be called with the returned
            ' IAsyncResult to obtain the XML or to see a SOAP fault as an exception.
            Return Me.BeginInvoke("GetPermissionCollection", New Object() {_objectName, _objectType}, callback, asyncState)
        End Function
        
        Public Function EndGetPermissionCollection(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            ' Blocks until the call finishes if it hasn't yet, and rethrows any fault raised by
            ' the remote call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetPermissionCollectionAsync(ByVal _objectName As String, ByVal _objectType As String)
            ' Starts the call with no user state, so it can't later be told apart from other
            ' pending calls by state.
            Me.GetPermissionCollectionAsync(_objectName, _objectType, Nothing)
        End Sub
        
        Public Overloads Sub GetPermissionCollectionAsync(ByVal _objectName As String, ByVal _objectType As String, ByVal userState As Object)
            ' Binding the delegate once keeps a single callback instance per operation across
            ' calls.
            If (Me.GetPermissionCollectionOperationCompleted Is Nothing) Then
                Me.GetPermissionCollectionOperationCompleted = AddressOf Me.OnGetPermissionCollectionOperationCompleted
            End If
            ' InvokeAsync returns immediately. The base class later calls the callback through the
            ' synchronization context captured when this call began, which on a UI thread means
            ' the UI thread.
            Me.InvokeAsync("GetPermissionCollection", New Object() {_objectName, _objectType}, Me.GetPermissionCollectionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPermissionCollectionOperationCompleted(ByVal arg As Object)
            ' GetPermissionCollectionCompletedEvent is the backing delegate of the event, Nothing
            ' when nobody subscribed; in that case the outcome, including any error, is dropped.
            If (Not (Me.GetPermissionCollectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is handed over so the event args can read the return
                ' value lazily and raise any stored error only on access.
                RaiseEvent GetPermissionCollectionCompleted(Me, New GetPermissionCollectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/directory/AddPermission", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AddPermission(ByVal _objectName As String, ByVal _objectType As String, ByVal _account As String, ByVal _role As String, ByVal _accountType As Integer)
            ' No return value is expected, so Invoke's results are ignored; a fault still surfaces
            ' as an exception here.
            Me.Invoke("AddPermission", New Object() {_objectName, _objectType, _account, _role, _accountType})
        End Sub
        
        Public Function BeginAddPermission(ByVal _objectName As String, ByVal _objectType As String, ByVal _account As String, ByVal _role As String, ByVal _accountType As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The argument order must match AddPermission's signature, because the same operation
            ' metadata is used.
            Return Me.BeginInvoke("AddPermission", New Object() {_objectName, _objectType, _account, _role, _accountType}, callback, asyncState)
        End Function
        
        Public Sub EndAddPermission(ByVal asyncResult As System.IAsyncResult)
            ' Called only to complete the operation and surface any remote fault; there is no
            ' result to return.
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub AddPermissionAsync(ByVal _objectName As String, ByVal _objectType As String, ByVal _account As String, ByVal _role As String, ByVal _accountType As Integer)
            Me.AddPermissionAsync(_objectName, _objectType, _account, _role, _accountType, Nothing)
        End Sub
        
        Public Overloads Sub AddPermissionAsync(ByVal _objectName As String, ByVal _objectType As String, ByVal _account As String, ByVal _role As String, ByVal _accountType As Integer, ByVal userState As Object)
            ' Same lazy binding as the other Async operations, with a separate callback field so
            ' completions of different operations never cross.
            If (Me.AddPermissionOperationCompleted Is Nothing) Then
                Me.AddPermissionOperationCompleted = AddressOf Me.OnAddPermissionOperationCompleted
            End If
            Me.InvokeAsync("AddPermission", New Object() {_objectName, _objectType, _account, _role, _accountType}, Me.AddPermissionOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddPermissionOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddPermissionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs is enough because the operation has no result;
                ' handlers should check Error and Cancelled.
                RaiseEvent AddPermissionCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/directory/AddPermissionCollection", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AddPermissionCollection(ByVal _objectName As String, ByVal _objectType As String, ByVal _permissionsXml As System.Xml.XmlNode)
            ' The permissions XML node is sent as the third argument of the request, after the
            ' object name and type.
            Me.Invoke("AddPermissionCollection", New Object() {_objectName, _objectType, _permissionsXml})
        End Sub
        
        Public Function BeginAddPermissionCollection(ByVal _objectName As String, ByVal _objectType As String, ByVal _permissionsXml As System.Xml.XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("AddPermissionCollection", New Object() {_objectName, _objectType, _permissionsXml}, callback, asyncState)
        End Function
        
        Public Sub EndAddPermissionCollection(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub AddPermissionCollectionAsync(ByVal _objectName As String, ByVal _objectType As String, ByVal _permissionsXml As System.Xml.XmlNode)
            ' Forwards with no user state, like the other single-argument-set overloads.
            Me.AddPermissionCollectionAsync(_objectName, _objectType, _permissionsXml, Nothing)
        End Sub
        
        Public Overloads Sub AddPermissionCollectionAsync(ByVal _objectName As String, ByVal _objectType As String, ByVal _permissionsXml As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.AddPermissionCollectionOperationCompleted Is Nothing) Then
                Me.AddPermissionCollectionOperationCompleted = AddressOf Me.OnAddPermissionCollectionOperationCompleted
            End If
            ' Completion is routed to OnAddPermissionCollectionOperationCompleted through the
            ' cached callback.
            Me.InvokeAsync("AddPermissionCollection", New Object() {_objectName, _objectType, _permissionsXml}, Me.AddPermissionCollectionOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddPermissionCollectionOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddPermissionCollectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors from the batch add reach handlers only through Error on these args, never
                ' as a thrown exception.
                RaiseEvent AddPermissionCollectionCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/directory/UpdatePermission", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UpdatePermission(ByVal _objectName As String, ByVal _objectType As String, ByVal _account As String, ByVal _role As String, ByVal _accountType As Integer)
            ' Takes the same five arguments as AddPermission, including the integer account type,
            ' in the same order.
            Me.Invoke("UpdatePermission", New Object() {_objectName, _objectType, _account, _role, _accountType})
        End Sub
        
        Public Function BeginUpdatePermission(ByVal _objectName As String, ByVal _objectType As String, ByVal _account As String, ByVal _role As String, ByVal _accountType As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UpdatePermission", New Object() {_objectName, _objectType, _account, _role, _accountType}, callback, asyncState)
        End Function
        
        Public Sub EndUpdatePermission(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub UpdatePermissionAsync(ByVal _objectName As String, ByVal _objectType As String, ByVal _account As String, ByVal _role As String, ByVal _accountType As Integer)
            Me.UpdatePermissionAsync(_objectName, _objectType, _account, _role, _accountType, Nothing)
        End Sub
        
        Public Overloads Sub UpdatePermissionAsync(ByVal _objectName As String, ByVal _objectType As String, ByVal _account As String, ByVal _role As String, ByVal _accountType As Integer, ByVal userState As Object)
            If (Me.UpdatePermissionOperationCompleted Is Nothing) Then
                ' Bound once, then reused by every later UpdatePermissionAsync call.
                Me.UpdatePermissionOperationCompleted = AddressOf Me.OnUpdatePermissionOperationCompleted
            End If
            Me.InvokeAsync("UpdatePermission", New Object() {_objectName, _objectType, _account, _role, _accountType}, Me.UpdatePermissionOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdatePermissionOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdatePermissionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Without a subscriber, a failed update goes unreported on this path.
                RaiseEvent UpdatePermissionCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/directory/RemovePermission", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RemovePermission(ByVal _objectName As String, ByVal _objectType As String, ByVal _account As String, ByVal _role As String)
            ' Unlike add and update, removal sends no account type: only object, type, account and
            ' role.
            Me.Invoke("RemovePermission", New Object() {_objectName, _objectType, _account, _role})
        End Sub
        
        Public Function BeginRemovePermission(ByVal _objectName As String, ByVal _objectType As String, ByVal _account As String, ByVal _role As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RemovePermission", New Object() {_objectName, _objectType, _account, _role}, callback, asyncState)
        End Function
        
        Public Sub EndRemovePermission(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub RemovePermissionAsync(ByVal _objectName As String, ByVal _objectType As String, ByVal _account As String, ByVal _role As String)
            Me.RemovePermissionAsync(_objectName, _objectType, _account, _role, Nothing)
        End Sub
        
        Public Overloads Sub RemovePermissionAsync(ByVal _objectName As String, ByVal _objectType As String, ByVal _account As String, ByVal _role As String, ByVal userState As Object)
            If (Me.RemovePermissionOperationCompleted Is Nothing) Then
                Me.RemovePermissionOperationCompleted = AddressOf Me.OnRemovePermissionOperationCompleted
            End If
            ' Four arguments, in the same order as the blocking RemovePermission.
            Me.InvokeAsync("RemovePermission", New Object() {_objectName, _objectType, _account, _role}, Me.RemovePermissionOperationCompleted, userState)
        End Sub
        
        Private Sub OnRemovePermissionOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemovePermissionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Result-less completion, as for the other write operations.
                RaiseEvent RemovePermissionCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action string is split across two literals purely for line length; the joined value
        ''' must match the service's operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/directory/RemovePermissionColle"& _ 
            "ction", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RemovePermissionCollection(ByVal _objectName As String, ByVal _objectType As String, ByVal _permissionsXml As System.Xml.XmlNode)
            ' Removes, as one request, the permissions described in the XML node.
            Me.Invoke("RemovePermissionCollection", New Object() {_objectName, _objectType, _permissionsXml})
        End Sub
        
        Public Function BeginRemovePermissionCollection(ByVal _objectName As String, ByVal _objectType As String, ByVal _permissionsXml As System.Xml.XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RemovePermissionCollection", New Object() {_objectName, _objectType, _permissionsXml}, callback, asyncState)
        End Function
        
        Public Sub EndRemovePermissionCollection(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub RemovePermissionCollectionAsync(ByVal _objectName As String, ByVal _objectType As String, ByVal _permissionsXml As System.Xml.XmlNode)
            Me.RemovePermissionCollectionAsync(_objectName, _objectType, _permissionsXml, Nothing)
        End Sub
        
        Public Overloads Sub RemovePermissionCollectionAsync(ByVal _objectName As String, ByVal _objectType As String, ByVal _permissionsXml As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.RemovePermissionCollectionOperationCompleted Is Nothing) Then
                Me.RemovePermissionCollectionOperationCompleted = AddressOf Me.OnRemovePermissionCollectionOperationCompleted
            End If
            ' Uses its own cached callback so a pending batch removal and a single removal report
            ' to different events.
            Me.InvokeAsync("RemovePermissionCollection", New Object() {_objectName, _objectType, _permissionsXml}, Me.RemovePermissionCollectionOperationCompleted, userState)
        End Sub
        
        Private Sub OnRemovePermissionCollectionOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemovePermissionCollectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive only error, cancellation and user state.
                RaiseEvent RemovePermissionCollectionCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending Async call started with this same user state; its Completed event is
        ''' then raised with Cancelled set. Begin/End and blocking calls carry no user state and are
        ''' not reached this way.
        ''' </summary>
        Public Sub CancelOperation(ByVal userState As Object)
            Me.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only when the URL's port is 1024 or higher and its host equals the
        ''' configured endpoint setting, ignoring case. A URL on port 80 is never local whatever its
        ''' host; one on port 8080 still needs the host match. Nothing or an empty string returns
        ''' False without parsing.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal serviceUrl As String) As Boolean
            If ((serviceUrl Is Nothing)  _
                        OrElse (serviceUrl Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws UriFormatException for a relative or malformed string, so
            ' both the constructor and the URL setter can fail here.
            Dim wsUri As System.Uri = New System.Uri(serviceUrl)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, Global.My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_PermissionManagement_Permissions, System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Event data for GetPermissionCollectionCompleted, holding the raw results until Result is
    ''' read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPermissionCollectionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The results array from InvokeCompletedEventArgs; element zero is the returned XML when
        ''' the call succeeded.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only this assembly creates it, as the proxy's completion callback does.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws before any value is returned: InvalidOperationException if the call was
                ' cancelled, or TargetInvocationException wrapping Error if it failed. Handlers
                ' should check Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' Reached only for a successful call; the cast yields the XML the service
                ' returned.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
End Namespace
