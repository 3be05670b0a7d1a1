Imports System.ComponentModel
Imports System.Threading
Imports System.Web.Services
Imports System.Web.Services.Description
Imports System.Web.Services.Protocols
Imports System.Xml
Imports App.Resources

Namespace Pelvera.Office.SharePoint.Remoting.UserGroupManagement

    ''' <summary>
    ''' The Namespace here and the SOAP action and namespaces on every method must match the
    ''' service's WSDL. If they differ, the server rejects or misroutes the request.
    ''' </summary>
    <WebServiceBinding(Name:="UserGroupSoap", [Namespace]:="http://schemas.microsoft.com/sharepoint/soap/directory/")>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "2.0.50727.42")>
    <DesignerCategory("code")>
    <DebuggerStepThrough()>
    Public Class UserGroup
        Inherits SoapHttpClientProtocol

        ''' <summary>
        ''' One cached completion delegate per operation, each filled lazily by its matching Async
        ''' method. They stay Nothing until that operation is first called asynchronously.
        ''' </summary>
        Private GetUserCollectionFromSiteOperationCompleted As SendOrPostCallback
        ''' <summary>
        ''' Holds the completion delegate for GetUserCollectionFromWeb. Only the userState overload
        ''' of GetUserCollectionFromWebAsync writes it, and that overload passes it to InvokeAsync
        ''' on every call. Concurrent calls of this operation therefore share one delegate and are
        ''' told apart only by their userState.
        ''' </summary>
        Private GetUserCollectionFromWebOperationCompleted As SendOrPostCallback
        Private GetAllUserCollectionFromWebOperationCompleted As SendOrPostCallback
        Private GetUserCollectionFromGroupOperationCompleted As SendOrPostCallback
        Private GetUserCollectionFromRoleOperationCompleted As SendOrPostCallback
        Private GetUserCollectionOperationCompleted As SendOrPostCallback
        Private GetUserInfoOperationCompleted As SendOrPostCallback
        ''' <summary>
        ''' AddUserToGroup returns no value, so the handler this field points to raises its event
        ''' with plain AsyncCompletedEventArgs. The same holds for every Add, Update and Remove
        ''' field in this block. Every Get field's handler builds a typed event args object from the
        ''' call's Results instead.
        ''' </summary>
        Private AddUserToGroupOperationCompleted As SendOrPostCallback
        Private AddUserCollectionToGroupOperationCompleted As SendOrPostCallback
        Private AddUserToRoleOperationCompleted As SendOrPostCallback
        Private AddUserCollectionToRoleOperationCompleted As SendOrPostCallback
        Private UpdateUserInfoOperationCompleted As SendOrPostCallback
        Private RemoveUserFromSiteOperationCompleted As SendOrPostCallback
        Private RemoveUserCollectionFromSiteOperationCompleted As SendOrPostCallback
        Private RemoveUserFromWebOperationCompleted As SendOrPostCallback
        Private RemoveUserFromGroupOperationCompleted As SendOrPostCallback
        Private RemoveUserCollectionFromGroupOperationCompleted As SendOrPostCallback
        Private RemoveUserFromRoleOperationCompleted As SendOrPostCallback
        Private RemoveUserCollectionFromRoleOperationCompleted As SendOrPostCallback
        ''' <summary>
        ''' The fields are independent of each other. Starting GetGroupCollectionFromSiteAsync fills
        ''' only this one, and the others stay Nothing until their own Async methods run.
        ''' </summary>
        Private GetGroupCollectionFromSiteOperationCompleted As SendOrPostCallback
        Private GetGroupCollectionFromWebOperationCompleted As SendOrPostCallback
        Private GetGroupCollectionFromRoleOperationCompleted As SendOrPostCallback
        Private GetGroupCollectionFromUserOperationCompleted As SendOrPostCallback
        Private GetGroupCollectionOperationCompleted As SendOrPostCallback
        Private GetGroupInfoOperationCompleted As SendOrPostCallback
        Private AddGroupOperationCompleted As SendOrPostCallback
        Private AddGroupToRoleOperationCompleted As SendOrPostCallback
        Private UpdateGroupInfoOperationCompleted As SendOrPostCallback
        Private RemoveGroupOperationCompleted As SendOrPostCallback
        Private RemoveGroupFromRoleOperationCompleted As SendOrPostCallback
        ''' <summary>
        ''' Like every field here, it is never set back to Nothing once filled. The delegate, and
        ''' the reference it holds to this instance, lasts as long as the proxy object.
        ''' </summary>
        Private GetRoleCollectionFromWebOperationCompleted As SendOrPostCallback
        Private GetRoleCollectionFromGroupOperationCompleted As SendOrPostCallback
        Private GetRoleCollectionFromUserOperationCompleted As SendOrPostCallback
        Private GetRoleCollectionOperationCompleted As SendOrPostCallback
        Private GetRoleInfoOperationCompleted As SendOrPostCallback
        Private AddRoleOperationCompleted As SendOrPostCallback
        ''' <summary>
        ''' Belongs to AddRoleDef, which has its own field, handler and event, separate from
        ''' AddRole. Completing one of the two never raises the other's event.
        ''' </summary>
        Private AddRoleDefOperationCompleted As SendOrPostCallback
        Private UpdateRoleInfoOperationCompleted As SendOrPostCallback
        Private UpdateRoleDefInfoOperationCompleted As SendOrPostCallback
        Private RemoveRoleOperationCompleted As SendOrPostCallback
        ''' <summary>
        ''' GetUserLoginFromEmail takes an XmlNode and returns one, but its field works like all the
        ''' others. The delegate is created on the first Async call and reused afterwards.
        ''' </summary>
        Private GetUserLoginFromEmailOperationCompleted As SendOrPostCallback
        Private GetRolesAndPermissionsForCurrentUserOperationCompleted As SendOrPostCallback
        ''' <summary>
        ''' Last of the completion fields. Their count, 43, matches the count of Completed events
        ''' declared below, one per operation.
        ''' </summary>
        Private GetRolesAndPermissionsForSiteOperationCompleted As SendOrPostCallback
        ''' <summary>
        ''' Records whether the caller, rather than this class, decided UseDefaultCredentials. Only
        ''' while it is False may a Url change switch default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        ''' <summary>
        ''' Takes no arguments. The endpoint comes from application settings, and the credential
        ''' behaviour is fixed from that first URL before any call can be made, so callers that need
        ''' a different endpoint set Url after construction.
        ''' </summary>
        Public Sub New()
            ' Base construction runs first. By the next statement
            ' useDefaultCredentialsSetExplicitly still holds its default of False, and the
            ' shadowing Url setter relies on that when it handles the settings URL.
            MyBase.New()
            ' This assignment runs the shadowing Url setter. At this point the flag is still
            ' False, so the setter's rule also applies to this first URL.
            Me.Url = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_UserGroupManagement_UserGroup
            ' The rule is decided by IsLocalFileSystemWebService. That method throws for a
            ' settings value that is not an absolute URI, so construction fails instead of falling
            ' back.
            If (Me.IsLocalFileSystemWebService(Me.Url) = True) Then
                ' This goes through the shadowing property below, so the setter runs and sets
                ' useDefaultCredentialsSetExplicitly to True. The next line overrides that.
                Me.UseDefaultCredentials = True
                ' This reset must come after the assignment above, because the
                ' UseDefaultCredentials setter always marks the flag True. Leaving it False lets
                ' the Url setter switch the default credentials off again if the URL later moves
                ' to a non-qualifying host.
                Me.useDefaultCredentialsSetExplicitly = False
            Else
                ' The flag is set to True because the starting URL does not qualify. Later Url
                ' changes therefore leave the base UseDefaultCredentials untouched.
                Me.useDefaultCredentialsSetExplicitly = True
            End If
        End Sub

        ''' <summary>
        ''' Shadows hides the base member rather than overriding it. Code that sets Url through a
        ''' SoapHttpClientProtocol or WebClientProtocol reference bypasses this setter, so the
        ''' credential switch-off above does not happen there.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reads straight from the base, so the value is the same through this class or a
                ' base-class reference. Only assignment behaves differently between the two.
                Return MyBase.Url
            End Get
            Set(ByVal value As String)
                ' Default credentials are switched off only when all three hold: the old URL
                ' qualified, the caller never chose credentials, and the new URL does not qualify.
                ' Moving from a non-qualifying URL back to a qualifying one never switches them on
                ' again.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = True) _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = False)) _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = False)) Then
                    ' Writes the base property directly and not the shadowing
                    ' UseDefaultCredentials, so the flag stays False. Example: a settings URL
                    ' whose host matches LocalHostName() with port 8080 leaves
                    ' UseDefaultCredentials True after construction. Setting Url to the same host
                    ' without a port, which gives port 80 for http, meets all three conditions,
                    ' and default credentials go off here. Setting it back to port 8080 then
                    ' leaves them off.
                    MyBase.UseDefaultCredentials = False
                End If
                ' MyBase.Url is assigned last because the check above must read the previous URL.
                ' If the new value cannot be parsed as a Uri, the exception is thrown before this
                ' line and the old URL stays in place.
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Shadows, like Url: setting this through a base-class reference changes the base value
        ''' without marking it as explicit. A later Url change could then still turn the default
        ''' credentials off.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Reading has no side effect. Only the setter records a caller's choice.
                Return MyBase.UseDefaultCredentials
            End Get
            Set(ByVal value As Boolean)
                ' After construction, assigning False here is permanent in practice. The flag
                ' becomes True, so the Url setter never touches the base value again, and no code
                ' in this class turns default credentials back on.
                MyBase.UseDefaultCredentials = value
                ' Any assignment counts as a caller choice, even one that repeats the current
                ' value. From then on the Url setter never changes credentials.
                Me.useDefaultCredentialsSetExplicitly = True
            End Set
        End Property

        ''' <summary>
        ''' Events are raised only for calls started with the matching Async method. The Begin and
        ''' End pairs and the synchronous calls never raise them.
        ''' </summary>
        Public Event GetUserCollectionFromSiteCompleted As GetUserCollectionFromSiteCompletedEventHandler
        ''' <summary>
        ''' Raised with GetUserCollectionFromWebCompletedEventArgs, which is built from the call's
        ''' Results array. Every operation that returns an XmlNode raises its event in this typed
        ''' form.
        ''' </summary>
        Public Event GetUserCollectionFromWebCompleted As GetUserCollectionFromWebCompletedEventHandler
        Public Event GetAllUserCollectionFromWebCompleted As GetAllUserCollectionFromWebCompletedEventHandler
        Public Event GetUserCollectionFromGroupCompleted As GetUserCollectionFromGroupCompletedEventHandler
        Public Event GetUserCollectionFromRoleCompleted As GetUserCollectionFromRoleCompletedEventHandler
        Public Event GetUserCollectionCompleted As GetUserCollectionCompletedEventHandler
        Public Event GetUserInfoCompleted As GetUserInfoCompletedEventHandler
        ''' <summary>
        ''' Raised with plain AsyncCompletedEventArgs because AddUserToGroup returns nothing. A
        ''' handler can tell success only from Error being Nothing and Cancelled being False.
        ''' </summary>
        Public Event AddUserToGroupCompleted As AddUserToGroupCompletedEventHandler
        Public Event AddUserCollectionToGroupCompleted As AddUserCollectionToGroupCompletedEventHandler
        Public Event AddUserToRoleCompleted As AddUserToRoleCompletedEventHandler
        Public Event AddUserCollectionToRoleCompleted As AddUserCollectionToRoleCompletedEventHandler
        Public Event UpdateUserInfoCompleted As UpdateUserInfoCompletedEventHandler
        Public Event RemoveUserFromSiteCompleted As RemoveUserFromSiteCompletedEventHandler
        Public Event RemoveUserCollectionFromSiteCompleted As RemoveUserCollectionFromSiteCompletedEventHandler
        Public Event RemoveUserFromWebCompleted As RemoveUserFromWebCompletedEventHandler
        Public Event RemoveUserFromGroupCompleted As RemoveUserFromGroupCompletedEventHandler
        Public Event RemoveUserCollectionFromGroupCompleted As RemoveUserCollectionFromGroupCompletedEventHandler
        Public Event RemoveUserFromRoleCompleted As RemoveUserFromRoleCompletedEventHandler
        Public Event RemoveUserCollectionFromRoleCompleted As RemoveUserCollectionFromRoleCompletedEventHandler
        ''' <summary>
        ''' Each event has its own backing field. Attaching a handler to
        ''' GetGroupCollectionFromSiteCompleted has no effect on whether any other operation's
        ''' handler runs.
        ''' </summary>
        Public Event GetGroupCollectionFromSiteCompleted As GetGroupCollectionFromSiteCompletedEventHandler
        Public Event GetGroupCollectionFromWebCompleted As GetGroupCollectionFromWebCompletedEventHandler
        Public Event GetGroupCollectionFromRoleCompleted As GetGroupCollectionFromRoleCompletedEventHandler
        Public Event GetGroupCollectionFromUserCompleted As GetGroupCollectionFromUserCompletedEventHandler
        Public Event GetGroupCollectionCompleted As GetGroupCollectionCompletedEventHandler
        Public Event GetGroupInfoCompleted As GetGroupInfoCompletedEventHandler
        ''' <summary>
        ''' Like the other void-operation events, AddGroupCompleted carries back the userState that
        ''' was given to AddGroupAsync. That is the only way a handler can match a completion to a
        ''' particular call.
        ''' </summary>
        Public Event AddGroupCompleted As AddGroupCompletedEventHandler
        Public Event AddGroupToRoleCompleted As AddGroupToRoleCompletedEventHandler
        Public Event UpdateGroupInfoCompleted As UpdateGroupInfoCompletedEventHandler
        Public Event RemoveGroupCompleted As RemoveGroupCompletedEventHandler
        Public Event RemoveGroupFromRoleCompleted As RemoveGroupFromRoleCompletedEventHandler
        ''' <summary>
        ''' A handler that blocks or runs long here holds up the context captured by
        ''' GetRoleCollectionFromWebAsync. For a Windows Forms caller that context is the UI thread.
        ''' </summary>
        Public Event GetRoleCollectionFromWebCompleted As GetRoleCollectionFromWebCompletedEventHandler
        Public Event GetRoleCollectionFromGroupCompleted As GetRoleCollectionFromGroupCompletedEventHandler
        Public Event GetRoleCollectionFromUserCompleted As GetRoleCollectionFromUserCompletedEventHandler
        Public Event GetRoleCollectionCompleted As GetRoleCollectionCompletedEventHandler
        Public Event GetRoleInfoCompleted As GetRoleInfoCompletedEventHandler
        Public Event AddRoleCompleted As AddRoleCompletedEventHandler
        ''' <summary>
        ''' Kept apart from AddRoleCompleted. A handler attached only to AddRoleCompleted never sees
        ''' AddRoleDef calls, even though both operations create roles from a name, a description
        ''' and a mask.
        ''' </summary>
        Public Event AddRoleDefCompleted As AddRoleDefCompletedEventHandler
        Public Event UpdateRoleInfoCompleted As UpdateRoleInfoCompletedEventHandler
        Public Event UpdateRoleDefInfoCompleted As UpdateRoleDefInfoCompletedEventHandler
        Public Event RemoveRoleCompleted As RemoveRoleCompletedEventHandler
        ''' <summary>
        ''' GetUserLoginFromEmailCompleted delivers the response XmlNode through its typed args. No
        ''' code in this class parses or checks the returned node.
        ''' </summary>
        Public Event GetUserLoginFromEmailCompleted As GetUserLoginFromEmailCompletedEventHandler
        Public Event GetRolesAndPermissionsForCurrentUserCompleted As GetRolesAndPermissionsForCurrentUserCompletedEventHandler
        ''' <summary>
        ''' A handler attached after GetRolesAndPermissionsForSiteAsync has started, but before the
        ''' call completes, still runs. The backing field is read only when the completion callback
        ''' executes.
        ''' </summary>
        Public Event GetRolesAndPermissionsForSiteCompleted As GetRolesAndPermissionsForSiteCompletedEventHandler

        ''' <summary>
        ''' Literal and Wrapped place the parameters inside an element named after the operation,
        ''' and each parameter name becomes a child element name. Renaming a parameter changes the
        ''' request the server receives.
        ''' </summary>
        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetUserCollectionFromSite", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetUserCollectionFromSite() As XmlNode
            ' The first argument to Invoke must be the name of a method on this class that carries
            ' a SoapDocumentMethod attribute, because the framework finds the call's metadata by
            ' that name. The empty array, New Object(-1) {}, has zero elements, matching this
            ' method's zero parameters.
            Dim results() As Object = Me.Invoke(Decompressor.GetUserCollectionFromSiteMethodName(), New Object(-1) {})
            ' results(0) is the return value. The response content comes back as an untyped
            ' XmlNode that callers must read themselves. A SOAP fault surfaces as an exception
            ' from Invoke, so this line is never reached on a fault.
            Return CType(results(0), XmlNode)
        End Function

        ''' <summary>
        ''' Begin and End must be paired: pass the IAsyncResult returned here to
        ''' EndGetUserCollectionFromSite on the same instance.
        ''' </summary>
        Public Function BeginGetUserCollectionFromSite(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' callback and asyncState go to BeginInvoke unchanged. asyncState comes back as
            ' IAsyncResult.AsyncState, and callback is not posted to any SynchronizationContext.
            ' The result itself is available only through EndGetUserCollectionFromSite.
            Return Me.BeginInvoke(Decompressor.GetUserCollectionFromSiteMethodName(), New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndGetUserCollectionFromSite(ByVal asyncResult As System.IAsyncResult) As XmlNode
            ' EndInvoke blocks until the call completes and rethrows any fault or transport error
            ' from the call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The operation has one return value and no out parameters, so results holds one
            ' element. Should that element be Nothing, CType passes Nothing through. A value of
            ' any other type would throw InvalidCastException.
            Return CType(results(0), XmlNode)
        End Function

        ''' <summary>
        ''' Passes Nothing as userState. CancelAsync matches calls by their userState object, so a
        ''' call started this way cannot be picked out for cancellation by a distinct state.
        ''' </summary>
        Public Overloads Sub GetUserCollectionFromSiteAsync()
            ' Forwarding to the userState overload keeps a single path, so both overloads share
            ' the same delegate field and handler.
            Me.GetUserCollectionFromSiteAsync(Nothing)
        End Sub

        Public Overloads Sub GetUserCollectionFromSiteAsync(ByVal userState As Object)
            ' The delegate is created once, on first use, and reused by every later call of this
            ' operation on this instance.
            If (Me.GetUserCollectionFromSiteOperationCompleted Is Nothing) Then
                ' AddressOf binds the delegate to this instance. The completion handler therefore
                ' raises its event on this proxy and no other.
                Me.GetUserCollectionFromSiteOperationCompleted = AddressOf Me.OnGetUserCollectionFromSiteOperationCompleted
            End If
            ' InvokeAsync captures the SynchronizationContext of the calling thread. The
            ' completion callback, and so the event, runs on that context, for example the UI
            ' thread of a Windows Forms caller.
            Me.InvokeAsync(Decompressor.GetUserCollectionFromSiteMethodName(), New Object(-1) {}, Me.GetUserCollectionFromSiteOperationCompleted, userState)
        End Sub

        Private Sub OnGetUserCollectionFromSiteOperationCompleted(ByVal arg As Object)
            ' GetUserCollectionFromSiteCompletedEvent is the backing field VB creates for the
            ' event. With no handler attached, the result, and any error, is discarded silently.
            If (Not (Me.GetUserCollectionFromSiteCompletedEvent) Is Nothing) Then
                ' The cast expects the InvokeCompletedEventArgs that InvokeAsync gives its
                ' callback. Any other argument type would throw InvalidCastException on the
                ' captured context, where no caller code can catch it.
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are passed through unchanged. Handlers should
                ' check Error and Cancelled before reading results.
                RaiseEvent GetUserCollectionFromSiteCompleted(Me, New GetUserCollectionFromSiteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same shape as GetUserCollectionFromSite. With zero parameters the wrapped request
        ''' element has no children, so on the wire the two requests differ only in the action
        ''' string and the wrapper element's name.
        ''' </summary>
        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetUserCollectionFromWeb", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetUserCollectionFromWeb() As XmlNode
            ' Decompressor.GetUserCollectionFromWebMethodName() supplies the name passed to
            ' Invoke. Whatever it returns must name this method, GetUserCollectionFromWeb, or
            ' Invoke cannot find the SoapDocumentMethod attribute above.
            Dim results() As Object = Me.Invoke(Decompressor.GetUserCollectionFromWebMethodName(), New Object(-1) {})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetUserCollectionFromWeb(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses the same name source as the synchronous method. The Begin, End and Async
            ' variants therefore all resolve to the single attribute on GetUserCollectionFromWeb,
            ' and changing that attribute changes every variant.
            Return Me.BeginInvoke(Decompressor.GetUserCollectionFromWebMethodName(), New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndGetUserCollectionFromWeb(ByVal asyncResult As System.IAsyncResult) As XmlNode
            ' EndInvoke must receive the IAsyncResult returned by BeginGetUserCollectionFromWeb.
            ' One from a different Begin method would make the cast below apply to another
            ' operation's results.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetUserCollectionFromWebAsync()
            ' Passing Nothing means CancelAsync can only reach this call through a Nothing
            ' userState, which does not single it out from other calls started the same way.
            Me.GetUserCollectionFromWebAsync(Nothing)
        End Sub

        Public Overloads Sub GetUserCollectionFromWebAsync(ByVal userState As Object)
            If (Me.GetUserCollectionFromWebOperationCompleted Is Nothing) Then
                Me.GetUserCollectionFromWebOperationCompleted = AddressOf Me.OnGetUserCollectionFromWebOperationCompleted
            End If
            ' The empty argument array and userState both go to InvokeAsync. userState comes back
            ' unchanged in the event args, and no argument values are kept on this instance.
            Me.InvokeAsync(Decompressor.GetUserCollectionFromWebMethodName(), New Object(-1) {}, Me.GetUserCollectionFromWebOperationCompleted, userState)
        End Sub

        Private Sub OnGetUserCollectionFromWebOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserCollectionFromWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                ' The Results array is handed over as a whole. Error, Cancelled and UserState are
                ' copied from invokeArgs field by field.
                RaiseEvent GetUserCollectionFromWebCompleted(Me, New GetUserCollectionFromWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Differs from GetUserCollectionFromWeb only in its action string and method name. Both
        ''' send an empty wrapper, so the SOAP action header and the wrapper element name are the
        ''' only parts of the request that tell the two apart.
        ''' </summary>
        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetAllUserCollectionFromWeb", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetAllUserCollectionFromWeb() As XmlNode
            ' The name from Decompressor.GetAllUserCollectionFromWebMethodName() must match this
            ' method, GetAllUserCollectionFromWeb, exactly. A name that matched
            ' GetUserCollectionFromWeb instead would send that operation's action.
            Dim results() As Object = Me.Invoke(Decompressor.GetAllUserCollectionFromWebMethodName(), New Object(-1) {})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetAllUserCollectionFromWeb(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Nothing is sent until BeginInvoke runs. The returned IAsyncResult is the only handle
            ' for collecting the outcome through EndGetAllUserCollectionFromWeb.
            Return Me.BeginInvoke(Decompressor.GetAllUserCollectionFromWebMethodName(), New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndGetAllUserCollectionFromWeb(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' A transport failure or SOAP fault is raised here, in EndGetAllUserCollectionFromWeb,
            ' and not in the Begin call. Code that calls Begin without ever calling End never sees
            ' the error.
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetAllUserCollectionFromWebAsync()
            ' Same as the userState overload with Nothing as the state. A handler receives
            ' UserState as Nothing for calls started here.
            Me.GetAllUserCollectionFromWebAsync(Nothing)
        End Sub

        Public Overloads Sub GetAllUserCollectionFromWebAsync(ByVal userState As Object)
            If (Me.GetAllUserCollectionFromWebOperationCompleted Is Nothing) Then
                Me.GetAllUserCollectionFromWebOperationCompleted = AddressOf Me.OnGetAllUserCollectionFromWebOperationCompleted
            End If
            ' Each call creates a new empty argument array. Calls never share argument storage,
            ' even though they share the delegate in
            ' GetAllUserCollectionFromWebOperationCompleted.
            Me.InvokeAsync(Decompressor.GetAllUserCollectionFromWebMethodName(), New Object(-1) {}, Me.GetAllUserCollectionFromWebOperationCompleted, userState)
        End Sub

        Private Sub OnGetAllUserCollectionFromWebOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllUserCollectionFromWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                ' Uses GetAllUserCollectionFromWebCompletedEventArgs, its own type, and not the
                ' type used for GetUserCollectionFromWeb. Handlers for the two events are not
                ' interchangeable.
                RaiseEvent GetAllUserCollectionFromWebCompleted(Me, New GetAllUserCollectionFromWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' groupName is the only parameter, so it becomes the one child element of the wrapper. Its
        ''' element name is taken from the parameter name, as the summary on
        ''' GetUserCollectionFromSite explains.
        ''' </summary>
        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetUserCollectionFromGroup", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetUserCollectionFromGroup(ByVal groupName As String) As XmlNode
            ' The argument array is matched to the method's parameters by position. Its length and
            ' order must follow the signature exactly.
            Dim results() As Object = Me.Invoke(Decompressor.GetUserCollectionFromGroupMethodName(), New Object() {groupName})
            ' Reached only when the call succeeds. A group name the server does not accept comes
            ' back as a SOAP fault and is thrown by Invoke above.
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetUserCollectionFromGroup(ByVal groupName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The array takes the groupName reference at call time. Reassigning the caller's
            ' variable afterwards does not change the request, because the string itself cannot be
            ' changed.
            Return Me.BeginInvoke(Decompressor.GetUserCollectionFromGroupMethodName(), New Object() {groupName}, callback, asyncState)
        End Function

        Public Function EndGetUserCollectionFromGroup(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Gives the same XmlNode cast as GetUserCollectionFromGroup, so synchronous and
            ' Begin/End callers see the same result type and the same Nothing handling.
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetUserCollectionFromGroupAsync(ByVal groupName As String)
            ' groupName is forwarded in position, followed by Nothing for userState. Inserting a
            ' parameter in either overload would shift which value is treated as the state.
            Me.GetUserCollectionFromGroupAsync(groupName, Nothing)
        End Sub

        Public Overloads Sub GetUserCollectionFromGroupAsync(ByVal groupName As String, ByVal userState As Object)
            If (Me.GetUserCollectionFromGroupOperationCompleted Is Nothing) Then
                Me.GetUserCollectionFromGroupOperationCompleted = AddressOf Me.OnGetUserCollectionFromGroupOperationCompleted
            End If
            ' The one-element array {groupName} must match the single parameter of
            ' GetUserCollectionFromGroup in length and order, because InvokeAsync serializes by
            ' position against that method.
            Me.InvokeAsync(Decompressor.GetUserCollectionFromGroupMethodName(), New Object() {groupName}, Me.GetUserCollectionFromGroupOperationCompleted, userState)
        End Sub

        Private Sub OnGetUserCollectionFromGroupOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserCollectionFromGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                ' Handlers receive the groupName only if they passed it as userState. The event
                ' args hold Results, Error, Cancelled and UserState, not the request arguments.
                RaiseEvent GetUserCollectionFromGroupCompleted(Me, New GetUserCollectionFromGroupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetUserCollectionFromRole", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetUserCollectionFromRole(ByVal roleName As String) As XmlNode
            ' roleName fills position 0 of a one-element array, mirroring
            ' GetUserCollectionFromGroup with a role in place of a group.
            Dim results() As Object = Me.Invoke(Decompressor.GetUserCollectionFromRoleMethodName(), New Object() {roleName})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetUserCollectionFromRole(ByVal roleName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin and End for this operation must be used on the same UserGroup instance,
            ' because EndInvoke is called on Me with the IAsyncResult that BeginInvoke on Me
            ' created.
            Return Me.BeginInvoke(Decompressor.GetUserCollectionFromRoleMethodName(), New Object() {roleName}, callback, asyncState)
        End Function

        Public Function EndGetUserCollectionFromRole(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetUserCollectionFromRoleAsync(ByVal roleName As String)
            ' Forwards roleName with Nothing as the state, so the call cannot be picked out for
            ' cancellation apart from other calls started with Nothing.
            Me.GetUserCollectionFromRoleAsync(roleName, Nothing)
        End Sub

        Public Overloads Sub GetUserCollectionFromRoleAsync(ByVal roleName As String, ByVal userState As Object)
            If (Me.GetUserCollectionFromRoleOperationCompleted Is Nothing) Then
                Me.GetUserCollectionFromRoleOperationCompleted = AddressOf Me.OnGetUserCollectionFromRoleOperationCompleted
            End If
            ' Reuses GetUserCollectionFromRoleOperationCompleted once it is set, so no new
            ' delegate is made per call after the first.
            Me.InvokeAsync(Decompressor.GetUserCollectionFromRoleMethodName(), New Object() {roleName}, Me.GetUserCollectionFromRoleOperationCompleted, userState)
        End Sub

        Private Sub OnGetUserCollectionFromRoleOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserCollectionFromRoleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                ' Raised only when at least one handler is attached. Without one, a failure of
                ' this role lookup leaves no trace.
                RaiseEvent GetUserCollectionFromRoleCompleted(Me, New GetUserCollectionFromRoleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' userLoginNamesXml is sent as raw XML inside the request element. Its structure is not
        ''' checked on the client, so a malformed node is reported only by the server.
        ''' </summary>
        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetUserCollection", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetUserCollection(ByVal userLoginNamesXml As XmlNode) As XmlNode
            ' userLoginNamesXml is placed in the request as an element, so whatever structure the
            ' node carries is what the server receives. Passing a node from any XmlDocument works,
            ' because it is serialized, not attached to the request document.
            Dim results() As Object = Me.Invoke(Decompressor.GetUserCollectionMethodName(), New Object() {userLoginNamesXml})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetUserCollection(ByVal userLoginNamesXml As XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The same node reference is serialized when the request is written, not when
            ' BeginInvoke returns. Changing the node before the send finishes can alter what goes
            ' out.
            Return Me.BeginInvoke(Decompressor.GetUserCollectionMethodName(), New Object() {userLoginNamesXml}, callback, asyncState)
        End Function

        Public Function EndGetUserCollection(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The returned node belongs to a document created while reading the response, not to
            ' userLoginNamesXml's document. Importing it elsewhere needs ImportNode.
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetUserCollectionAsync(ByVal userLoginNamesXml As XmlNode)
            ' Forwards the XmlNode with Nothing as the state. The node reference is held by the
            ' pending call until it completes.
            Me.GetUserCollectionAsync(userLoginNamesXml, Nothing)
        End Sub

        Public Overloads Sub GetUserCollectionAsync(ByVal userLoginNamesXml As XmlNode, ByVal userState As Object)
            If (Me.GetUserCollectionOperationCompleted Is Nothing) Then
                Me.GetUserCollectionOperationCompleted = AddressOf Me.OnGetUserCollectionOperationCompleted
            End If
            ' The argument array keeps a reference to userLoginNamesXml until the request is
            ' written, so the caller should leave the node unchanged until
            ' GetUserCollectionCompleted is raised.
            Me.InvokeAsync(Decompressor.GetUserCollectionMethodName(), New Object() {userLoginNamesXml}, Me.GetUserCollectionOperationCompleted, userState)
        End Sub

        Private Sub OnGetUserCollectionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserCollectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                ' GetUserCollectionCompletedEventArgs receives the whole Results array, with the
                ' returned node at index 0.
                RaiseEvent GetUserCollectionCompleted(Me, New GetUserCollectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetUserInfo", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetUserInfo(ByVal userLoginName As String) As XmlNode
            ' userLoginName is sent as plain text in its own element. Unlike GetUserCollection,
            ' this operation takes one login as a string, not a list as XML.
            Dim results() As Object = Me.Invoke(Decompressor.GetUserInfoMethodName(), New Object() {userLoginName})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetUserInfo(ByVal userLoginName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns as soon as the request is queued. The IAsyncResult can be waited on through
            ' AsyncWaitHandle, or passed to EndGetUserInfo, which waits itself.
            Return Me.BeginInvoke(Decompressor.GetUserInfoMethodName(), New Object() {userLoginName}, callback, asyncState)
        End Function

        Public Function EndGetUserInfo(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' If EndGetUserInfo is called before completion, it blocks the calling thread until
            ' the response or failure arrives.
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetUserInfoAsync(ByVal userLoginName As String)
            Me.GetUserInfoAsync(userLoginName, Nothing)
        End Sub

        Public Overloads Sub GetUserInfoAsync(ByVal userLoginName As String, ByVal userState As Object)
            If (Me.GetUserInfoOperationCompleted Is Nothing) Then
                ' Assigning the field is not synchronized. Two threads calling GetUserInfoAsync at
                ' once may each create a delegate, and both delegates point to the same handler,
                ' so the outcome is the same.
                Me.GetUserInfoOperationCompleted = AddressOf Me.OnGetUserInfoOperationCompleted
            End If
            Me.InvokeAsync(Decompressor.GetUserInfoMethodName(), New Object() {userLoginName}, Me.GetUserInfoOperationCompleted, userState)
        End Sub

        Private Sub OnGetUserInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                ' Only GetUserInfoCompletedEventArgs wraps the Results here. The XML is passed on
                ' unread, and any format problem in the returned node surfaces only in the
                ' handler.
                RaiseEvent GetUserInfoCompleted(Me, New GetUserInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This operation returns nothing, so the result array from Invoke is ignored. Failure is
        ''' reported only as an exception.
        ''' </summary>
        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/AddUserToGroup", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub AddUserToGroup(ByVal groupName As String, ByVal userName As String, ByVal userLoginName As String, ByVal userEmail As String, ByVal userNotes As String)
            ' The five arguments go in this order: groupName, userName, userLoginName, userEmail,
            ' userNotes. Indices 0 to 4 must line up with the parameters of AddUserToGroup,
            ' because serialization is by position.
            Me.Invoke(Decompressor.AddUserToGroupMethodName(), New Object() {groupName, userName, userLoginName, userEmail, userNotes})
        End Sub

        Public Function BeginAddUserToGroup(ByVal groupName As String, ByVal userName As String, ByVal userLoginName As String, ByVal userEmail As String, ByVal userNotes As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Shares the argument order of the synchronous method, with callback and asyncState
            ' added after the five strings. They are not part of the SOAP request.
            Return Me.BeginInvoke(Decompressor.AddUserToGroupMethodName(), New Object() {groupName, userName, userLoginName, userEmail, userNotes}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Called only to complete the call and surface its exception. There is no return value.
        ''' </summary>
        Public Sub EndAddUserToGroup(ByVal asyncResult As System.IAsyncResult)
            ' The return array from EndInvoke is discarded. The call exists to wait for completion
            ' and to rethrow any fault from the server.
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub AddUserToGroupAsync(ByVal groupName As String, ByVal userName As String, ByVal userLoginName As String, ByVal userEmail As String, ByVal userNotes As String)
            ' The five values pass through in the same order, and Nothing becomes userState as the
            ' sixth argument.
            Me.AddUserToGroupAsync(groupName, userName, userLoginName, userEmail, userNotes, Nothing)
        End Sub

        Public Overloads Sub AddUserToGroupAsync(ByVal groupName As String, ByVal userName As String, ByVal userLoginName As String, ByVal userEmail As String, ByVal userNotes As String, ByVal userState As Object)
            If (Me.AddUserToGroupOperationCompleted Is Nothing) Then
                Me.AddUserToGroupOperationCompleted = AddressOf Me.OnAddUserToGroupOperationCompleted
            End If
            ' AddUserToGroupOperationCompleted points to OnAddUserToGroupOperationCompleted, which
            ' drops Results because this operation has none.
            Me.InvokeAsync(Decompressor.AddUserToGroupMethodName(), New Object() {groupName, userName, userLoginName, userEmail, userNotes}, Me.AddUserToGroupOperationCompleted, userState)
        End Sub

        Private Sub OnAddUserToGroupOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddUserToGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                ' Operations without a return value use the plain AsyncCompletedEventArgs, so
                ' handlers receive no Results.
                RaiseEvent AddUserToGroupCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/AddUserCollectionToGroup", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub AddUserCollectionToGroup(ByVal groupName As String, ByVal usersInfoXml As XmlNode)
            ' Two elements: groupName at index 0 and usersInfoXml at index 1. The string names the
            ' group, and the node carries the users as XML that is sent unchanged.
            Me.Invoke(Decompressor.AddUserCollectionToGroupMethodName(), New Object() {groupName, usersInfoXml})
        End Sub

        Public Function BeginAddUserCollectionToGroup(ByVal groupName As String, ByVal usersInfoXml As XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' BeginAddUserCollectionToGroup sends the same two-element array as the synchronous
            ' call. Mixing up the two positions would send the XML where the group name is
            ' expected and fail serialization or the server call.
            Return Me.BeginInvoke(Decompressor.AddUserCollectionToGroupMethodName(), New Object() {groupName, usersInfoXml}, callback, asyncState)
        End Function

        Public Sub EndAddUserCollectionToGroup(ByVal asyncResult As System.IAsyncResult)
            ' Surfaces any error from the add. There is no return value to read, so a normal
            ' return from this call is the only sign of success.
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub AddUserCollectionToGroupAsync(ByVal groupName As String, ByVal usersInfoXml As XmlNode)
            Me.AddUserCollectionToGroupAsync(groupName, usersInfoXml, Nothing)
        End Sub

        Public Overloads Sub AddUserCollectionToGroupAsync(ByVal groupName As String, ByVal usersInfoXml As XmlNode, ByVal userState As Object)
            If (Me.AddUserCollectionToGroupOperationCompleted Is Nothing) Then
                Me.AddUserCollectionToGroupOperationCompleted = AddressOf Me.OnAddUserCollectionToGroupOperationCompleted
            End If
            ' Same argument array as the synchronous method. On completion the plain
            ' AsyncCompletedEventArgs are raised, so the handler gets no data back about which
            ' users were added.
            Me.InvokeAsync(Decompressor.AddUserCollectionToGroupMethodName(), New Object() {groupName, usersInfoXml}, Me.AddUserCollectionToGroupOperationCompleted, userState)
        End Sub

        Private Sub OnAddUserCollectionToGroupOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddUserCollectionToGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent AddUserCollectionToGroupCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/AddUserToRole", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub AddUserToRole(ByVal roleName As String, ByVal userName As String, ByVal userLoginName As String, ByVal userEmail As String, ByVal userNotes As String)
            ' Same five-value order as AddUserToGroup, with roleName in place of groupName at
            ' index 0. Any caller moving between the two methods keeps userName second and
            ' userLoginName third.
            Me.Invoke(Decompressor.AddUserToRoleMethodName(), New Object() {roleName, userName, userLoginName, userEmail, userNotes})
        End Sub

        Public Function BeginAddUserToRole(ByVal roleName As String, ByVal userName As String, ByVal userLoginName As String, ByVal userEmail As String, ByVal userNotes As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The roleName-first order is repeated here. Changing it in only one of Begin,
            ' synchronous or Async would make those variants send different requests for the same
            ' arguments.
            Return Me.BeginInvoke(Decompressor.AddUserToRoleMethodName(), New Object() {roleName, userName, userLoginName, userEmail, userNotes}, callback, asyncState)
        End Function

        Public Sub EndAddUserToRole(ByVal asyncResult As System.IAsyncResult)
            ' Rethrows any fault from the role assignment that BeginAddUserToRole started.
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub AddUserToRoleAsync(ByVal roleName As String, ByVal userName As String, ByVal userLoginName As String, ByVal userEmail As String, ByVal userNotes As String)
            Me.AddUserToRoleAsync(roleName, userName, userLoginName, userEmail, userNotes, Nothing)
        End Sub

        Public Overloads Sub AddUserToRoleAsync(ByVal roleName As String, ByVal userName As String, ByVal userLoginName As String, ByVal userEmail As String, ByVal userNotes As String, ByVal userState As Object)
            If (Me.AddUserToRoleOperationCompleted Is Nothing) Then
                Me.AddUserToRoleOperationCompleted = AddressOf Me.OnAddUserToRoleOperationCompleted
            End If
            ' The five-element array is rebuilt on each call. Nothing from one AddUserToRoleAsync
            ' call carries over to the next except the cached delegate.
            Me.InvokeAsync(Decompressor.AddUserToRoleMethodName(), New Object() {roleName, userName, userLoginName, userEmail, userNotes}, Me.AddUserToRoleOperationCompleted, userState)
        End Sub

        Private Sub OnAddUserToRoleOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddUserToRoleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent AddUserToRoleCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/AddUserCollectionToRole", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub AddUserCollectionToRole(ByVal roleName As String, ByVal usersInfoXml As XmlNode)
            ' roleName at index 0 and usersInfoXml at index 1, the same pattern as
            ' AddUserCollectionToGroup with a role instead of a group.
            Me.Invoke(Decompressor.AddUserCollectionToRoleMethodName(), New Object() {roleName, usersInfoXml})
        End Sub

        Public Function BeginAddUserCollectionToRole(ByVal roleName As String, ByVal usersInfoXml As XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The node is serialized only when the request is written. Editing usersInfoXml
            ' between BeginAddUserCollectionToRole and completion can change the request.
            Return Me.BeginInvoke(Decompressor.AddUserCollectionToRoleMethodName(), New Object() {roleName, usersInfoXml}, callback, asyncState)
        End Function

        Public Sub EndAddUserCollectionToRole(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub AddUserCollectionToRoleAsync(ByVal roleName As String, ByVal usersInfoXml As XmlNode)
            ' Forwards to the userState overload. A handler that needs to know which role was
            ' targeted should use that overload with the role name as the state.
            Me.AddUserCollectionToRoleAsync(roleName, usersInfoXml, Nothing)
        End Sub

        Public Overloads Sub AddUserCollectionToRoleAsync(ByVal roleName As String, ByVal usersInfoXml As XmlNode, ByVal userState As Object)
            If (Me.AddUserCollectionToRoleOperationCompleted Is Nothing) Then
                Me.AddUserCollectionToRoleOperationCompleted = AddressOf Me.OnAddUserCollectionToRoleOperationCompleted
            End If
            ' A handler cannot recover the role or user list from the event args. Only userState
            ' travels through, so that is where any such context has to go.
            Me.InvokeAsync(Decompressor.AddUserCollectionToRoleMethodName(), New Object() {roleName, usersInfoXml}, Me.AddUserCollectionToRoleOperationCompleted, userState)
        End Sub

        Private Sub OnAddUserCollectionToRoleOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddUserCollectionToRoleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent AddUserCollectionToRoleCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' userLoginName selects the user. The other three arguments are the values sent for that
        ''' user.
        ''' </summary>
        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/UpdateUserInfo", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub UpdateUserInfo(ByVal userLoginName As String, ByVal userName As String, ByVal userEmail As String, ByVal userNotes As String)
            ' Four elements in this order: userLoginName, userName, userEmail, userNotes. The
            ' login name comes first here but third in AddUserToGroup, so arguments cannot be
            ' copied between the two calls by position.
            Me.Invoke(Decompressor.UpdateUserInfoMethodName(), New Object() {userLoginName, userName, userEmail, userNotes})
        End Sub

        Public Function BeginUpdateUserInfo(ByVal userLoginName As String, ByVal userName As String, ByVal userEmail As String, ByVal userNotes As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The four update values are followed by callback and asyncState. Only the first four
            ' go into the SOAP body.
            Return Me.BeginInvoke(Decompressor.UpdateUserInfoMethodName(), New Object() {userLoginName, userName, userEmail, userNotes}, callback, asyncState)
        End Function

        Public Sub EndUpdateUserInfo(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub UpdateUserInfoAsync(ByVal userLoginName As String, ByVal userName As String, ByVal userEmail As String, ByVal userNotes As String)
            ' Forwards the four values in the same order, with Nothing as the state.
            Me.UpdateUserInfoAsync(userLoginName, userName, userEmail, userNotes, Nothing)
        End Sub

        Public Overloads Sub UpdateUserInfoAsync(ByVal userLoginName As String, ByVal userName As String, ByVal userEmail As String, ByVal userNotes As String, ByVal userState As Object)
            If (Me.UpdateUserInfoOperationCompleted Is Nothing) Then
                Me.UpdateUserInfoOperationCompleted = AddressOf Me.OnUpdateUserInfoOperationCompleted
            End If
            ' UpdateUserInfoCompleted reports only success, failure or cancellation. The handler
            ' does not receive the updated user.
            Me.InvokeAsync(Decompressor.UpdateUserInfoMethodName(), New Object() {userLoginName, userName, userEmail, userNotes}, Me.UpdateUserInfoOperationCompleted, userState)
        End Sub

        Private Sub OnUpdateUserInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateUserInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent UpdateUserInfoCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/RemoveUserFromSite", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub RemoveUserFromSite(ByVal userLoginName As String)
            ' One element, userLoginName. The operation returns nothing, so success shows only as
            ' Invoke returning without an exception.
            Me.Invoke(Decompressor.RemoveUserFromSiteMethodName(), New Object() {userLoginName})
        End Sub

        Public Function BeginRemoveUserFromSite(ByVal userLoginName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the removal without waiting. Until EndRemoveUserFromSite is called, the
            ' caller cannot know whether the removal happened.
            Return Me.BeginInvoke(Decompressor.RemoveUserFromSiteMethodName(), New Object() {userLoginName}, callback, asyncState)
        End Function

        Public Sub EndRemoveUserFromSite(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub RemoveUserFromSiteAsync(ByVal userLoginName As String)
            Me.RemoveUserFromSiteAsync(userLoginName, Nothing)
        End Sub

        Public Overloads Sub RemoveUserFromSiteAsync(ByVal userLoginName As String, ByVal userState As Object)
            If (Me.RemoveUserFromSiteOperationCompleted Is Nothing) Then
                Me.RemoveUserFromSiteOperationCompleted = AddressOf Me.OnRemoveUserFromSiteOperationCompleted
            End If
            ' Like every void operation here, completion is reported through
            ' AsyncCompletedEventArgs, with Error set when the removal failed.
            Me.InvokeAsync(Decompressor.RemoveUserFromSiteMethodName(), New Object() {userLoginName}, Me.RemoveUserFromSiteOperationCompleted, userState)
        End Sub

        Private Sub OnRemoveUserFromSiteOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveUserFromSiteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent RemoveUserFromSiteCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/RemoveUserCollectionFromSite", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub RemoveUserCollectionFromSite(ByVal userLoginNamesXml As XmlNode)
            ' Takes the logins as XML, where RemoveUserFromSite takes one string. Both send a
            ' one-element array.
            Me.Invoke(Decompressor.RemoveUserCollectionFromSiteMethodName(), New Object() {userLoginNamesXml})
        End Sub

        Public Function BeginRemoveUserCollectionFromSite(ByVal userLoginNamesXml As XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Passes the node by reference into the argument array. The node is not copied at this
            ' point.
            Return Me.BeginInvoke(Decompressor.RemoveUserCollectionFromSiteMethodName(), New Object() {userLoginNamesXml}, callback, asyncState)
        End Function

        Public Sub EndRemoveUserCollectionFromSite(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub RemoveUserCollectionFromSiteAsync(ByVal userLoginNamesXml As XmlNode)
            Me.RemoveUserCollectionFromSiteAsync(userLoginNamesXml, Nothing)
        End Sub

        Public Overloads Sub RemoveUserCollectionFromSiteAsync(ByVal userLoginNamesXml As XmlNode, ByVal userState As Object)
            If (Me.RemoveUserCollectionFromSiteOperationCompleted Is Nothing) Then
                Me.RemoveUserCollectionFromSiteOperationCompleted = AddressOf Me.OnRemoveUserCollectionFromSiteOperationCompleted
            End If
            ' The XML list goes out in one request. A failure affecting any part of it is reported
            ' as a single Error on RemoveUserCollectionFromSiteCompleted, with no per-login detail
            ' from this class.
            Me.InvokeAsync(Decompressor.RemoveUserCollectionFromSiteMethodName(), New Object() {userLoginNamesXml}, Me.RemoveUserCollectionFromSiteOperationCompleted, userState)
        End Sub

        Private Sub OnRemoveUserCollectionFromSiteOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveUserCollectionFromSiteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent RemoveUserCollectionFromSiteCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/RemoveUserFromWeb", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub RemoveUserFromWeb(ByVal userLoginName As String)
            ' Same one-string shape as RemoveUserFromSite. Only the action string and method name
            ' differ.
            Me.Invoke(Decompressor.RemoveUserFromWebMethodName(), New Object() {userLoginName})
        End Sub

        Public Function BeginRemoveUserFromWeb(ByVal userLoginName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses Decompressor.RemoveUserFromWebMethodName(), which must name RemoveUserFromWeb
            ' and not RemoveUserFromSite, or the wrong action is sent.
            Return Me.BeginInvoke(Decompressor.RemoveUserFromWebMethodName(), New Object() {userLoginName}, callback, asyncState)
        End Function

        Public Sub EndRemoveUserFromWeb(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub RemoveUserFromWebAsync(ByVal userLoginName As String)
            Me.RemoveUserFromWebAsync(userLoginName, Nothing)
        End Sub

        Public Overloads Sub RemoveUserFromWebAsync(ByVal userLoginName As String, ByVal userState As Object)
            If (Me.RemoveUserFromWebOperationCompleted Is Nothing) Then
                Me.RemoveUserFromWebOperationCompleted = AddressOf Me.OnRemoveUserFromWebOperationCompleted
            End If
            ' The single login is sent on its own. Removing several users this way means one
            ' InvokeAsync call, and one event, per user.
            Me.InvokeAsync(Decompressor.RemoveUserFromWebMethodName(), New Object() {userLoginName}, Me.RemoveUserFromWebOperationCompleted, userState)
        End Sub

        Private Sub OnRemoveUserFromWebOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveUserFromWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent RemoveUserFromWebCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/RemoveUserFromGroup", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub RemoveUserFromGroup(ByVal groupName As String, ByVal userLoginName As String)
            ' groupName comes first, then userLoginName. The group is at index 0 here, as in
            ' AddUserToGroup, but the user's other details are not sent.
            Me.Invoke(Decompressor.RemoveUserFromGroupMethodName(), New Object() {groupName, userLoginName})
        End Sub

        Public Function BeginRemoveUserFromGroup(ByVal groupName As String, ByVal userLoginName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Keeps the same group-then-login order as the synchronous method.
            Return Me.BeginInvoke(Decompressor.RemoveUserFromGroupMethodName(), New Object() {groupName, userLoginName}, callback, asyncState)
        End Function

        Public Sub EndRemoveUserFromGroup(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub RemoveUserFromGroupAsync(ByVal groupName As String, ByVal userLoginName As String)
            Me.RemoveUserFromGroupAsync(groupName, userLoginName, Nothing)
        End Sub

        Public Overloads Sub RemoveUserFromGroupAsync(ByVal groupName As String, ByVal userLoginName As String, ByVal userState As Object)
            If (Me.RemoveUserFromGroupOperationCompleted Is Nothing) Then
                Me.RemoveUserFromGroupOperationCompleted = AddressOf Me.OnRemoveUserFromGroupOperationCompleted
            End If
            ' Two-element array in group-then-login order. The handler gets no indication of which
            ' pair it concerns unless the caller passed that as userState.
            Me.InvokeAsync(Decompressor.RemoveUserFromGroupMethodName(), New Object() {groupName, userLoginName}, Me.RemoveUserFromGroupOperationCompleted, userState)
        End Sub

        Private Sub OnRemoveUserFromGroupOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveUserFromGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent RemoveUserFromGroupCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/RemoveUserCollectionFromGroup", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub RemoveUserCollectionFromGroup(ByVal groupName As String, ByVal userLoginNamesXml As XmlNode)
            ' groupName at index 0 and userLoginNamesXml at index 1. The XML form removes several
            ' logins from one group in one request.
            Me.Invoke(Decompressor.RemoveUserCollectionFromGroupMethodName(), New Object() {groupName, userLoginNamesXml})
        End Sub

        Public Function BeginRemoveUserCollectionFromGroup(ByVal groupName As String, ByVal userLoginNamesXml As XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin variant of the collection removal. The node is held until the request is
            ' written.
            Return Me.BeginInvoke(Decompressor.RemoveUserCollectionFromGroupMethodName(), New Object() {groupName, userLoginNamesXml}, callback, asyncState)
        End Function

        Public Sub EndRemoveUserCollectionFromGroup(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub RemoveUserCollectionFromGroupAsync(ByVal groupName As String, ByVal userLoginNamesXml As XmlNode)
            Me.RemoveUserCollectionFromGroupAsync(groupName, userLoginNamesXml, Nothing)
        End Sub

        Public Overloads Sub RemoveUserCollectionFromGroupAsync(ByVal groupName As String, ByVal userLoginNamesXml As XmlNode, ByVal userState As Object)
            If (Me.RemoveUserCollectionFromGroupOperationCompleted Is Nothing) Then
                Me.RemoveUserCollectionFromGroupOperationCompleted = AddressOf Me.OnRemoveUserCollectionFromGroupOperationCompleted
            End If
            ' Both arguments are kept in the array until the request goes out, so neither should
            ' be changed while the call is pending.
            Me.InvokeAsync(Decompressor.RemoveUserCollectionFromGroupMethodName(), New Object() {groupName, userLoginNamesXml}, Me.RemoveUserCollectionFromGroupOperationCompleted, userState)
        End Sub

        Private Sub OnRemoveUserCollectionFromGroupOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveUserCollectionFromGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent RemoveUserCollectionFromGroupCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/RemoveUserFromRole", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub RemoveUserFromRole(ByVal roleName As String, ByVal userLoginName As String)
            ' roleName then userLoginName, mirroring RemoveUserFromGroup with a role in place of a
            ' group.
            Me.Invoke(Decompressor.RemoveUserFromRoleMethodName(), New Object() {roleName, userLoginName})
        End Sub

        Public Function BeginRemoveUserFromRole(ByVal roleName As String, ByVal userLoginName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same role-then-login order as the synchronous method. Callbacks get only asyncState,
            ' not these two strings.
            Return Me.BeginInvoke(Decompressor.RemoveUserFromRoleMethodName(), New Object() {roleName, userLoginName}, callback, asyncState)
        End Function

        Public Sub EndRemoveUserFromRole(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub RemoveUserFromRoleAsync(ByVal roleName As String, ByVal userLoginName As String)
            Me.RemoveUserFromRoleAsync(roleName, userLoginName, Nothing)
        End Sub

        Public Overloads Sub RemoveUserFromRoleAsync(ByVal roleName As String, ByVal userLoginName As String, ByVal userState As Object)
            If (Me.RemoveUserFromRoleOperationCompleted Is Nothing) Then
                Me.RemoveUserFromRoleOperationCompleted = AddressOf Me.OnRemoveUserFromRoleOperationCompleted
            End If
            ' Completion is reported through RemoveUserFromRoleCompleted with plain
            ' AsyncCompletedEventArgs.
            Me.InvokeAsync(Decompressor.RemoveUserFromRoleMethodName(), New Object() {roleName, userLoginName}, Me.RemoveUserFromRoleOperationCompleted, userState)
        End Sub

        Private Sub OnRemoveUserFromRoleOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveUserFromRoleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent RemoveUserFromRoleCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/RemoveUserCollectionFromRole", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub RemoveUserCollectionFromRole(ByVal roleName As String, ByVal userLoginNamesXml As XmlNode)
            ' roleName at index 0 and userLoginNamesXml at index 1, matching
            ' RemoveUserCollectionFromGroup's layout.
            Me.Invoke(Decompressor.RemoveUserCollectionFromRoleMethodName(), New Object() {roleName, userLoginNamesXml})
        End Sub

        Public Function BeginRemoveUserCollectionFromRole(ByVal roleName As String, ByVal userLoginNamesXml As XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The XML node is serialized when the request is written. Until then the array keeps
            ' it alive.
            Return Me.BeginInvoke(Decompressor.RemoveUserCollectionFromRoleMethodName(), New Object() {roleName, userLoginNamesXml}, callback, asyncState)
        End Function

        Public Sub EndRemoveUserCollectionFromRole(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub RemoveUserCollectionFromRoleAsync(ByVal roleName As String, ByVal userLoginNamesXml As XmlNode)
            Me.RemoveUserCollectionFromRoleAsync(roleName, userLoginNamesXml, Nothing)
        End Sub

        Public Overloads Sub RemoveUserCollectionFromRoleAsync(ByVal roleName As String, ByVal userLoginNamesXml As XmlNode, ByVal userState As Object)
            If (Me.RemoveUserCollectionFromRoleOperationCompleted Is Nothing) Then
                Me.RemoveUserCollectionFromRoleOperationCompleted = AddressOf Me.OnRemoveUserCollectionFromRoleOperationCompleted
            End If
            ' Uses RemoveUserCollectionFromRoleOperationCompleted, which is independent of the
            ' single-user RemoveUserFromRoleOperationCompleted. The two removals raise different
            ' events.
            Me.InvokeAsync(Decompressor.RemoveUserCollectionFromRoleMethodName(), New Object() {roleName, userLoginNamesXml}, Me.RemoveUserCollectionFromRoleOperationCompleted, userState)
        End Sub

        Private Sub OnRemoveUserCollectionFromRoleOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveUserCollectionFromRoleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent RemoveUserCollectionFromRoleCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetGroupCollectionFromSite", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetGroupCollectionFromSite() As XmlNode
            ' Zero arguments, like GetUserCollectionFromSite. The response node is returned
            ' without being read.
            Dim results() As Object = Me.Invoke(Decompressor.GetGroupCollectionFromSiteMethodName(), New Object(-1) {})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetGroupCollectionFromSite(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin variant with an empty argument array. The only request data is the action and
            ' the wrapper element.
            Return Me.BeginInvoke(Decompressor.GetGroupCollectionFromSiteMethodName(), New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndGetGroupCollectionFromSite(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Calling EndGetGroupCollectionFromSite twice with the same IAsyncResult is outside
            ' the Begin/End pairing. Call it exactly once for each Begin.
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetGroupCollectionFromSiteAsync()
            Me.GetGroupCollectionFromSiteAsync(Nothing)
        End Sub

        Public Overloads Sub GetGroupCollectionFromSiteAsync(ByVal userState As Object)
            If (Me.GetGroupCollectionFromSiteOperationCompleted Is Nothing) Then
                Me.GetGroupCollectionFromSiteOperationCompleted = AddressOf Me.OnGetGroupCollectionFromSiteOperationCompleted
            End If
            ' Starts the call and returns at once. The XmlNode reaches the handler through
            ' GetGroupCollectionFromSiteCompletedEventArgs.
            Me.InvokeAsync(Decompressor.GetGroupCollectionFromSiteMethodName(), New Object(-1) {}, Me.GetGroupCollectionFromSiteOperationCompleted, userState)
        End Sub

        Private Sub OnGetGroupCollectionFromSiteOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGroupCollectionFromSiteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent GetGroupCollectionFromSiteCompleted(Me, New GetGroupCollectionFromSiteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetGroupCollectionFromWeb", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetGroupCollectionFromWeb() As XmlNode
            ' Zero-argument call like GetGroupCollectionFromSite, told apart only by its action
            ' string and method name.
            Dim results() As Object = Me.Invoke(Decompressor.GetGroupCollectionFromWebMethodName(), New Object(-1) {})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetGroupCollectionFromWeb(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The name from Decompressor.GetGroupCollectionFromWebMethodName() must name this
            ' method and not its Site counterpart, or the other operation's action is sent.
            Return Me.BeginInvoke(Decompressor.GetGroupCollectionFromWebMethodName(), New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndGetGroupCollectionFromWeb(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetGroupCollectionFromWebAsync()
            Me.GetGroupCollectionFromWebAsync(Nothing)
        End Sub

        Public Overloads Sub GetGroupCollectionFromWebAsync(ByVal userState As Object)
            If (Me.GetGroupCollectionFromWebOperationCompleted Is Nothing) Then
                Me.GetGroupCollectionFromWebOperationCompleted = AddressOf Me.OnGetGroupCollectionFromWebOperationCompleted
            End If
            ' Same empty array pattern as the other parameterless Async methods.
            Me.InvokeAsync(Decompressor.GetGroupCollectionFromWebMethodName(), New Object(-1) {}, Me.GetGroupCollectionFromWebOperationCompleted, userState)
        End Sub

        Private Sub OnGetGroupCollectionFromWebOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGroupCollectionFromWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent GetGroupCollectionFromWebCompleted(Me, New GetGroupCollectionFromWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetGroupCollectionFromRole", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetGroupCollectionFromRole(ByVal roleName As String) As XmlNode
            ' roleName as the only element. Returns the groups for a role as an untyped XmlNode
            ' that the caller reads.
            Dim results() As Object = Me.Invoke(Decompressor.GetGroupCollectionFromRoleMethodName(), New Object() {roleName})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetGroupCollectionFromRole(ByVal roleName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' roleName is captured into the array before BeginInvoke returns.
            Return Me.BeginInvoke(Decompressor.GetGroupCollectionFromRoleMethodName(), New Object() {roleName}, callback, asyncState)
        End Function

        Public Function EndGetGroupCollectionFromRole(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetGroupCollectionFromRoleAsync(ByVal roleName As String)
            Me.GetGroupCollectionFromRoleAsync(roleName, Nothing)
        End Sub

        Public Overloads Sub GetGroupCollectionFromRoleAsync(ByVal roleName As String, ByVal userState As Object)
            If (Me.GetGroupCollectionFromRoleOperationCompleted Is Nothing) Then
                Me.GetGroupCollectionFromRoleOperationCompleted = AddressOf Me.OnGetGroupCollectionFromRoleOperationCompleted
            End If
            ' The one-element array must match GetGroupCollectionFromRole's single parameter, in
            ' count as well as type.
            Me.InvokeAsync(Decompressor.GetGroupCollectionFromRoleMethodName(), New Object() {roleName}, Me.GetGroupCollectionFromRoleOperationCompleted, userState)
        End Sub

        Private Sub OnGetGroupCollectionFromRoleOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGroupCollectionFromRoleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent GetGroupCollectionFromRoleCompleted(Me, New GetGroupCollectionFromRoleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetGroupCollectionFromUser", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetGroupCollectionFromUser(ByVal userLoginName As String) As XmlNode
            ' userLoginName in position 0. The result is an XmlNode, and this class reads nothing
            ' from it.
            Dim results() As Object = Me.Invoke(Decompressor.GetGroupCollectionFromUserMethodName(), New Object() {userLoginName})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetGroupCollectionFromUser(ByVal userLoginName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin and End must come from the same instance, because both delegate to Me.
            Return Me.BeginInvoke(Decompressor.GetGroupCollectionFromUserMethodName(), New Object() {userLoginName}, callback, asyncState)
        End Function

        Public Function EndGetGroupCollectionFromUser(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetGroupCollectionFromUserAsync(ByVal userLoginName As String)
            Me.GetGroupCollectionFromUserAsync(userLoginName, Nothing)
        End Sub

        Public Overloads Sub GetGroupCollectionFromUserAsync(ByVal userLoginName As String, ByVal userState As Object)
            If (Me.GetGroupCollectionFromUserOperationCompleted Is Nothing) Then
                Me.GetGroupCollectionFromUserOperationCompleted = AddressOf Me.OnGetGroupCollectionFromUserOperationCompleted
            End If
            ' Events for this call carry GetGroupCollectionFromUserCompletedEventArgs, which
            ' differs from the Role variant's type.
            Me.InvokeAsync(Decompressor.GetGroupCollectionFromUserMethodName(), New Object() {userLoginName}, Me.GetGroupCollectionFromUserOperationCompleted, userState)
        End Sub

        Private Sub OnGetGroupCollectionFromUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGroupCollectionFromUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent GetGroupCollectionFromUserCompleted(Me, New GetGroupCollectionFromUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetGroupCollection", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetGroupCollection(ByVal groupNamesXml As XmlNode) As XmlNode
            ' groupNamesXml goes in as XML, as userLoginNamesXml does for GetUserCollection. The
            ' node is sent without being checked.
            Dim results() As Object = Me.Invoke(Decompressor.GetGroupCollectionMethodName(), New Object() {groupNamesXml})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetGroupCollection(ByVal groupNamesXml As XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The node is held by reference until the request is written.
            Return Me.BeginInvoke(Decompressor.GetGroupCollectionMethodName(), New Object() {groupNamesXml}, callback, asyncState)
        End Function

        Public Function EndGetGroupCollection(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetGroupCollectionAsync(ByVal groupNamesXml As XmlNode)
            Me.GetGroupCollectionAsync(groupNamesXml, Nothing)
        End Sub

        Public Overloads Sub GetGroupCollectionAsync(ByVal groupNamesXml As XmlNode, ByVal userState As Object)
            If (Me.GetGroupCollectionOperationCompleted Is Nothing) Then
                Me.GetGroupCollectionOperationCompleted = AddressOf Me.OnGetGroupCollectionOperationCompleted
            End If
            ' Keep groupNamesXml unchanged until GetGroupCollectionCompleted is raised, because it
            ' may not yet have been serialized.
            Me.InvokeAsync(Decompressor.GetGroupCollectionMethodName(), New Object() {groupNamesXml}, Me.GetGroupCollectionOperationCompleted, userState)
        End Sub

        Private Sub OnGetGroupCollectionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGroupCollectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent GetGroupCollectionCompleted(Me, New GetGroupCollectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetGroupInfo", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetGroupInfo(ByVal groupName As String) As XmlNode
            ' groupName as the single argument. The response node is returned as is.
            Dim results() As Object = Me.Invoke(Decompressor.GetGroupInfoMethodName(), New Object() {groupName})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetGroupInfo(ByVal groupName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin variant for GetGroupInfo. asyncState comes back through the IAsyncResult, not
            ' through the response.
            Return Me.BeginInvoke(Decompressor.GetGroupInfoMethodName(), New Object() {groupName}, callback, asyncState)
        End Function

        Public Function EndGetGroupInfo(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetGroupInfoAsync(ByVal groupName As String)
            Me.GetGroupInfoAsync(groupName, Nothing)
        End Sub

        Public Overloads Sub GetGroupInfoAsync(ByVal groupName As String, ByVal userState As Object)
            If (Me.GetGroupInfoOperationCompleted Is Nothing) Then
                Me.GetGroupInfoOperationCompleted = AddressOf Me.OnGetGroupInfoOperationCompleted
            End If
            ' A missing group comes back as Error on the event args. This class raises no separate
            ' not-found signal.
            Me.InvokeAsync(Decompressor.GetGroupInfoMethodName(), New Object() {groupName}, Me.GetGroupInfoOperationCompleted, userState)
        End Sub

        Private Sub OnGetGroupInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetGroupInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent GetGroupInfoCompleted(Me, New GetGroupInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/AddGroup", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub AddGroup(ByVal groupName As String, ByVal ownerIdentifier As String, ByVal ownerType As String, ByVal defaultUserLoginName As String, ByVal description As String)
            ' Five strings in this order: groupName, ownerIdentifier, ownerType,
            ' defaultUserLoginName, description. ownerIdentifier and ownerType are sent as text
            ' with no client-side check of how they fit together.
            Me.Invoke(Decompressor.AddGroupMethodName(), New Object() {groupName, ownerIdentifier, ownerType, defaultUserLoginName, description})
        End Sub

        Public Function BeginAddGroup(ByVal groupName As String, ByVal ownerIdentifier As String, ByVal ownerType As String, ByVal defaultUserLoginName As String, ByVal description As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses the same five-element order. Inserting or reordering a parameter must be done
            ' in the synchronous, Begin and both Async methods together.
            Return Me.BeginInvoke(Decompressor.AddGroupMethodName(), New Object() {groupName, ownerIdentifier, ownerType, defaultUserLoginName, description}, callback, asyncState)
        End Function

        Public Sub EndAddGroup(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub AddGroupAsync(ByVal groupName As String, ByVal ownerIdentifier As String, ByVal ownerType As String, ByVal defaultUserLoginName As String, ByVal description As String)
            Me.AddGroupAsync(groupName, ownerIdentifier, ownerType, defaultUserLoginName, description, Nothing)
        End Sub

        Public Overloads Sub AddGroupAsync(ByVal groupName As String, ByVal ownerIdentifier As String, ByVal ownerType As String, ByVal defaultUserLoginName As String, ByVal description As String, ByVal userState As Object)
            If (Me.AddGroupOperationCompleted Is Nothing) Then
                Me.AddGroupOperationCompleted = AddressOf Me.OnAddGroupOperationCompleted
            End If
            ' A failed creation shows only as Error in AddGroupCompleted. No group data comes
            ' back.
            Me.InvokeAsync(Decompressor.AddGroupMethodName(), New Object() {groupName, ownerIdentifier, ownerType, defaultUserLoginName, description}, Me.AddGroupOperationCompleted, userState)
        End Sub

        Private Sub OnAddGroupOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent AddGroupCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/AddGroupToRole", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub AddGroupToRole(ByVal roleName As String, ByVal groupName As String)
            ' roleName first, then groupName. This is the reverse of how some callers might name
            ' the pair, so the order has to follow the signature.
            Me.Invoke(Decompressor.AddGroupToRoleMethodName(), New Object() {roleName, groupName})
        End Sub

        Public Function BeginAddGroupToRole(ByVal roleName As String, ByVal groupName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same role-then-group order as the synchronous method.
            Return Me.BeginInvoke(Decompressor.AddGroupToRoleMethodName(), New Object() {roleName, groupName}, callback, asyncState)
        End Function

        Public Sub EndAddGroupToRole(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub AddGroupToRoleAsync(ByVal roleName As String, ByVal groupName As String)
            Me.AddGroupToRoleAsync(roleName, groupName, Nothing)
        End Sub

        Public Overloads Sub AddGroupToRoleAsync(ByVal roleName As String, ByVal groupName As String, ByVal userState As Object)
            If (Me.AddGroupToRoleOperationCompleted Is Nothing) Then
                Me.AddGroupToRoleOperationCompleted = AddressOf Me.OnAddGroupToRoleOperationCompleted
            End If
            ' Two-element array in the same role-then-group order. Swapping them would ask the
            ' server to add a role named after the group to a group named after the role.
            Me.InvokeAsync(Decompressor.AddGroupToRoleMethodName(), New Object() {roleName, groupName}, Me.AddGroupToRoleOperationCompleted, userState)
        End Sub

        Private Sub OnAddGroupToRoleOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddGroupToRoleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent AddGroupToRoleCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' oldGroupName selects the existing group and groupName is the name sent for it. Swapping
        ''' the two arguments targets a different group.
        ''' </summary>
        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/UpdateGroupInfo", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub UpdateGroupInfo(ByVal oldGroupName As String, ByVal groupName As String, ByVal ownerIdentifier As String, ByVal ownerType As String, ByVal description As String)
            ' The array order must stay oldGroupName first, then groupName, to match the signature
            ' above.
            Me.Invoke(Decompressor.UpdateGroupInfoMethodName(), New Object() {oldGroupName, groupName, ownerIdentifier, ownerType, description})
        End Sub

        Public Function BeginUpdateGroupInfo(ByVal oldGroupName As String, ByVal groupName As String, ByVal ownerIdentifier As String, ByVal ownerType As String, ByVal description As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Five elements, with oldGroupName at index 0 and groupName at index 1. A caller
            ' keeping the name unchanged passes the same string twice.
            Return Me.BeginInvoke(Decompressor.UpdateGroupInfoMethodName(), New Object() {oldGroupName, groupName, ownerIdentifier, ownerType, description}, callback, asyncState)
        End Function

        Public Sub EndUpdateGroupInfo(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub UpdateGroupInfoAsync(ByVal oldGroupName As String, ByVal groupName As String, ByVal ownerIdentifier As String, ByVal ownerType As String, ByVal description As String)
            Me.UpdateGroupInfoAsync(oldGroupName, groupName, ownerIdentifier, ownerType, description, Nothing)
        End Sub

        Public Overloads Sub UpdateGroupInfoAsync(ByVal oldGroupName As String, ByVal groupName As String, ByVal ownerIdentifier As String, ByVal ownerType As String, ByVal description As String, ByVal userState As Object)
            If (Me.UpdateGroupInfoOperationCompleted Is Nothing) Then
                Me.UpdateGroupInfoOperationCompleted = AddressOf Me.OnUpdateGroupInfoOperationCompleted
            End If
            ' The Async variant must keep that order too. userState is the sixth argument of this
            ' overload but is not part of the request.
            Me.InvokeAsync(Decompressor.UpdateGroupInfoMethodName(), New Object() {oldGroupName, groupName, ownerIdentifier, ownerType, description}, Me.UpdateGroupInfoOperationCompleted, userState)
        End Sub

        Private Sub OnUpdateGroupInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateGroupInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent UpdateGroupInfoCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/RemoveGroup", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub RemoveGroup(ByVal groupName As String)
            ' groupName as the only argument. This removes the group as a whole, where
            ' RemoveUserFromGroup removes a single membership.
            Me.Invoke(Decompressor.RemoveGroupMethodName(), New Object() {groupName})
        End Sub

        Public Function BeginRemoveGroup(ByVal groupName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the removal. Any fault reaches the caller only through EndRemoveGroup.
            Return Me.BeginInvoke(Decompressor.RemoveGroupMethodName(), New Object() {groupName}, callback, asyncState)
        End Function

        Public Sub EndRemoveGroup(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub RemoveGroupAsync(ByVal groupName As String)
            Me.RemoveGroupAsync(groupName, Nothing)
        End Sub

        Public Overloads Sub RemoveGroupAsync(ByVal groupName As String, ByVal userState As Object)
            If (Me.RemoveGroupOperationCompleted Is Nothing) Then
                Me.RemoveGroupOperationCompleted = AddressOf Me.OnRemoveGroupOperationCompleted
            End If
            ' Completion is reported through RemoveGroupCompleted with AsyncCompletedEventArgs.
            Me.InvokeAsync(Decompressor.RemoveGroupMethodName(), New Object() {groupName}, Me.RemoveGroupOperationCompleted, userState)
        End Sub

        Private Sub OnRemoveGroupOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent RemoveGroupCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/RemoveGroupFromRole", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub RemoveGroupFromRole(ByVal roleName As String, ByVal groupName As String)
            ' roleName then groupName, the same pair order as AddGroupToRole, so add and remove
            ' calls can share argument code.
            Me.Invoke(Decompressor.RemoveGroupFromRoleMethodName(), New Object() {roleName, groupName})
        End Sub

        Public Function BeginRemoveGroupFromRole(ByVal roleName As String, ByVal groupName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke(Decompressor.RemoveGroupFromRoleMethodName(), New Object() {roleName, groupName}, callback, asyncState)
        End Function

        Public Sub EndRemoveGroupFromRole(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub RemoveGroupFromRoleAsync(ByVal roleName As String, ByVal groupName As String)
            Me.RemoveGroupFromRoleAsync(roleName, groupName, Nothing)
        End Sub

        Public Overloads Sub RemoveGroupFromRoleAsync(ByVal roleName As String, ByVal groupName As String, ByVal userState As Object)
            If (Me.RemoveGroupFromRoleOperationCompleted Is Nothing) Then
                Me.RemoveGroupFromRoleOperationCompleted = AddressOf Me.OnRemoveGroupFromRoleOperationCompleted
            End If
            ' Same role-then-group array as the synchronous method.
            Me.InvokeAsync(Decompressor.RemoveGroupFromRoleMethodName(), New Object() {roleName, groupName}, Me.RemoveGroupFromRoleOperationCompleted, userState)
        End Sub

        Private Sub OnRemoveGroupFromRoleOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveGroupFromRoleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent RemoveGroupFromRoleCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetRoleCollectionFromWeb", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetRoleCollectionFromWeb() As XmlNode
            ' Parameterless call. Roles of the current web come back as an untyped XmlNode.
            Dim results() As Object = Me.Invoke(Decompressor.GetRoleCollectionFromWebMethodName(), New Object(-1) {})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetRoleCollectionFromWeb(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Empty argument array, with callback and asyncState as in every other Begin method.
            Return Me.BeginInvoke(Decompressor.GetRoleCollectionFromWebMethodName(), New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndGetRoleCollectionFromWeb(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetRoleCollectionFromWebAsync()
            Me.GetRoleCollectionFromWebAsync(Nothing)
        End Sub

        Public Overloads Sub GetRoleCollectionFromWebAsync(ByVal userState As Object)
            If (Me.GetRoleCollectionFromWebOperationCompleted Is Nothing) Then
                Me.GetRoleCollectionFromWebOperationCompleted = AddressOf Me.OnGetRoleCollectionFromWebOperationCompleted
            End If
            ' Each call of GetRoleCollectionFromWebAsync reuses the delegate held in
            ' GetRoleCollectionFromWebOperationCompleted.
            Me.InvokeAsync(Decompressor.GetRoleCollectionFromWebMethodName(), New Object(-1) {}, Me.GetRoleCollectionFromWebOperationCompleted, userState)
        End Sub

        Private Sub OnGetRoleCollectionFromWebOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRoleCollectionFromWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent GetRoleCollectionFromWebCompleted(Me, New GetRoleCollectionFromWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetRoleCollectionFromGroup", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetRoleCollectionFromGroup(ByVal groupName As String) As XmlNode
            ' groupName in position 0. This asks for the roles of a group, the reverse direction
            ' of GetGroupCollectionFromRole.
            Dim results() As Object = Me.Invoke(Decompressor.GetRoleCollectionFromGroupMethodName(), New Object() {groupName})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetRoleCollectionFromGroup(ByVal groupName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke(Decompressor.GetRoleCollectionFromGroupMethodName(), New Object() {groupName}, callback, asyncState)
        End Function

        Public Function EndGetRoleCollectionFromGroup(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetRoleCollectionFromGroupAsync(ByVal groupName As String)
            Me.GetRoleCollectionFromGroupAsync(groupName, Nothing)
        End Sub

        Public Overloads Sub GetRoleCollectionFromGroupAsync(ByVal groupName As String, ByVal userState As Object)
            If (Me.GetRoleCollectionFromGroupOperationCompleted Is Nothing) Then
                Me.GetRoleCollectionFromGroupOperationCompleted = AddressOf Me.OnGetRoleCollectionFromGroupOperationCompleted
            End If
            ' The event raised for this call is GetRoleCollectionFromGroupCompleted and not
            ' GetGroupCollectionFromRoleCompleted. Handlers must be attached to the matching one.
            Me.InvokeAsync(Decompressor.GetRoleCollectionFromGroupMethodName(), New Object() {groupName}, Me.GetRoleCollectionFromGroupOperationCompleted, userState)
        End Sub

        Private Sub OnGetRoleCollectionFromGroupOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRoleCollectionFromGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent GetRoleCollectionFromGroupCompleted(Me, New GetRoleCollectionFromGroupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetRoleCollectionFromUser", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetRoleCollectionFromUser(ByVal userLoginName As String) As XmlNode
            ' userLoginName is the only argument. The result is returned without inspection.
            Dim results() As Object = Me.Invoke(Decompressor.GetRoleCollectionFromUserMethodName(), New Object() {userLoginName})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetRoleCollectionFromUser(ByVal userLoginName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke(Decompressor.GetRoleCollectionFromUserMethodName(), New Object() {userLoginName}, callback, asyncState)
        End Function

        Public Function EndGetRoleCollectionFromUser(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetRoleCollectionFromUserAsync(ByVal userLoginName As String)
            Me.GetRoleCollectionFromUserAsync(userLoginName, Nothing)
        End Sub

        Public Overloads Sub GetRoleCollectionFromUserAsync(ByVal userLoginName As String, ByVal userState As Object)
            If (Me.GetRoleCollectionFromUserOperationCompleted Is Nothing) Then
                Me.GetRoleCollectionFromUserOperationCompleted = AddressOf Me.OnGetRoleCollectionFromUserOperationCompleted
            End If
            ' Same single-string pattern. Results reach the handler wrapped in
            ' GetRoleCollectionFromUserCompletedEventArgs.
            Me.InvokeAsync(Decompressor.GetRoleCollectionFromUserMethodName(), New Object() {userLoginName}, Me.GetRoleCollectionFromUserOperationCompleted, userState)
        End Sub

        Private Sub OnGetRoleCollectionFromUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRoleCollectionFromUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent GetRoleCollectionFromUserCompleted(Me, New GetRoleCollectionFromUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetRoleCollection", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetRoleCollection(ByVal roleNamesXml As XmlNode) As XmlNode
            ' roleNamesXml is sent as an XML element, following the same pattern as
            ' GetGroupCollection and GetUserCollection.
            Dim results() As Object = Me.Invoke(Decompressor.GetRoleCollectionMethodName(), New Object() {roleNamesXml})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetRoleCollection(ByVal roleNamesXml As XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke(Decompressor.GetRoleCollectionMethodName(), New Object() {roleNamesXml}, callback, asyncState)
        End Function

        Public Function EndGetRoleCollection(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetRoleCollectionAsync(ByVal roleNamesXml As XmlNode)
            Me.GetRoleCollectionAsync(roleNamesXml, Nothing)
        End Sub

        Public Overloads Sub GetRoleCollectionAsync(ByVal roleNamesXml As XmlNode, ByVal userState As Object)
            If (Me.GetRoleCollectionOperationCompleted Is Nothing) Then
                Me.GetRoleCollectionOperationCompleted = AddressOf Me.OnGetRoleCollectionOperationCompleted
            End If
            ' The node is held by the pending call until the request is written.
            Me.InvokeAsync(Decompressor.GetRoleCollectionMethodName(), New Object() {roleNamesXml}, Me.GetRoleCollectionOperationCompleted, userState)
        End Sub

        Private Sub OnGetRoleCollectionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRoleCollectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent GetRoleCollectionCompleted(Me, New GetRoleCollectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetRoleInfo", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetRoleInfo(ByVal roleName As String) As XmlNode
            ' roleName in position 0. The role details come back as an XmlNode.
            Dim results() As Object = Me.Invoke(Decompressor.GetRoleInfoMethodName(), New Object() {roleName})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetRoleInfo(ByVal roleName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke(Decompressor.GetRoleInfoMethodName(), New Object() {roleName}, callback, asyncState)
        End Function

        Public Function EndGetRoleInfo(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetRoleInfoAsync(ByVal roleName As String)
            Me.GetRoleInfoAsync(roleName, Nothing)
        End Sub

        Public Overloads Sub GetRoleInfoAsync(ByVal roleName As String, ByVal userState As Object)
            If (Me.GetRoleInfoOperationCompleted Is Nothing) Then
                Me.GetRoleInfoOperationCompleted = AddressOf Me.OnGetRoleInfoOperationCompleted
            End If
            ' Errors such as an unknown role arrive as Error in GetRoleInfoCompleted.
            Me.InvokeAsync(Decompressor.GetRoleInfoMethodName(), New Object() {roleName}, Me.GetRoleInfoOperationCompleted, userState)
        End Sub

        Private Sub OnGetRoleInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRoleInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent GetRoleInfoCompleted(Me, New GetRoleInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' permissionMask is an Integer here and is serialized as a 32-bit signed value.
        ''' </summary>
        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/AddRole", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub AddRole(ByVal roleName As String, ByVal description As String, ByVal permissionMask As Integer)
            ' Three elements: roleName, description and permissionMask, with the Integer boxed
            ' into the Object array. Example: 2147483647 is the largest mask this method can
            ' carry, and 2147483648 needs AddRoleDef's ULong. A negative Integer is allowed here,
            ' which AddRoleDef cannot express.
            Me.Invoke(Decompressor.AddRoleMethodName(), New Object() {roleName, description, permissionMask})
        End Sub

        Public Function BeginAddRole(ByVal roleName As String, ByVal description As String, ByVal permissionMask As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The Integer is boxed when the array is built, so a later change to the caller's
            ' variable does not reach the request.
            Return Me.BeginInvoke(Decompressor.AddRoleMethodName(), New Object() {roleName, description, permissionMask}, callback, asyncState)
        End Function

        Public Sub EndAddRole(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub AddRoleAsync(ByVal roleName As String, ByVal description As String, ByVal permissionMask As Integer)
            Me.AddRoleAsync(roleName, description, permissionMask, Nothing)
        End Sub

        Public Overloads Sub AddRoleAsync(ByVal roleName As String, ByVal description As String, ByVal permissionMask As Integer, ByVal userState As Object)
            If (Me.AddRoleOperationCompleted Is Nothing) Then
                Me.AddRoleOperationCompleted = AddressOf Me.OnAddRoleOperationCompleted
            End If
            ' Same three-element array. Whether AddRoleCompleted or AddRoleDefCompleted is raised
            ' depends only on which method was called.
            Me.InvokeAsync(Decompressor.AddRoleMethodName(), New Object() {roleName, description, permissionMask}, Me.AddRoleOperationCompleted, userState)
        End Sub

        Private Sub OnAddRoleOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddRoleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent AddRoleCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Unlike AddRole, permissionMask is a ULong and is serialized as a 64-bit unsigned value.
        ''' The two methods are not interchangeable for masks that do not fit in an Integer.
        ''' </summary>
        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/AddRoleDef", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub AddRoleDef(ByVal roleName As String, ByVal description As String, ByVal permissionMask As ULong)
            ' ULong covers 0 to 18446744073709551615. Converting a larger ULong to Integer for
            ' AddRole overflows, so callers with such masks must use this method.
            Me.Invoke(Decompressor.AddRoleDefMethodName(), New Object() {roleName, description, permissionMask})
        End Sub

        Public Function BeginAddRoleDef(ByVal roleName As String, ByVal description As String, ByVal permissionMask As ULong, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The boxed ULong keeps its type in the array. The serializer writes it according to
            ' this method's signature, not AddRole's.
            Return Me.BeginInvoke(Decompressor.AddRoleDefMethodName(), New Object() {roleName, description, permissionMask}, callback, asyncState)
        End Function

        Public Sub EndAddRoleDef(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub AddRoleDefAsync(ByVal roleName As String, ByVal description As String, ByVal permissionMask As ULong)
            Me.AddRoleDefAsync(roleName, description, permissionMask, Nothing)
        End Sub

        Public Overloads Sub AddRoleDefAsync(ByVal roleName As String, ByVal description As String, ByVal permissionMask As ULong, ByVal userState As Object)
            If (Me.AddRoleDefOperationCompleted Is Nothing) Then
                Me.AddRoleDefOperationCompleted = AddressOf Me.OnAddRoleDefOperationCompleted
            End If
            ' Same three-element layout as AddRole, but with the ULong mask at index 2.
            Me.InvokeAsync(Decompressor.AddRoleDefMethodName(), New Object() {roleName, description, permissionMask}, Me.AddRoleDefOperationCompleted, userState)
        End Sub

        Private Sub OnAddRoleDefOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddRoleDefCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent AddRoleDefCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same old-name then new-name order as UpdateGroupInfo, with a 32-bit Integer mask.
        ''' </summary>
        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/UpdateRoleInfo", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub UpdateRoleInfo(ByVal oldRoleName As String, ByVal roleName As String, ByVal description As String, ByVal permissionMask As Integer)
            ' Four elements: oldRoleName, roleName, description, permissionMask. Passing the same
            ' string twice keeps the role's name while updating the other values.
            Me.Invoke(Decompressor.UpdateRoleInfoMethodName(), New Object() {oldRoleName, roleName, description, permissionMask})
        End Sub

        Public Function BeginUpdateRoleInfo(ByVal oldRoleName As String, ByVal roleName As String, ByVal description As String, ByVal permissionMask As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same four-element order. The Integer mask has the same range limit as in AddRole.
            Return Me.BeginInvoke(Decompressor.UpdateRoleInfoMethodName(), New Object() {oldRoleName, roleName, description, permissionMask}, callback, asyncState)
        End Function

        Public Sub EndUpdateRoleInfo(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub UpdateRoleInfoAsync(ByVal oldRoleName As String, ByVal roleName As String, ByVal description As String, ByVal permissionMask As Integer)
            Me.UpdateRoleInfoAsync(oldRoleName, roleName, description, permissionMask, Nothing)
        End Sub

        Public Overloads Sub UpdateRoleInfoAsync(ByVal oldRoleName As String, ByVal roleName As String, ByVal description As String, ByVal permissionMask As Integer, ByVal userState As Object)
            If (Me.UpdateRoleInfoOperationCompleted Is Nothing) Then
                Me.UpdateRoleInfoOperationCompleted = AddressOf Me.OnUpdateRoleInfoOperationCompleted
            End If
            ' Same array as the synchronous method. UpdateRoleInfoCompleted reports only the
            ' outcome.
            Me.InvokeAsync(Decompressor.UpdateRoleInfoMethodName(), New Object() {oldRoleName, roleName, description, permissionMask}, Me.UpdateRoleInfoOperationCompleted, userState)
        End Sub

        Private Sub OnUpdateRoleInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateRoleInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent UpdateRoleInfoCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same argument order as UpdateRoleInfo, but the mask is a 64-bit ULong, as in AddRoleDef.
        ''' </summary>
        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/UpdateRoleDefInfo", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub UpdateRoleDefInfo(ByVal oldRoleName As String, ByVal roleName As String, ByVal description As String, ByVal permissionMask As ULong)
            ' Four elements in the same order as UpdateRoleInfo. Only the type of the mask at
            ' index 3 differs.
            Me.Invoke(Decompressor.UpdateRoleDefInfoMethodName(), New Object() {oldRoleName, roleName, description, permissionMask})
        End Sub

        Public Function BeginUpdateRoleDefInfo(ByVal oldRoleName As String, ByVal roleName As String, ByVal description As String, ByVal permissionMask As ULong, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The ULong is boxed into the array here, just as in the synchronous call.
            Return Me.BeginInvoke(Decompressor.UpdateRoleDefInfoMethodName(), New Object() {oldRoleName, roleName, description, permissionMask}, callback, asyncState)
        End Function

        Public Sub EndUpdateRoleDefInfo(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub UpdateRoleDefInfoAsync(ByVal oldRoleName As String, ByVal roleName As String, ByVal description As String, ByVal permissionMask As ULong)
            Me.UpdateRoleDefInfoAsync(oldRoleName, roleName, description, permissionMask, Nothing)
        End Sub

        Public Overloads Sub UpdateRoleDefInfoAsync(ByVal oldRoleName As String, ByVal roleName As String, ByVal description As String, ByVal permissionMask As ULong, ByVal userState As Object)
            If (Me.UpdateRoleDefInfoOperationCompleted Is Nothing) Then
                Me.UpdateRoleDefInfoOperationCompleted = AddressOf Me.OnUpdateRoleDefInfoOperationCompleted
            End If
            ' UpdateRoleDefInfoCompleted is a separate event from UpdateRoleInfoCompleted. Attach
            ' to the one that matches the method called.
            Me.InvokeAsync(Decompressor.UpdateRoleDefInfoMethodName(), New Object() {oldRoleName, roleName, description, permissionMask}, Me.UpdateRoleDefInfoOperationCompleted, userState)
        End Sub

        Private Sub OnUpdateRoleDefInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateRoleDefInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent UpdateRoleDefInfoCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/RemoveRole", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Sub RemoveRole(ByVal roleName As String)
            ' roleName is the only argument. Removes the role as a whole, as opposed to
            ' RemoveUserFromRole or RemoveGroupFromRole.
            Me.Invoke(Decompressor.RemoveRoleMethodName(), New Object() {roleName})
        End Sub

        Public Function BeginRemoveRole(ByVal roleName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke(Decompressor.RemoveRoleMethodName(), New Object() {roleName}, callback, asyncState)
        End Function

        Public Sub EndRemoveRole(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub RemoveRoleAsync(ByVal roleName As String)
            Me.RemoveRoleAsync(roleName, Nothing)
        End Sub

        Public Overloads Sub RemoveRoleAsync(ByVal roleName As String, ByVal userState As Object)
            If (Me.RemoveRoleOperationCompleted Is Nothing) Then
                Me.RemoveRoleOperationCompleted = AddressOf Me.OnRemoveRoleOperationCompleted
            End If
            ' Completion is reported through RemoveRoleCompleted with plain
            ' AsyncCompletedEventArgs.
            Me.InvokeAsync(Decompressor.RemoveRoleMethodName(), New Object() {roleName}, Me.RemoveRoleOperationCompleted, userState)
        End Sub

        Private Sub OnRemoveRoleOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveRoleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent RemoveRoleCompleted(Me, New AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The email addresses are passed as an XmlNode and not as a string. The node is sent as
        ''' is, without any client-side validation.
        ''' </summary>
        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetUserLoginFromEmail", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetUserLoginFromEmail(ByVal emailXml As XmlNode) As XmlNode
            ' emailXml in position 0. The returned XmlNode holds the server's answer and is not
            ' read here.
            Dim results() As Object = Me.Invoke(Decompressor.GetUserLoginFromEmailMethodName(), New Object() {emailXml})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetUserLoginFromEmail(ByVal emailXml As XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The node is serialized when the request is written, so keep it unchanged until
            ' EndGetUserLoginFromEmail returns.
            Return Me.BeginInvoke(Decompressor.GetUserLoginFromEmailMethodName(), New Object() {emailXml}, callback, asyncState)
        End Function

        Public Function EndGetUserLoginFromEmail(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetUserLoginFromEmailAsync(ByVal emailXml As XmlNode)
            Me.GetUserLoginFromEmailAsync(emailXml, Nothing)
        End Sub

        Public Overloads Sub GetUserLoginFromEmailAsync(ByVal emailXml As XmlNode, ByVal userState As Object)
            If (Me.GetUserLoginFromEmailOperationCompleted Is Nothing) Then
                Me.GetUserLoginFromEmailOperationCompleted = AddressOf Me.OnGetUserLoginFromEmailOperationCompleted
            End If
            ' Same single-node array as the synchronous method. The reply reaches handlers through
            ' GetUserLoginFromEmailCompletedEventArgs.
            Me.InvokeAsync(Decompressor.GetUserLoginFromEmailMethodName(), New Object() {emailXml}, Me.GetUserLoginFromEmailOperationCompleted, userState)
        End Sub

        Private Sub OnGetUserLoginFromEmailOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserLoginFromEmailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent GetUserLoginFromEmailCompleted(Me, New GetUserLoginFromEmailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetRolesAndPermissionsForCurrentUser", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetRolesAndPermissionsForCurrentUser() As XmlNode
            ' Parameterless. Which user the roles belong to is set by the credentials on this
            ' proxy, so the UseDefaultCredentials rules above decide whose roles are returned.
            Dim results() As Object = Me.Invoke(Decompressor.GetRolesAndPermissionsForCurrentUserMethodName(), New Object(-1) {})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetRolesAndPermissionsForCurrentUser(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Runs under the same credentials as the synchronous call. Changing Credentials or
            ' UseDefaultCredentials before BeginInvoke changes the identity used.
            Return Me.BeginInvoke(Decompressor.GetRolesAndPermissionsForCurrentUserMethodName(), New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndGetRolesAndPermissionsForCurrentUser(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetRolesAndPermissionsForCurrentUserAsync()
            Me.GetRolesAndPermissionsForCurrentUserAsync(Nothing)
        End Sub

        Public Overloads Sub GetRolesAndPermissionsForCurrentUserAsync(ByVal userState As Object)
            If (Me.GetRolesAndPermissionsForCurrentUserOperationCompleted Is Nothing) Then
                Me.GetRolesAndPermissionsForCurrentUserOperationCompleted = AddressOf Me.OnGetRolesAndPermissionsForCurrentUserOperationCompleted
            End If
            ' The credentials in force when GetRolesAndPermissionsForCurrentUserAsync is called
            ' are the ones that apply. Changing them afterwards should not be relied on for a call
            ' already started.
            Me.InvokeAsync(Decompressor.GetRolesAndPermissionsForCurrentUserMethodName(), New Object(-1) {}, Me.GetRolesAndPermissionsForCurrentUserOperationCompleted, userState)
        End Sub

        Private Sub OnGetRolesAndPermissionsForCurrentUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRolesAndPermissionsForCurrentUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent GetRolesAndPermissionsForCurrentUserCompleted(Me, New GetRolesAndPermissionsForCurrentUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <SoapDocumentMethod("http://schemas.microsoft.com/sharepoint/soap/directory/GetRolesAndPermissionsForSite", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/directory/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetRolesAndPermissionsForSite() As XmlNode
            ' Parameterless, like the current-user variant, but a different action string.
            Dim results() As Object = Me.Invoke(Decompressor.GetRolesAndPermissionsForSiteMethodName(), New Object(-1) {})
            Return CType(results(0), XmlNode)
        End Function

        Public Function BeginGetRolesAndPermissionsForSite(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Empty argument array. The action and wrapper element alone make up the request body.
            Return Me.BeginInvoke(Decompressor.GetRolesAndPermissionsForSiteMethodName(), New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndGetRolesAndPermissionsForSite(ByVal asyncResult As System.IAsyncResult) As XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), XmlNode)
        End Function

        Public Overloads Sub GetRolesAndPermissionsForSiteAsync()
            Me.GetRolesAndPermissionsForSiteAsync(Nothing)
        End Sub

        Public Overloads Sub GetRolesAndPermissionsForSiteAsync(ByVal userState As Object)
            If (Me.GetRolesAndPermissionsForSiteOperationCompleted Is Nothing) Then
                Me.GetRolesAndPermissionsForSiteOperationCompleted = AddressOf Me.OnGetRolesAndPermissionsForSiteOperationCompleted
            End If
            ' Last Async method in this class. It follows the same create-once delegate pattern as
            ' all the others.
            Me.InvokeAsync(Decompressor.GetRolesAndPermissionsForSiteMethodName(), New Object(-1) {}, Me.GetRolesAndPermissionsForSiteOperationCompleted, userState)
        End Sub

        Private Sub OnGetRolesAndPermissionsForSiteOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRolesAndPermissionsForSiteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
                RaiseEvent GetRolesAndPermissionsForSiteCompleted(Me, New GetRolesAndPermissionsForSiteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Cancellation is keyed on the userState object given to the matching Async call. A
        ''' cancelled call still raises its Completed event, with Cancelled set to True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Only forwards to the base. Calling CancelAsync through a base-class reference
            ' behaves the same, because this adds nothing.
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' True only when the URL has a port of 1024 or higher and its host equals, ignoring case,
        ''' the name returned by Decompressor.LocalHostName(). For example, a host that matches with
        ''' port 8080 gives True. The same host with no port in an http URL uses port 80 and gives
        ''' False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal serviceUrl As String) As Boolean
            ' Nothing returns False without attempting to parse.
            If ((serviceUrl Is Nothing) OrElse (serviceUrl Is String.Empty)) Then
                Return False
            End If
            ' The System.Uri constructor throws UriFormatException for a relative or malformed
            ' string. Callers of this method, including the constructor and the Url setter, get
            ' that exception.
            Dim wsUri As System.Uri = New System.Uri(serviceUrl)
            ' Port is the effective port, so a URL without an explicit port reports its scheme
            ' default: 80 for http and 443 for https. Both are below 1024 and never match.
            If ((wsUri.Port >= 1024) AndAlso (String.Compare(wsUri.Host, Decompressor.LocalHostName(), System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Example: a URL whose host matches LocalHostName() apart from letter case, with
                ' port 8080, returns True here, because the comparison ignores case and 8080 is at
                ' least 1024.
                Return True
            End If
            ' Reached when the port is below 1024 or the host differs. For example, an https URL
            ' to the matching host with no explicit port uses port 443 and returns False.
            Return False
        End Function
    End Class

End Namespace
