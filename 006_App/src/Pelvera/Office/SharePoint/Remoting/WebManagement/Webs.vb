' Client proxy that calls a remote SOAP web service through the SoapHttpClientProtocol base class,
' offering each remote operation in three forms: a blocking method built on Invoke, a Begin/End
' pair built on BeginInvoke and EndInvoke, and an event-based ...Async method built on
' InvokeAsync. In the event-based path, each operation caches a SendOrPostCallback in a private
' field. InvokeAsync calls that callback when the reply arrives, and a private
' On...OperationCompleted method wraps the outcome in event arguments and raises the public
' ...Completed event. The constructor loads the endpoint from application settings. The shadowed
' Url and UseDefaultCredentials properties share the useDefaultCredentialsSetExplicitly flag, so
' default credentials switched on automatically for a localhost endpoint are switched off again
' when Url moves to a non-local endpoint.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml

Namespace Pelvera.Office.SharePoint.Remoting.WebManagement

    ''' <summary>
    ''' The binding attribute supplies the binding name and XML namespace that the base class
    ''' applies to every operation below, and DesignerCategory "code" makes the designer open this
    ''' class as code instead of as a component design surface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WebsSoap", [Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class Webs
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each SendOrPostCallback field holds the completion delegate for one operation's
        ''' event-based form; it starts as Nothing and is filled on the first call to that
        ''' operation's ...Async overload, after which every later call reuses the same delegate
        ''' instead of allocating a new one.
        ''' </summary>
        Private GetWebCollectionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetWebOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListTemplatesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAllSubWebCollectionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private WebUrlFromPageUrlOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetContentTypesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetContentTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateContentTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateContentTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteContentTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateContentTypeXmlDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemoveContentTypeXmlDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetColumnsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateColumnsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCustomizedPageStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RevertFileContentStreamOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RevertAllFileContentStreamsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CustomizeCssOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RevertCssOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetActivatedFeaturesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were switched on automatically by the constructor
        ''' for a local endpoint; in that state the Url setter may switch them off by itself. The
        ''' constructor sets it True for a non-local endpoint, and any assignment through the
        ''' shadowed UseDefaultCredentials setter also sets it True. Nothing in this class sets it
        ''' back to False after construction, so once True the automatic reset is gone for the life
        ''' of the instance.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from the application settings property and picks the starting
        ''' credential mode from it; both assignments below go through the shadowed members of this
        ''' class, not the base ones, so they run the flag logic.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_WebManagement_Webs
            ' The settings value is parsed here: a value for host localhost on port 8080 gives
            ' 8080 >= 1024 and a host match, so default credentials are turned on. A localhost
            ' value with no port written reports port 80 and takes the Else branch, as does
            ' Nothing. A value that is not an absolute URI makes the Uri constructor throw
            ' UriFormatException, so construction fails.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed setter, which sets the flag True, so
                ' the next line has to follow it to record that the choice was automatic; in the
                ' other order the flag would stay True and the Url setter could never undo the
                ' automatic credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting URL counts as an explicit choice, so the Url setter never
                ' touches UseDefaultCredentials for this instance, and the base value stays as it
                ' is unless the caller changes it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property only for references typed as Webs; a Url assignment made
        ''' through a SoapHttpClientProtocol or WebClientProtocol reference goes straight to the
        ''' base property and skips the credential reset below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are switched off only when all three hold: the current URL is local,
                ' the credentials were turned on automatically, and the new URL is not local.
                ' Example: localhost:8080 to a URL on another host clears them, and localhost:8080
                ' to localhost:9090 keeps them. AndAlso evaluates left to right, so value is
                ' parsed only when the first two tests pass; a value that is not an absolute URI
                ' then throws before MyBase.Url changes.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so that the flag stays False; going
                    ' through Me.UseDefaultCredentials would mark the choice as explicit. Nothing
                    ' in this class turns the credentials back on, so moving back to a local URL
                    ' later leaves them off.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base Url is what every later Invoke, BeginInvoke and InvokeAsync call sends
                ' its request to, whether or not the credential branch above ran.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property, even of the value already in place, marks the
        ''' credential choice as explicit, which disables the automatic reset in the Url setter for
        ''' the rest of this instance's life.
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
        
        ''' <summary>
        ''' Each ...Completed event is raised by its private On...OperationCompleted method after
        ''' the matching ...Async call ends, whether it succeeded, failed or was cancelled.
        ''' Subscribers therefore need to look at the Error and Cancelled values carried in the
        ''' arguments before using any result. A handler attached after the reply has already been
        ''' delivered misses that call.
        ''' </summary>
        Public Event GetWebCollectionCompleted As GetWebCollectionCompletedEventHandler
        
        Public Event GetWebCompleted As GetWebCompletedEventHandler
        
        Public Event GetListTemplatesCompleted As GetListTemplatesCompletedEventHandler
        
        Public Event GetAllSubWebCollectionCompleted As GetAllSubWebCollectionCompletedEventHandler
        
        Public Event WebUrlFromPageUrlCompleted As WebUrlFromPageUrlCompletedEventHandler
        
        Public Event GetContentTypesCompleted As GetContentTypesCompletedEventHandler
        
        Public Event GetContentTypeCompleted As GetContentTypeCompletedEventHandler
        
        Public Event CreateContentTypeCompleted As CreateContentTypeCompletedEventHandler
        
        Public Event UpdateContentTypeCompleted As UpdateContentTypeCompletedEventHandler
        
        Public Event DeleteContentTypeCompleted As DeleteContentTypeCompletedEventHandler
        
        Public Event UpdateContentTypeXmlDocumentCompleted As UpdateContentTypeXmlDocumentCompletedEventHandler
        
        Public Event RemoveContentTypeXmlDocumentCompleted As RemoveContentTypeXmlDocumentCompletedEventHandler
        
        Public Event GetColumnsCompleted As GetColumnsCompletedEventHandler
        
        Public Event UpdateColumnsCompleted As UpdateColumnsCompletedEventHandler
        
        Public Event GetCustomizedPageStatusCompleted As GetCustomizedPageStatusCompletedEventHandler
        
        ''' <summary>
        ''' The events of the four operations that return nothing (RevertFileContentStream,
        ''' RevertAllFileContentStreams, CustomizeCss and RevertCss) are raised with plain
        ''' AsyncCompletedEventArgs by their handlers, so they carry no result.
        ''' </summary>
        Public Event RevertFileContentStreamCompleted As RevertFileContentStreamCompletedEventHandler
        
        Public Event RevertAllFileContentStreamsCompleted As RevertAllFileContentStreamsCompletedEventHandler
        
        Public Event CustomizeCssCompleted As CustomizeCssCompletedEventHandler
        
        Public Event RevertCssCompleted As RevertCssCompletedEventHandler
        
        Public Event GetActivatedFeaturesCompleted As GetActivatedFeaturesCompletedEventHandler
        
        ''' <summary>
        ''' The attribute sets the SOAPAction and the request and response namespaces. Literal use
        ''' with Wrapped parameters means the request body is a single element named after the
        ''' operation, with the arguments as its children in parameter order, and the reply is
        ''' unwrapped into the results array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetWebCollection", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWebCollection() As System.Xml.XmlNode
            ' Invoke finds this class's attributed method by the name passed here to read its SOAP
            ' settings, so the string has to stay equal to the method name. New Object(-1) {} is a
            ' zero-length array because the operation takes no arguments. A fault reply is thrown
            ' from Invoke as a SoapException.
            Dim results() As Object = Me.Invoke("GetWebCollection", New Object(-1) {})
            ' results(0) holds the deserialized return value; when it is Nothing, CType passes
            ' Nothing through to the caller instead of throwing.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Starts the same request and returns at once. callback runs when the reply arrives, and
        ''' asyncState comes back as the AsyncState of the returned IAsyncResult. Each call needs
        ''' one matching EndGetWebCollection with that IAsyncResult to collect the result.
        ''' </summary>
        Public Function BeginGetWebCollection(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetWebCollection", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the request behind asyncResult ends, then returns results(0) as the
        ''' blocking form does; any exception from the request, including a SoapException for a
        ''' fault reply, is thrown here rather than from BeginGetWebCollection.
        ''' </summary>
        Public Function EndGetWebCollection(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so several calls started through this overload cannot be
        ''' told apart by UserState in their GetWebCollectionCompleted events.
        ''' </summary>
        Public Overloads Sub GetWebCollectionAsync()
            Me.GetWebCollectionAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Hands the call to InvokeAsync, which sends the request in the background. It later runs
        ''' OnGetWebCollectionOperationCompleted through the synchronization context that
        ''' AsyncOperationManager captured when this method ran, so a call started on a UI thread
        ''' raises its event on that thread.
        ''' </summary>
        Public Overloads Sub GetWebCollectionAsync(ByVal userState As Object)
            ' The Nothing check makes the delegate lazy: only the first call creates it, and later
            ' calls reuse the cached one.
            If (Me.GetWebCollectionOperationCompleted Is Nothing) Then
                Me.GetWebCollectionOperationCompleted = AddressOf Me.OnGetWebCollectionOperationCompleted
            End If
            ' The base class's CancelAsync finds a pending call by this userState, so give each
            ' concurrent call its own object if it may need cancelling.
            Me.InvokeAsync("GetWebCollection", New Object(-1) {}, Me.GetWebCollectionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Skips building the event arguments when nothing is subscribed:
        ''' GetWebCollectionCompletedEvent is the hidden delegate field that Visual Basic creates
        ''' for the event, and it is Nothing while no handler is attached.
        ''' </summary>
        Private Sub OnGetWebCollectionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWebCollectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied unchanged into the typed
                ' arguments; Results is handed over even when Error is set, so the Error check
                ' belongs to the subscriber.
                RaiseEvent GetWebCollectionCompleted(Me, New GetWebCollectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same SOAP settings as the other operations; the method name must stay equal to the
        ''' string passed to Invoke, BeginInvoke and InvokeAsync below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetWeb", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWeb(ByVal webUrl As String) As System.Xml.XmlNode
            ' The argument array is matched by position to GetWeb's parameters, so webUrl must
            ' stay the single element; the value is sent as given, with no check in this class.
            Dim results() As Object = Me.Invoke("GetWeb", New Object() {webUrl})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginGetWeb(ByVal webUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetWeb", New Object() {webUrl}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' A result of another type would fail with InvalidCastException on this line, after the
        ''' request has already finished.
        ''' </summary>
        Public Function EndGetWeb(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetWebAsync(ByVal webUrl As String)
            Me.GetWebAsync(webUrl, Nothing)
        End Sub
        
        ''' <summary>
        ''' GetWeb has its own delegate field and handler, so its completions never raise another
        ''' operation's event, even when several operations are pending with the same userState.
        ''' </summary>
        Public Overloads Sub GetWebAsync(ByVal webUrl As String, ByVal userState As Object)
            If (Me.GetWebOperationCompleted Is Nothing) Then
                Me.GetWebOperationCompleted = AddressOf Me.OnGetWebOperationCompleted
            End If
            Me.InvokeAsync("GetWeb", New Object() {webUrl}, Me.GetWebOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the context captured by GetWebAsync; an exception thrown by a GetWebCompleted
        ''' handler propagates out of this callback into that context rather than back to the code
        ''' that called GetWebAsync.
        ''' </summary>
        Private Sub OnGetWebOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWebCompleted(Me, New GetWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetListTemplates", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListTemplates() As System.Xml.XmlNode
            ' No argument narrows the call, so the reply depends only on the endpoint named by Url
            ' when the call is made; changing Url between calls points the next call at a
            ' different service address.
            Dim results() As Object = Me.Invoke("GetListTemplates", New Object(-1) {})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginGetListTemplates(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The request is built from the current Url and credentials when this method runs, so
            ' changing them afterwards does not affect the call already started.
            Return Me.BeginInvoke("GetListTemplates", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetListTemplates(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetListTemplatesAsync()
            Me.GetListTemplatesAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetListTemplatesAsync(ByVal userState As Object)
            If (Me.GetListTemplatesOperationCompleted Is Nothing) Then
                Me.GetListTemplatesOperationCompleted = AddressOf Me.OnGetListTemplatesOperationCompleted
            End If
            Me.InvokeAsync("GetListTemplates", New Object(-1) {}, Me.GetListTemplatesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListTemplatesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListTemplatesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListTemplatesCompleted(Me, New GetListTemplatesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetAllSubWebCollection", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllSubWebCollection() As System.Xml.XmlNode
            ' The whole reply result comes back as one XmlNode; this class neither reads nor
            ' validates its contents, so callers navigate it themselves.
            Dim results() As Object = Me.Invoke("GetAllSubWebCollection", New Object(-1) {})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginGetAllSubWebCollection(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin and End forms keep no state in this class; the returned IAsyncResult is the
            ' only handle, so losing it leaves no way to collect the result or the exception.
            Return Me.BeginInvoke("GetAllSubWebCollection", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetAllSubWebCollection(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetAllSubWebCollectionAsync()
            Me.GetAllSubWebCollectionAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetAllSubWebCollectionAsync(ByVal userState As Object)
            If (Me.GetAllSubWebCollectionOperationCompleted Is Nothing) Then
                Me.GetAllSubWebCollectionOperationCompleted = AddressOf Me.OnGetAllSubWebCollectionOperationCompleted
            End If
            Me.InvokeAsync("GetAllSubWebCollection", New Object(-1) {}, Me.GetAllSubWebCollectionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllSubWebCollectionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllSubWebCollectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllSubWebCollectionCompleted(Me, New GetAllSubWebCollectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/WebUrlFromPageUrl", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WebUrlFromPageUrl(ByVal pageUrl As String) As String
            ' Unlike the XmlNode operations, the result is read as a String, so results(0) is a
            ' String or Nothing and needs no XML handling by the caller.
            Dim results() As Object = Me.Invoke("WebUrlFromPageUrl", New Object() {pageUrl})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginWebUrlFromPageUrl(ByVal pageUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("WebUrlFromPageUrl", New Object() {pageUrl}, callback, asyncState)
        End Function
        
        Public Function EndWebUrlFromPageUrl(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub WebUrlFromPageUrlAsync(ByVal pageUrl As String)
            Me.WebUrlFromPageUrlAsync(pageUrl, Nothing)
        End Sub
        
        ''' <summary>
        ''' pageUrl travels in the argument array here and in the Begin and blocking forms; keeping
        ''' the three arrays identical keeps the three forms sending the same request.
        ''' </summary>
        Public Overloads Sub WebUrlFromPageUrlAsync(ByVal pageUrl As String, ByVal userState As Object)
            If (Me.WebUrlFromPageUrlOperationCompleted Is Nothing) Then
                Me.WebUrlFromPageUrlOperationCompleted = AddressOf Me.OnWebUrlFromPageUrlOperationCompleted
            End If
            Me.InvokeAsync("WebUrlFromPageUrl", New Object() {pageUrl}, Me.WebUrlFromPageUrlOperationCompleted, userState)
        End Sub
        
        Private Sub OnWebUrlFromPageUrlOperationCompleted(ByVal arg As Object)
            If (Not (Me.WebUrlFromPageUrlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent WebUrlFromPageUrlCompleted(Me, New WebUrlFromPageUrlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetContentTypes", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetContentTypes() As System.Xml.XmlNode
            ' Credentials, timeout and proxy come from this instance's properties at call time;
            ' this method adds nothing to the request on a per-call basis.
            Dim results() As Object = Me.Invoke("GetContentTypes", New Object(-1) {})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginGetContentTypes(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetContentTypes", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetContentTypes(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetContentTypesAsync()
            Me.GetContentTypesAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetContentTypesAsync(ByVal userState As Object)
            If (Me.GetContentTypesOperationCompleted Is Nothing) Then
                Me.GetContentTypesOperationCompleted = AddressOf Me.OnGetContentTypesOperationCompleted
            End If
            Me.InvokeAsync("GetContentTypes", New Object(-1) {}, Me.GetContentTypesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetContentTypesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetContentTypesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetContentTypesCompleted(Me, New GetContentTypesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetContentType", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetContentType(ByVal contentTypeId As String) As System.Xml.XmlNode
            ' contentTypeId is not checked here; any rejection by the service arrives as a
            ' SoapException from Invoke, or from EndGetContentType in the Begin/End form.
            Dim results() As Object = Me.Invoke("GetContentType", New Object() {contentTypeId})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginGetContentType(ByVal contentTypeId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetContentType", New Object() {contentTypeId}, callback, asyncState)
        End Function
        
        Public Function EndGetContentType(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetContentTypeAsync(ByVal contentTypeId As String)
            Me.GetContentTypeAsync(contentTypeId, Nothing)
        End Sub
        
        Public Overloads Sub GetContentTypeAsync(ByVal contentTypeId As String, ByVal userState As Object)
            If (Me.GetContentTypeOperationCompleted Is Nothing) Then
                Me.GetContentTypeOperationCompleted = AddressOf Me.OnGetContentTypeOperationCompleted
            End If
            Me.InvokeAsync("GetContentType", New Object() {contentTypeId}, Me.GetContentTypeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetContentTypeOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetContentTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetContentTypeCompleted(Me, New GetContentTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/CreateContentType", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateContentType(ByVal displayName As String, ByVal parentType As String, ByVal newFields As System.Xml.XmlNode, ByVal contentTypeProperties As System.Xml.XmlNode) As String
            ' The four values go out in the order displayName, parentType, newFields,
            ' contentTypeProperties. The two XmlNode values are written as literal XML inside
            ' their parameter elements, and the reply result is read as a String.
            Dim results() As Object = Me.Invoke("CreateContentType", New Object() {displayName, parentType, newFields, contentTypeProperties})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginCreateContentType(ByVal displayName As String, ByVal parentType As String, ByVal newFields As System.Xml.XmlNode, ByVal contentTypeProperties As System.Xml.XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CreateContentType", New Object() {displayName, parentType, newFields, contentTypeProperties}, callback, asyncState)
        End Function
        
        Public Function EndCreateContentType(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateContentTypeAsync(ByVal displayName As String, ByVal parentType As String, ByVal newFields As System.Xml.XmlNode, ByVal contentTypeProperties As System.Xml.XmlNode)
            Me.CreateContentTypeAsync(displayName, parentType, newFields, contentTypeProperties, Nothing)
        End Sub
        
        Public Overloads Sub CreateContentTypeAsync(ByVal displayName As String, ByVal parentType As String, ByVal newFields As System.Xml.XmlNode, ByVal contentTypeProperties As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.CreateContentTypeOperationCompleted Is Nothing) Then
                Me.CreateContentTypeOperationCompleted = AddressOf Me.OnCreateContentTypeOperationCompleted
            End If
            Me.InvokeAsync("CreateContentType", New Object() {displayName, parentType, newFields, contentTypeProperties}, Me.CreateContentTypeOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateContentTypeOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateContentTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateContentTypeCompleted(Me, New CreateContentTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/UpdateContentType", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateContentType(ByVal contentTypeId As String, ByVal contentTypeProperties As System.Xml.XmlNode, ByVal newFields As System.Xml.XmlNode, ByVal updateFields As System.Xml.XmlNode, ByVal deleteFields As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Five arguments in signature order; the three field nodes are independent and each
            ' may be Nothing, since the proxy sends whatever it is given without combining or
            ' checking them.
            Dim results() As Object = Me.Invoke("UpdateContentType", New Object() {contentTypeId, contentTypeProperties, newFields, updateFields, deleteFields})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginUpdateContentType(ByVal contentTypeId As String, ByVal contentTypeProperties As System.Xml.XmlNode, ByVal newFields As System.Xml.XmlNode, ByVal updateFields As System.Xml.XmlNode, ByVal deleteFields As System.Xml.XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UpdateContentType", New Object() {contentTypeId, contentTypeProperties, newFields, updateFields, deleteFields}, callback, asyncState)
        End Function
        
        Public Function EndUpdateContentType(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub UpdateContentTypeAsync(ByVal contentTypeId As String, ByVal contentTypeProperties As System.Xml.XmlNode, ByVal newFields As System.Xml.XmlNode, ByVal updateFields As System.Xml.XmlNode, ByVal deleteFields As System.Xml.XmlNode)
            Me.UpdateContentTypeAsync(contentTypeId, contentTypeProperties, newFields, updateFields, deleteFields, Nothing)
        End Sub
        
        Public Overloads Sub UpdateContentTypeAsync(ByVal contentTypeId As String, ByVal contentTypeProperties As System.Xml.XmlNode, ByVal newFields As System.Xml.XmlNode, ByVal updateFields As System.Xml.XmlNode, ByVal deleteFields As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.UpdateContentTypeOperationCompleted Is Nothing) Then
                Me.UpdateContentTypeOperationCompleted = AddressOf Me.OnUpdateContentTypeOperationCompleted
            End If
            Me.InvokeAsync("UpdateContentType", New Object() {contentTypeId, contentTypeProperties, newFields, updateFields, deleteFields}, Me.UpdateContentTypeOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateContentTypeOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateContentTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateContentTypeCompleted(Me, New UpdateContentTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/DeleteContentType", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteContentType(ByVal contentTypeId As String) As System.Xml.XmlNode
            ' Unlike the Revert and Css operations, this call hands the reply result back as an
            ' XmlNode, so a caller can inspect what the service returned.
            Dim results() As Object = Me.Invoke("DeleteContentType", New Object() {contentTypeId})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginDeleteContentType(ByVal contentTypeId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DeleteContentType", New Object() {contentTypeId}, callback, asyncState)
        End Function
        
        Public Function EndDeleteContentType(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub DeleteContentTypeAsync(ByVal contentTypeId As String)
            Me.DeleteContentTypeAsync(contentTypeId, Nothing)
        End Sub
        
        Public Overloads Sub DeleteContentTypeAsync(ByVal contentTypeId As String, ByVal userState As Object)
            If (Me.DeleteContentTypeOperationCompleted Is Nothing) Then
                Me.DeleteContentTypeOperationCompleted = AddressOf Me.OnDeleteContentTypeOperationCompleted
            End If
            Me.InvokeAsync("DeleteContentType", New Object() {contentTypeId}, Me.DeleteContentTypeOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteContentTypeOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteContentTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteContentTypeCompleted(Me, New DeleteContentTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/UpdateContentTypeXmlDocument", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateContentTypeXmlDocument(ByVal contentTypeId As String, ByVal newDocument As System.Xml.XmlNode) As System.Xml.XmlNode
            ' newDocument is embedded as literal XML in the request next to contentTypeId; it is
            ' serialized during this call, so changing the node afterwards does not alter a
            ' request already sent.
            Dim results() As Object = Me.Invoke("UpdateContentTypeXmlDocument", New Object() {contentTypeId, newDocument})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginUpdateContentTypeXmlDocument(ByVal contentTypeId As String, ByVal newDocument As System.Xml.XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UpdateContentTypeXmlDocument", New Object() {contentTypeId, newDocument}, callback, asyncState)
        End Function
        
        Public Function EndUpdateContentTypeXmlDocument(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub UpdateContentTypeXmlDocumentAsync(ByVal contentTypeId As String, ByVal newDocument As System.Xml.XmlNode)
            Me.UpdateContentTypeXmlDocumentAsync(contentTypeId, newDocument, Nothing)
        End Sub
        
        Public Overloads Sub UpdateContentTypeXmlDocumentAsync(ByVal contentTypeId As String, ByVal newDocument As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.UpdateContentTypeXmlDocumentOperationCompleted Is Nothing) Then
                Me.UpdateContentTypeXmlDocumentOperationCompleted = AddressOf Me.OnUpdateContentTypeXmlDocumentOperationCompleted
            End If
            Me.InvokeAsync("UpdateContentTypeXmlDocument", New Object() {contentTypeId, newDocument}, Me.UpdateContentTypeXmlDocumentOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateContentTypeXmlDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateContentTypeXmlDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateContentTypeXmlDocumentCompleted(Me, New UpdateContentTypeXmlDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/RemoveContentTypeXmlDocument", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RemoveContentTypeXmlDocument(ByVal contentTypeId As String, ByVal documentUri As String) As System.Xml.XmlNode
            ' Both arguments are strings, sent in the order contentTypeId, documentUri, and the
            ' reply result comes back as an XmlNode.
            Dim results() As Object = Me.Invoke("RemoveContentTypeXmlDocument", New Object() {contentTypeId, documentUri})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginRemoveContentTypeXmlDocument(ByVal contentTypeId As String, ByVal documentUri As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RemoveContentTypeXmlDocument", New Object() {contentTypeId, documentUri}, callback, asyncState)
        End Function
        
        Public Function EndRemoveContentTypeXmlDocument(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub RemoveContentTypeXmlDocumentAsync(ByVal contentTypeId As String, ByVal documentUri As String)
            Me.RemoveContentTypeXmlDocumentAsync(contentTypeId, documentUri, Nothing)
        End Sub
        
        Public Overloads Sub RemoveContentTypeXmlDocumentAsync(ByVal contentTypeId As String, ByVal documentUri As String, ByVal userState As Object)
            If (Me.RemoveContentTypeXmlDocumentOperationCompleted Is Nothing) Then
                Me.RemoveContentTypeXmlDocumentOperationCompleted = AddressOf Me.OnRemoveContentTypeXmlDocumentOperationCompleted
            End If
            Me.InvokeAsync("RemoveContentTypeXmlDocument", New Object() {contentTypeId, documentUri}, Me.RemoveContentTypeXmlDocumentOperationCompleted, userState)
        End Sub
        
        Private Sub OnRemoveContentTypeXmlDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveContentTypeXmlDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RemoveContentTypeXmlDocumentCompleted(Me, New RemoveContentTypeXmlDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetColumns", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetColumns() As System.Xml.XmlNode
            ' Takes no arguments, so the zero-length array is passed in all three forms of this
            ' operation.
            Dim results() As Object = Me.Invoke("GetColumns", New Object(-1) {})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginGetColumns(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetColumns", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetColumns(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetColumnsAsync()
            Me.GetColumnsAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetColumnsAsync(ByVal userState As Object)
            If (Me.GetColumnsOperationCompleted Is Nothing) Then
                Me.GetColumnsOperationCompleted = AddressOf Me.OnGetColumnsOperationCompleted
            End If
            Me.InvokeAsync("GetColumns", New Object(-1) {}, Me.GetColumnsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetColumnsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetColumnsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetColumnsCompleted(Me, New GetColumnsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/UpdateColumns", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateColumns(ByVal newFields As System.Xml.XmlNode, ByVal updateFields As System.Xml.XmlNode, ByVal deleteFields As System.Xml.XmlNode) As System.Xml.XmlNode
            ' The three XmlNode arguments go out in the order newFields, updateFields,
            ' deleteFields to match the parameter list; reordering only one side would put the XML
            ' under the wrong parameter element.
            Dim results() As Object = Me.Invoke("UpdateColumns", New Object() {newFields, updateFields, deleteFields})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginUpdateColumns(ByVal newFields As System.Xml.XmlNode, ByVal updateFields As System.Xml.XmlNode, ByVal deleteFields As System.Xml.XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UpdateColumns", New Object() {newFields, updateFields, deleteFields}, callback, asyncState)
        End Function
        
        Public Function EndUpdateColumns(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub UpdateColumnsAsync(ByVal newFields As System.Xml.XmlNode, ByVal updateFields As System.Xml.XmlNode, ByVal deleteFields As System.Xml.XmlNode)
            Me.UpdateColumnsAsync(newFields, updateFields, deleteFields, Nothing)
        End Sub
        
        Public Overloads Sub UpdateColumnsAsync(ByVal newFields As System.Xml.XmlNode, ByVal updateFields As System.Xml.XmlNode, ByVal deleteFields As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.UpdateColumnsOperationCompleted Is Nothing) Then
                Me.UpdateColumnsOperationCompleted = AddressOf Me.OnUpdateColumnsOperationCompleted
            End If
            Me.InvokeAsync("UpdateColumns", New Object() {newFields, updateFields, deleteFields}, Me.UpdateColumnsOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateColumnsOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateColumnsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateColumnsCompleted(Me, New UpdateColumnsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetCustomizedPageStatus", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomizedPageStatus(ByVal fileUrl As String) As CustomizedPageStatus
            Dim results() As Object = Me.Invoke("GetCustomizedPageStatus", New Object() {fileUrl})
            ' The result is converted to CustomizedPageStatus, the declared return type, so the
            ' serializer reads the reply element into that type rather than into an XmlNode or
            ' String.
            Return CType(results(0),CustomizedPageStatus)
        End Function
        
        Public Function BeginGetCustomizedPageStatus(ByVal fileUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetCustomizedPageStatus", New Object() {fileUrl}, callback, asyncState)
        End Function
        
        Public Function EndGetCustomizedPageStatus(ByVal asyncResult As System.IAsyncResult) As CustomizedPageStatus
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),CustomizedPageStatus)
        End Function
        
        Public Overloads Sub GetCustomizedPageStatusAsync(ByVal fileUrl As String)
            Me.GetCustomizedPageStatusAsync(fileUrl, Nothing)
        End Sub
        
        Public Overloads Sub GetCustomizedPageStatusAsync(ByVal fileUrl As String, ByVal userState As Object)
            If (Me.GetCustomizedPageStatusOperationCompleted Is Nothing) Then
                Me.GetCustomizedPageStatusOperationCompleted = AddressOf Me.OnGetCustomizedPageStatusOperationCompleted
            End If
            Me.InvokeAsync("GetCustomizedPageStatus", New Object() {fileUrl}, Me.GetCustomizedPageStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCustomizedPageStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCustomizedPageStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCustomizedPageStatusCompleted(Me, New GetCustomizedPageStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/RevertFileContentStream", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RevertFileContentStream(ByVal fileUrl As String)
            ' The returned array is ignored because the operation declares no return value; the
            ' call still blocks until the reply arrives, and a fault reply still throws.
            Me.Invoke("RevertFileContentStream", New Object() {fileUrl})
        End Sub
        
        Public Function BeginRevertFileContentStream(ByVal fileUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RevertFileContentStream", New Object() {fileUrl}, callback, asyncState)
        End Function
        
        Public Sub EndRevertFileContentStream(ByVal asyncResult As System.IAsyncResult)
            ' EndInvoke is called only to finish the request and throw any failure; its result
            ' array is discarded.
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub RevertFileContentStreamAsync(ByVal fileUrl As String)
            Me.RevertFileContentStreamAsync(fileUrl, Nothing)
        End Sub
        
        Public Overloads Sub RevertFileContentStreamAsync(ByVal fileUrl As String, ByVal userState As Object)
            If (Me.RevertFileContentStreamOperationCompleted Is Nothing) Then
                Me.RevertFileContentStreamOperationCompleted = AddressOf Me.OnRevertFileContentStreamOperationCompleted
            End If
            Me.InvokeAsync("RevertFileContentStream", New Object() {fileUrl}, Me.RevertFileContentStreamOperationCompleted, userState)
        End Sub
        
        Private Sub OnRevertFileContentStreamOperationCompleted(ByVal arg As Object)
            If (Not (Me.RevertFileContentStreamCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' AsyncCompletedEventArgs is used because there is no result to hand over, so
                ' invokeArgs.Results is not passed on to subscribers.
                RaiseEvent RevertFileContentStreamCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/RevertAllFileContentStreams", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RevertAllFileContentStreams()
            ' No arguments and no result: the call either returns normally or throws, so success
            ' is signalled only by the absence of an exception.
            Me.Invoke("RevertAllFileContentStreams", New Object(-1) {})
        End Sub
        
        Public Function BeginRevertAllFileContentStreams(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RevertAllFileContentStreams", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Sub EndRevertAllFileContentStreams(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub RevertAllFileContentStreamsAsync()
            Me.RevertAllFileContentStreamsAsync(Nothing)
        End Sub
        
        Public Overloads Sub RevertAllFileContentStreamsAsync(ByVal userState As Object)
            If (Me.RevertAllFileContentStreamsOperationCompleted Is Nothing) Then
                Me.RevertAllFileContentStreamsOperationCompleted = AddressOf Me.OnRevertAllFileContentStreamsOperationCompleted
            End If
            Me.InvokeAsync("RevertAllFileContentStreams", New Object(-1) {}, Me.RevertAllFileContentStreamsOperationCompleted, userState)
        End Sub
        
        Private Sub OnRevertAllFileContentStreamsOperationCompleted(ByVal arg As Object)
            If (Not (Me.RevertAllFileContentStreamsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RevertAllFileContentStreamsCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/CustomizeCss", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub CustomizeCss(ByVal cssFile As String)
            Me.Invoke("CustomizeCss", New Object() {cssFile})
        End Sub
        
        Public Function BeginCustomizeCss(ByVal cssFile As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CustomizeCss", New Object() {cssFile}, callback, asyncState)
        End Function
        
        Public Sub EndCustomizeCss(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub CustomizeCssAsync(ByVal cssFile As String)
            Me.CustomizeCssAsync(cssFile, Nothing)
        End Sub
        
        Public Overloads Sub CustomizeCssAsync(ByVal cssFile As String, ByVal userState As Object)
            If (Me.CustomizeCssOperationCompleted Is Nothing) Then
                Me.CustomizeCssOperationCompleted = AddressOf Me.OnCustomizeCssOperationCompleted
            End If
            Me.InvokeAsync("CustomizeCss", New Object() {cssFile}, Me.CustomizeCssOperationCompleted, userState)
        End Sub
        
        Private Sub OnCustomizeCssOperationCompleted(ByVal arg As Object)
            If (Not (Me.CustomizeCssCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CustomizeCssCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/RevertCss", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RevertCss(ByVal cssFile As String)
            ' Takes the same single cssFile argument as CustomizeCss and sends it under its own
            ' action and method name.
            Me.Invoke("RevertCss", New Object() {cssFile})
        End Sub
        
        Public Function BeginRevertCss(ByVal cssFile As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RevertCss", New Object() {cssFile}, callback, asyncState)
        End Function
        
        Public Sub EndRevertCss(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub RevertCssAsync(ByVal cssFile As String)
            Me.RevertCssAsync(cssFile, Nothing)
        End Sub
        
        Public Overloads Sub RevertCssAsync(ByVal cssFile As String, ByVal userState As Object)
            If (Me.RevertCssOperationCompleted Is Nothing) Then
                Me.RevertCssOperationCompleted = AddressOf Me.OnRevertCssOperationCompleted
            End If
            Me.InvokeAsync("RevertCss", New Object() {cssFile}, Me.RevertCssOperationCompleted, userState)
        End Sub
        
        Private Sub OnRevertCssOperationCompleted(ByVal arg As Object)
            If (Not (Me.RevertCssCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RevertCssCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetActivatedFeatures", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetActivatedFeatures() As String
            Dim results() As Object = Me.Invoke("GetActivatedFeatures", New Object(-1) {})
            ' The result is read as a String, so whatever the service returns arrives as one
            ' unparsed string.
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetActivatedFeatures(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetActivatedFeatures", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetActivatedFeatures(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetActivatedFeaturesAsync()
            Me.GetActivatedFeaturesAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetActivatedFeaturesAsync(ByVal userState As Object)
            If (Me.GetActivatedFeaturesOperationCompleted Is Nothing) Then
                Me.GetActivatedFeaturesOperationCompleted = AddressOf Me.OnGetActivatedFeaturesOperationCompleted
            End If
            Me.InvokeAsync("GetActivatedFeatures", New Object(-1) {}, Me.GetActivatedFeaturesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetActivatedFeaturesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetActivatedFeaturesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetActivatedFeaturesCompleted(Me, New GetActivatedFeaturesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending ...Async call started with a
        ''' matching userState, and that call's Completed event then reports Cancelled. Calls
        ''' started through the blocking or Begin/End forms are not tracked by userState.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats a URL as local only when its host is localhost, compared without regard to case,
        ''' and its port is 1024 or above; Nothing or an empty string returns False before any
        ''' parsing.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Parsing needs an absolute URI; a relative or malformed string makes the Uri
            ' constructor throw UriFormatException to the caller.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port or, when none is written, the scheme's default. So a
            ' localhost URL with no port gives 80 for http or 443 for https and returns False,
            ' while LOCALHOST:8080 returns True. A numeric loopback address does not match,
            ' because only the host name is compared.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
