' Wraps a remote SOAP Views service so callers can read, list, add, delete and update list views,
' with every request and response carried as XML nodes over HTTP. Each remote operation comes in
' four forms: a blocking call through Invoke, a Begin/End pair through BeginInvoke and EndInvoke,
' and two ...Async overloads through InvokeAsync that report back by a matching ...Completed
' event. The async path uses one cached SendOrPostCallback field per operation, which routes the
' base class's completion into a private handler that builds that event's arguments. The endpoint
' comes from application settings. The Url and UseDefaultCredentials properties share one flag
' that decides whether default credentials, switched on automatically for a localhost endpoint,
' are dropped when the Url later moves elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml
Imports System.Xml.Serialization

Namespace Pelvera.Office.SharePoint.Remoting.ViewManagement
    
    ''' <summary>
    ''' WebServiceBinding gives the binding name and XML namespace that the SOAP messages use.
    ''' DebuggerStepThrough makes the debugger step over these members rather than into them.
    ''' </summary>
    <System.Web.Services.WebServiceBindingAttribute(Name:="ViewsSoap", [Namespace]:="http://schemas.microsoft.com/sharepoint/soap/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Views
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One cached delegate per async operation. Each starts as Nothing, is filled on the first
        ''' ...Async call of its operation, and is reused for every later call. InvokeAsync calls it
        ''' when the request finishes and passes an InvokeCompletedEventArgs as its argument.
        ''' </summary>
        Private GetViewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetViewHtmlOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteViewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddViewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetViewCollectionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateViewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateViewHtmlOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Kept apart from the UpdateViewHtml field because each handler raises a different event
        ''' with a different args type.
        ''' </summary>
        Private UpdateViewHtml2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False means default credentials were chosen automatically for a localhost endpoint, so
        ''' the Url setter may still turn them off. True means they were set on purpose, or the
        ''' endpoint was remote at construction. Written by the constructor and the
        ''' UseDefaultCredentials setter, and read only by the Url setter.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Goes through the shadowing Url setter below, not straight to the base property.
            Me.Url = Global.My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_ViewManagement_Views
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the shadowing property also sets the flag to True as a side
                ' effect. That is why the next line has to come after this one, to put the flag
                ' back to False.
                Me.UseDefaultCredentials = true
                ' False marks the credentials as automatic, so a later move to a non-localhost Url
                ' switches them off again.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote endpoint the flag is True from the start, so the Url setter never
                ' changes credentials for this instance, and UseDefaultCredentials keeps whatever
                ' value the base class holds.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that a change of endpoint can undo the automatic credentials set
        ''' by the constructor.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold. The old Url was localhost on port 1024 or above,
                ' credentials are still automatic, and the new Url is not such a local endpoint.
                ' Example: built for localhost on port 8080, then set to a remote host on port 80,
                ' gives True, True, True, so default credentials are cleared. Setting it instead
                ' to localhost on port 9000 fails the third test, and the credentials stay on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False; going through the
                    ' shadowing property would mark the credentials as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The check above reads MyBase.Url before this line replaces it, so it compares
                ' old against new. The new value is stored whether or not credentials changed.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even of the value already held, marks credentials as explicitly chosen
        ''' and freezes them against later Url changes.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base value is written first; a failure here would leave the flag unchanged.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised only on completion of the matching ...Async call; the blocking and Begin/End
        ''' forms never raise these. InvokeAsync posts the completion through the synchronization
        ''' context captured when the call started, so a caller on a UI thread receives the event on
        ''' that thread.
        ''' </summary>
        Public Event GetViewCompleted As GetViewCompletedEventHandler
        
        Public Event GetViewHtmlCompleted As GetViewHtmlCompletedEventHandler
        
        ''' <summary>
        ''' Its handler receives plain AsyncCompletedEventArgs, because DeleteView returns no value.
        ''' </summary>
        Public Event DeleteViewCompleted As DeleteViewCompletedEventHandler
        
        Public Event AddViewCompleted As AddViewCompletedEventHandler
        
        Public Event GetViewCollectionCompleted As GetViewCollectionCompletedEventHandler
        
        Public Event UpdateViewCompleted As UpdateViewCompletedEventHandler
        
        Public Event UpdateViewHtmlCompleted As UpdateViewHtmlCompletedEventHandler
        
        Public Event UpdateViewHtml2Completed As UpdateViewHtml2CompletedEventHandler
        
        ''' <summary>
        ''' Blocks until the response arrives. Invoke finds this method's SOAP attribute by the name
        ''' string, serializes the arguments by position into a wrapped, literal document request,
        ''' and returns the response values as an array whose first item is the return value. SOAP
        ''' faults surface as SoapException and transport failures as WebException.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetView", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetView(ByVal listName As String, ByVal viewName As String) As System.Xml.XmlNode
            ' The string must match this method's name, since Invoke finds the method's metadata
            ' by it. The array order must match the parameter order, because arguments are bound
            ' by position.
            Dim results() As Object = Me.Invoke("GetView", New Object() {listName, viewName})
            ' Index 0 is the deserialized return element; CType passes Nothing through unchanged
            ' and throws InvalidCastException for any other non-XmlNode value.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking. The callback runs when it finishes, and
        ''' asyncState comes back on the returned IAsyncResult. Each call needs a matching
        ''' EndGetView to collect the result.
        ''' </summary>
        Public Function BeginGetView(ByVal listName As String, ByVal viewName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetView", New Object() {listName, viewName}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks if the request is still running, then returns its result or rethrows the error it
        ''' hit, so failures of the Begin call appear here.
        ''' </summary>
        Public Function EndGetView(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState, so the completed event's UserState is Nothing.
        ''' </summary>
        Public Overloads Sub GetViewAsync(ByVal listName As String, ByVal viewName As String)
            Me.GetViewAsync(listName, viewName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once; the outcome arrives only through GetViewCompleted. userState is handed
        ''' back on the event and is also what CancelAsync matches against.
        ''' </summary>
        Public Overloads Sub GetViewAsync(ByVal listName As String, ByVal viewName As String, ByVal userState As Object)
            If (Me.GetViewOperationCompleted Is Nothing) Then
                Me.GetViewOperationCompleted = AddressOf Me.OnGetViewOperationCompleted
            End If
            Me.InvokeAsync("GetView", New Object() {listName, viewName}, Me.GetViewOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs through the cached SendOrPostCallback once InvokeAsync finishes, whether the call
        ''' succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnGetViewOperationCompleted(ByVal arg As Object)
            ' GetViewCompletedEvent is the hidden backing field Visual Basic creates for the
            ' event. With no subscribers, the completion is dropped and no event args are built.
            If (Not (Me.GetViewCompletedEvent) Is Nothing) Then
                ' The cast relies on InvokeAsync passing an InvokeCompletedEventArgs to this
                ' callback; any other type would throw InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array, Error, Cancelled flag and UserState are passed on
                ' unchanged, so a failure is reported through the event rather than thrown on this
                ' thread.
                RaiseEvent GetViewCompleted(Me, New GetViewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request shape as GetView, two strings in and one XmlNode back, but sent under its
        ''' own SOAP action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetViewHtml", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetViewHtml(ByVal listName As String, ByVal viewName As String) As System.Xml.XmlNode
            ' The method name string selects the GetViewHtml metadata; the two arguments keep the
            ' order listName, viewName.
            Dim results() As Object = Me.Invoke("GetViewHtml", New Object() {listName, viewName})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginGetViewHtml(ByVal listName As String, ByVal viewName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetViewHtml", New Object() {listName, viewName}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Rethrows any failure of the request started by BeginGetViewHtml.
        ''' </summary>
        Public Function EndGetViewHtml(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetViewHtmlAsync(ByVal listName As String, ByVal viewName As String)
            Me.GetViewHtmlAsync(listName, viewName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Shares its cached-delegate pattern with GetViewAsync, but uses its own field, so the two
        ''' operations never raise each other's events.
        ''' </summary>
        Public Overloads Sub GetViewHtmlAsync(ByVal listName As String, ByVal viewName As String, ByVal userState As Object)
            If (Me.GetViewHtmlOperationCompleted Is Nothing) Then
                Me.GetViewHtmlOperationCompleted = AddressOf Me.OnGetViewHtmlOperationCompleted
            End If
            Me.InvokeAsync("GetViewHtml", New Object() {listName, viewName}, Me.GetViewHtmlOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetViewHtmlOperationCompleted(ByVal arg As Object)
            ' Skips building event args when GetViewHtmlCompleted has no handlers.
            If (Not (Me.GetViewHtmlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetViewHtmlCompleted(Me, New GetViewHtmlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns nothing. Invoke's result array is discarded, and a failure still arrives as an
        ''' exception from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/DeleteView", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub DeleteView(ByVal listName As String, ByVal viewName As String)
            ' The result array is ignored because the operation declares no return value.
            Me.Invoke("DeleteView", New Object() {listName, viewName})
        End Sub
        
        Public Function BeginDeleteView(ByVal listName As String, ByVal viewName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DeleteView", New Object() {listName, viewName}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Called only to finish the call and surface any error; there is no value to return.
        ''' </summary>
        Public Sub EndDeleteView(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub DeleteViewAsync(ByVal listName As String, ByVal viewName As String)
            Me.DeleteViewAsync(listName, viewName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion goes to DeleteViewCompleted, whose args carry no result.
        ''' </summary>
        Public Overloads Sub DeleteViewAsync(ByVal listName As String, ByVal viewName As String, ByVal userState As Object)
            If (Me.DeleteViewOperationCompleted Is Nothing) Then
                Me.DeleteViewOperationCompleted = AddressOf Me.OnDeleteViewOperationCompleted
            End If
            Me.InvokeAsync("DeleteView", New Object() {listName, viewName}, Me.DeleteViewOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteViewOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteViewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' AsyncCompletedEventArgs is built without Results, because DeleteView has no
                ' return value to forward.
                RaiseEvent DeleteViewCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends seven parameters. viewFields, query and rowLimit go as XML fragments, type as a
        ''' string and makeViewDefault as a Boolean. The response's first element is returned as an
        ''' XmlNode.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/AddView", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddView(ByVal listName As String, ByVal viewName As String, ByVal viewFields As System.Xml.XmlNode, ByVal query As System.Xml.XmlNode, ByVal rowLimit As System.Xml.XmlNode, ByVal type As String, ByVal makeViewDefault As Boolean) As System.Xml.XmlNode
            ' makeViewDefault is boxed into the Object array; the array's order must stay
            ' identical to the parameter list for positional binding.
            Dim results() As Object = Me.Invoke("AddView", New Object() {listName, viewName, viewFields, query, rowLimit, type, makeViewDefault})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Same seven arguments as AddView, in the same order, followed by the callback and state.
        ''' </summary>
        Public Function BeginAddView(ByVal listName As String, ByVal viewName As String, ByVal viewFields As System.Xml.XmlNode, ByVal query As System.Xml.XmlNode, ByVal rowLimit As System.Xml.XmlNode, ByVal type As String, ByVal makeViewDefault As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("AddView", New Object() {listName, viewName, viewFields, query, rowLimit, type, makeViewDefault}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the same XmlNode that the blocking AddView would have returned.
        ''' </summary>
        Public Function EndAddView(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub AddViewAsync(ByVal listName As String, ByVal viewName As String, ByVal viewFields As System.Xml.XmlNode, ByVal query As System.Xml.XmlNode, ByVal rowLimit As System.Xml.XmlNode, ByVal type As String, ByVal makeViewDefault As Boolean)
            Me.AddViewAsync(listName, viewName, viewFields, query, rowLimit, type, makeViewDefault, Nothing)
        End Sub
        
        ''' <summary>
        ''' The same seven-item array as the blocking form goes to InvokeAsync; only the completion
        ''' route differs.
        ''' </summary>
        Public Overloads Sub AddViewAsync(ByVal listName As String, ByVal viewName As String, ByVal viewFields As System.Xml.XmlNode, ByVal query As System.Xml.XmlNode, ByVal rowLimit As System.Xml.XmlNode, ByVal type As String, ByVal makeViewDefault As Boolean, ByVal userState As Object)
            If (Me.AddViewOperationCompleted Is Nothing) Then
                Me.AddViewOperationCompleted = AddressOf Me.OnAddViewOperationCompleted
            End If
            Me.InvokeAsync("AddView", New Object() {listName, viewName, viewFields, query, rowLimit, type, makeViewDefault}, Me.AddViewOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddViewOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddViewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array is handed to AddViewCompletedEventArgs, which is left to pick
                ' out the return value.
                RaiseEvent AddViewCompleted(Me, New AddViewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only the list name, so its argument array has a single item.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetViewCollection", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetViewCollection(ByVal listName As String) As System.Xml.XmlNode
            ' A one-element array still has to be passed, since Invoke expects the arguments as an
            ' array.
            Dim results() As Object = Me.Invoke("GetViewCollection", New Object() {listName})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginGetViewCollection(ByVal listName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetViewCollection", New Object() {listName}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the call begun by BeginGetViewCollection finishes, then casts index 0 just
        ''' as the blocking form does.
        ''' </summary>
        Public Function EndGetViewCollection(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetViewCollectionAsync(ByVal listName As String)
            Me.GetViewCollectionAsync(listName, Nothing)
        End Sub
        
        ''' <summary>
        ''' The cached delegate for this operation is created on the first call and reused by every
        ''' later one.
        ''' </summary>
        Public Overloads Sub GetViewCollectionAsync(ByVal listName As String, ByVal userState As Object)
            If (Me.GetViewCollectionOperationCompleted Is Nothing) Then
                Me.GetViewCollectionOperationCompleted = AddressOf Me.OnGetViewCollectionOperationCompleted
            End If
            Me.InvokeAsync("GetViewCollection", New Object() {listName}, Me.GetViewCollectionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetViewCollectionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetViewCollectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when something subscribed; otherwise the finished collection is
                ' dropped.
                RaiseEvent GetViewCollectionCompleted(Me, New GetViewCollectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends eight parameters: two names, then six XML fragments for properties, query, fields,
        ''' aggregations, formats and row limit. It returns the response's first element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/UpdateView", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateView(ByVal listName As String, ByVal viewName As String, ByVal viewProperties As System.Xml.XmlNode, ByVal query As System.Xml.XmlNode, ByVal viewFields As System.Xml.XmlNode, ByVal aggregations As System.Xml.XmlNode, ByVal formats As System.Xml.XmlNode, ByVal rowLimit As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Note the order: query comes before viewFields here, while AddView sends viewFields
            ' first. Each array mirrors its own method's parameter list.
            Dim results() As Object = Me.Invoke("UpdateView", New Object() {listName, viewName, viewProperties, query, viewFields, aggregations, formats, rowLimit})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginUpdateView(ByVal listName As String, ByVal viewName As String, ByVal viewProperties As System.Xml.XmlNode, ByVal query As System.Xml.XmlNode, ByVal viewFields As System.Xml.XmlNode, ByVal aggregations As System.Xml.XmlNode, ByVal formats As System.Xml.XmlNode, ByVal rowLimit As System.Xml.XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UpdateView", New Object() {listName, viewName, viewProperties, query, viewFields, aggregations, formats, rowLimit}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Same cast as the blocking UpdateView, applied to the completed asynchronous result.
        ''' </summary>
        Public Function EndUpdateView(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub UpdateViewAsync(ByVal listName As String, ByVal viewName As String, ByVal viewProperties As System.Xml.XmlNode, ByVal query As System.Xml.XmlNode, ByVal viewFields As System.Xml.XmlNode, ByVal aggregations As System.Xml.XmlNode, ByVal formats As System.Xml.XmlNode, ByVal rowLimit As System.Xml.XmlNode)
            Me.UpdateViewAsync(listName, viewName, viewProperties, query, viewFields, aggregations, formats, rowLimit, Nothing)
        End Sub
        
        ''' <summary>
        ''' Pass the same eight values in the same order as the blocking form; only the way the
        ''' result is delivered changes.
        ''' </summary>
        Public Overloads Sub UpdateViewAsync(ByVal listName As String, ByVal viewName As String, ByVal viewProperties As System.Xml.XmlNode, ByVal query As System.Xml.XmlNode, ByVal viewFields As System.Xml.XmlNode, ByVal aggregations As System.Xml.XmlNode, ByVal formats As System.Xml.XmlNode, ByVal rowLimit As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.UpdateViewOperationCompleted Is Nothing) Then
                Me.UpdateViewOperationCompleted = AddressOf Me.OnUpdateViewOperationCompleted
            End If
            Me.InvokeAsync("UpdateView", New Object() {listName, viewName, viewProperties, query, viewFields, aggregations, formats, rowLimit}, Me.UpdateViewOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateViewOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateViewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the raw results, error, cancelled flag and user state to
                ' UpdateViewCompletedEventArgs.
                RaiseEvent UpdateViewCompleted(Me, New UpdateViewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Extends UpdateView with six more fragments: toolbar, header, body, footer, empty-view
        ''' and row-limit-exceeded markup. That gives fourteen parameters, all bound by position.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/UpdateViewHtml", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateViewHtml(ByVal listName As String, ByVal viewName As String, ByVal viewProperties As System.Xml.XmlNode, ByVal toolbar As System.Xml.XmlNode, ByVal viewHeader As System.Xml.XmlNode, ByVal viewBody As System.Xml.XmlNode, ByVal viewFooter As System.Xml.XmlNode, ByVal viewEmpty As System.Xml.XmlNode, ByVal rowLimitExceeded As System.Xml.XmlNode, ByVal query As System.Xml.XmlNode, ByVal viewFields As System.Xml.XmlNode, ByVal aggregations As System.Xml.XmlNode, ByVal formats As System.Xml.XmlNode, ByVal rowLimit As System.Xml.XmlNode) As System.Xml.XmlNode
            ' The fourteen array items follow the parameter list exactly. Inserting or reordering
            ' a parameter without changing this array in the same way would send values under the
            ' wrong elements.
            Dim results() As Object = Me.Invoke("UpdateViewHtml", New Object() {listName, viewName, viewProperties, toolbar, viewHeader, viewBody, viewFooter, viewEmpty, rowLimitExceeded, query, viewFields, aggregations, formats, rowLimit})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginUpdateViewHtml(ByVal listName As String, ByVal viewName As String, ByVal viewProperties As System.Xml.XmlNode, ByVal toolbar As System.Xml.XmlNode, ByVal viewHeader As System.Xml.XmlNode, ByVal viewBody As System.Xml.XmlNode, ByVal viewFooter As System.Xml.XmlNode, ByVal viewEmpty As System.Xml.XmlNode, ByVal rowLimitExceeded As System.Xml.XmlNode, ByVal query As System.Xml.XmlNode, ByVal viewFields As System.Xml.XmlNode, ByVal aggregations As System.Xml.XmlNode, ByVal formats As System.Xml.XmlNode, ByVal rowLimit As System.Xml.XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UpdateViewHtml", New Object() {listName, viewName, viewProperties, toolbar, viewHeader, viewBody, viewFooter, viewEmpty, rowLimitExceeded, query, viewFields, aggregations, formats, rowLimit}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes the request started by BeginUpdateViewHtml and returns its first response
        ''' element.
        ''' </summary>
        Public Function EndUpdateViewHtml(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub UpdateViewHtmlAsync(ByVal listName As String, ByVal viewName As String, ByVal viewProperties As System.Xml.XmlNode, ByVal toolbar As System.Xml.XmlNode, ByVal viewHeader As System.Xml.XmlNode, ByVal viewBody As System.Xml.XmlNode, ByVal viewFooter As System.Xml.XmlNode, ByVal viewEmpty As System.Xml.XmlNode, ByVal rowLimitExceeded As System.Xml.XmlNode, ByVal query As System.Xml.XmlNode, ByVal viewFields As System.Xml.XmlNode, ByVal aggregations As System.Xml.XmlNode, ByVal formats As System.Xml.XmlNode, ByVal rowLimit As System.Xml.XmlNode)
            Me.UpdateViewHtmlAsync(listName, viewName, viewProperties, toolbar, viewHeader, viewBody, viewFooter, viewEmpty, rowLimitExceeded, query, viewFields, aggregations, formats, rowLimit, Nothing)
        End Sub
        
        ''' <summary>
        ''' The fourteen-item array passed to InvokeAsync must stay in step with the blocking form's
        ''' array.
        ''' </summary>
        Public Overloads Sub UpdateViewHtmlAsync(ByVal listName As String, ByVal viewName As String, ByVal viewProperties As System.Xml.XmlNode, ByVal toolbar As System.Xml.XmlNode, ByVal viewHeader As System.Xml.XmlNode, ByVal viewBody As System.Xml.XmlNode, ByVal viewFooter As System.Xml.XmlNode, ByVal viewEmpty As System.Xml.XmlNode, ByVal rowLimitExceeded As System.Xml.XmlNode, ByVal query As System.Xml.XmlNode, ByVal viewFields As System.Xml.XmlNode, ByVal aggregations As System.Xml.XmlNode, ByVal formats As System.Xml.XmlNode, ByVal rowLimit As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.UpdateViewHtmlOperationCompleted Is Nothing) Then
                Me.UpdateViewHtmlOperationCompleted = AddressOf Me.OnUpdateViewHtmlOperationCompleted
            End If
            Me.InvokeAsync("UpdateViewHtml", New Object() {listName, viewName, viewProperties, toolbar, viewHeader, viewBody, viewFooter, viewEmpty, rowLimitExceeded, query, viewFields, aggregations, formats, rowLimit}, Me.UpdateViewHtmlOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateViewHtmlOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateViewHtmlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when UpdateViewHtmlCompleted has handlers.
                RaiseEvent UpdateViewHtmlCompleted(Me, New UpdateViewHtmlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same fourteen parameters as UpdateViewHtml plus a final openApplicationExtension string,
        ''' fifteen in all, sent under the UpdateViewHtml2 action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/UpdateViewHtml2", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateViewHtml2(ByVal listName As String, ByVal viewName As String, ByVal viewProperties As System.Xml.XmlNode, ByVal toolbar As System.Xml.XmlNode, ByVal viewHeader As System.Xml.XmlNode, ByVal viewBody As System.Xml.XmlNode, ByVal viewFooter As System.Xml.XmlNode, ByVal viewEmpty As System.Xml.XmlNode, ByVal rowLimitExceeded As System.Xml.XmlNode, ByVal query As System.Xml.XmlNode, ByVal viewFields As System.Xml.XmlNode, ByVal aggregations As System.Xml.XmlNode, ByVal formats As System.Xml.XmlNode, ByVal rowLimit As System.Xml.XmlNode, ByVal openApplicationExtension As String) As System.Xml.XmlNode
            ' openApplicationExtension is the last array item, matching its position as the final
            ' parameter.
            Dim results() As Object = Me.Invoke("UpdateViewHtml2", New Object() {listName, viewName, viewProperties, toolbar, viewHeader, viewBody, viewFooter, viewEmpty, rowLimitExceeded, query, viewFields, aggregations, formats, rowLimit, openApplicationExtension})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginUpdateViewHtml2(ByVal listName As String, ByVal viewName As String, ByVal viewProperties As System.Xml.XmlNode, ByVal toolbar As System.Xml.XmlNode, ByVal viewHeader As System.Xml.XmlNode, ByVal viewBody As System.Xml.XmlNode, ByVal viewFooter As System.Xml.XmlNode, ByVal viewEmpty As System.Xml.XmlNode, ByVal rowLimitExceeded As System.Xml.XmlNode, ByVal query As System.Xml.XmlNode, ByVal viewFields As System.Xml.XmlNode, ByVal aggregations As System.Xml.XmlNode, ByVal formats As System.Xml.XmlNode, ByVal rowLimit As System.Xml.XmlNode, ByVal openApplicationExtension As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UpdateViewHtml2", New Object() {listName, viewName, viewProperties, toolbar, viewHeader, viewBody, viewFooter, viewEmpty, rowLimitExceeded, query, viewFields, aggregations, formats, rowLimit, openApplicationExtension}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns index 0 of the finished call's results as an XmlNode.
        ''' </summary>
        Public Function EndUpdateViewHtml2(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub UpdateViewHtml2Async(ByVal listName As String, ByVal viewName As String, ByVal viewProperties As System.Xml.XmlNode, ByVal toolbar As System.Xml.XmlNode, ByVal viewHeader As System.Xml.XmlNode, ByVal viewBody As System.Xml.XmlNode, ByVal viewFooter As System.Xml.XmlNode, ByVal viewEmpty As System.Xml.XmlNode, ByVal rowLimitExceeded As System.Xml.XmlNode, ByVal query As System.Xml.XmlNode, ByVal viewFields As System.Xml.XmlNode, ByVal aggregations As System.Xml.XmlNode, ByVal formats As System.Xml.XmlNode, ByVal rowLimit As System.Xml.XmlNode, ByVal openApplicationExtension As String)
            Me.UpdateViewHtml2Async(listName, viewName, viewProperties, toolbar, viewHeader, viewBody, viewFooter, viewEmpty, rowLimitExceeded, query, viewFields, aggregations, formats, rowLimit, openApplicationExtension, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses its own cached delegate, separate from UpdateViewHtmlAsync's, so the completion
        ''' goes to UpdateViewHtml2Completed.
        ''' </summary>
        Public Overloads Sub UpdateViewHtml2Async(ByVal listName As String, ByVal viewName As String, ByVal viewProperties As System.Xml.XmlNode, ByVal toolbar As System.Xml.XmlNode, ByVal viewHeader As System.Xml.XmlNode, ByVal viewBody As System.Xml.XmlNode, ByVal viewFooter As System.Xml.XmlNode, ByVal viewEmpty As System.Xml.XmlNode, ByVal rowLimitExceeded As System.Xml.XmlNode, ByVal query As System.Xml.XmlNode, ByVal viewFields As System.Xml.XmlNode, ByVal aggregations As System.Xml.XmlNode, ByVal formats As System.Xml.XmlNode, ByVal rowLimit As System.Xml.XmlNode, ByVal openApplicationExtension As String, ByVal userState As Object)
            If (Me.UpdateViewHtml2OperationCompleted Is Nothing) Then
                Me.UpdateViewHtml2OperationCompleted = AddressOf Me.OnUpdateViewHtml2OperationCompleted
            End If
            Me.InvokeAsync("UpdateViewHtml2", New Object() {listName, viewName, viewProperties, toolbar, viewHeader, viewBody, viewFooter, viewEmpty, rowLimitExceeded, query, viewFields, aggregations, formats, rowLimit, openApplicationExtension}, Me.UpdateViewHtml2OperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateViewHtml2OperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateViewHtml2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds UpdateViewHtml2CompletedEventArgs only when a handler is attached.
                RaiseEvent UpdateViewHtml2Completed(Me, New UpdateViewHtml2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which looks for a pending InvokeAsync call started with this
        ''' same userState. Only the ...Async forms can be cancelled this way.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL counts as a local endpoint. It must be on host localhost, compared
        ''' without regard to case, and on port 1024 or above. Only the constructor and the Url
        ''' setter call it.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Returns False for Nothing before parsing, so a Url that was never set is treated as
            ' non-local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Building a Uri throws UriFormatException for a relative or malformed string, and
            ' that exception passes straight out to the constructor or Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port, or the scheme default when none is given. Example:
            ' localhost with no port on http gives 80, so the result is False. Localhost on port
            ' 8080 gives True. A loopback IP address fails the host comparison and gives False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Any other host, or a port below 1024, ends here as non-local.
            Return false
        End Function
    End Class
    
End Namespace
