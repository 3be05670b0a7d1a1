' Wraps a remote site-data SOAP service as a client proxy. Each service operation appears four
' ways: a blocking method, a Begin/End pair and an event-based Async method, and all of them pass
' the same operation name and argument array to the base SoapHttpClientProtocol. Every reply comes
' back as an object array. Slot 0 holds the return value and later slots hold the ByRef outputs in
' parameter order, so each unpacking method must read indexes in exactly that order. The endpoint
' URL comes from application settings. The constructor, the shadowed Url and UseDefaultCredentials
' properties and one private flag together decide whether default credentials stay switched on
' when the URL points at localhost on a high port.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Pelvera.Office.SharePoint.Remoting.SiteDataManagement
    
    ''' <summary>
    ''' SOAP client for the document/literal binding named SiteDataSoap. DebuggerStepThrough makes
    ''' the debugger step over its members. All network work goes through the inherited Invoke,
    ''' BeginInvoke, EndInvoke and InvokeAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SiteDataSoap", [Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class SiteData
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these SendOrPostCallback fields belongs to one operation and stays Nothing until
        ''' the first Async call for that operation. That call creates the delegate and later calls
        ''' reuse it, so the constructor does not need to set any of them up.
        ''' </summary>
        Private GetSiteAndWebOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSiteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetWebOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListItemsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnumerateFolderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAttachmentsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetURLSegmentsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListCollectionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetContentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSiteUrlOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetChangesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor switched default credentials on by itself for a local
        ''' endpoint. Any assignment through the shadowed UseDefaultCredentials sets it to True.
        ''' While it is True, the Url setter never changes credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Loads the endpoint through the shadowed Url setter, then chooses the credential mode
        ''' from that URL.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigning Me.Url rather than MyBase.Url runs the shadowed setter. The flag is still
            ' False at this point, so the setter's first test on the old base URL decides whether
            ' it inspects the new value at all.
            Me.Url = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_SiteDataManagement_SiteData
            ' Example: a configured localhost address on port 8080 gives True and turns default
            ' credentials on. The same host on port 80, or any other host, takes the Else branch.
            ' A setting that is not an absolute URI makes System.Uri throw here, so construction
            ' fails.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Going through the shadowed setter marks the choice as explicit, so the next line
                ' has to run after it.
                Me.UseDefaultCredentials = true
                ' Resets the flag that the previous line just set to True, marking the choice as
                ' automatic. This lets a later move to a non-local URL undo it. Swapping these two
                ' lines would leave credentials on forever.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting URL counts as an explicit choice, so the Url setter will
                ' not touch credentials for this instance. They stay as the base class left them
                ' unless a caller assigns them.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows, not Overrides: code holding the object as SoapHttpClientProtocol or
        ''' WebClientProtocol reaches the base Url directly and skips the credential check below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Drops default credentials only when all three hold: the current URL is local,
                ' credentials were switched on automatically, and the new URL is not local.
                ' Example: constructed with localhost on port 8080 and then set to a remote host,
                ' credentials go off. Set to localhost on port 9000 instead, they stay on. AndAlso
                ' stops parsing the new value once an earlier test fails.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly so the flag stays False. Going through
                    ' Me.UseDefaultCredentials would mark the choice as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL is replaced only after the checks, because the first test must see
                ' the old value.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed like Url. Any caller assignment, even of the current value, marks credentials
        ''' as explicitly chosen, and later Url changes stop adjusting them.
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
        ''' One Completed event per operation, raised from the matching On...OperationCompleted
        ''' method. VB keeps each event's handler list in a hidden field named after the event plus
        ''' "Event", and those methods test that field before raising.
        ''' </summary>
        Public Event GetSiteAndWebCompleted As GetSiteAndWebCompletedEventHandler
        
        Public Event GetSiteCompleted As GetSiteCompletedEventHandler
        
        Public Event GetWebCompleted As GetWebCompletedEventHandler
        
        Public Event GetListCompleted As GetListCompletedEventHandler
        
        Public Event GetListItemsCompleted As GetListItemsCompletedEventHandler
        
        Public Event EnumerateFolderCompleted As EnumerateFolderCompletedEventHandler
        
        Public Event GetAttachmentsCompleted As GetAttachmentsCompletedEventHandler
        
        Public Event GetURLSegmentsCompleted As GetURLSegmentsCompletedEventHandler
        
        Public Event GetListCollectionCompleted As GetListCollectionCompletedEventHandler
        
        Public Event GetContentCompleted As GetContentCompletedEventHandler
        
        Public Event GetSiteUrlCompleted As GetSiteUrlCompletedEventHandler
        
        Public Event GetChangesCompleted As GetChangesCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call that sends one string as the wrapped request. The reply holds the UInteger
        ''' result in slot 0 and two strings in slots 1 and 2, which are copied into the ByRef
        ''' parameters before returning.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetSiteAndWeb", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSiteAndWeb(ByVal strUrl As String, ByRef strSite As String, ByRef strWeb As String) As UInteger
            ' Invoke throws on transport errors and SOAP faults, so the ByRef outputs are assigned
            ' only after a reply has been received.
            Dim results() As Object = Me.Invoke("GetSiteAndWeb", New Object() {strUrl})
            strSite = CType(results(1),String)
            strWeb = CType(results(2),String)
            ' CType converts the boxed slot at run time. A slot of another type fails here rather
            ' than at compile time.
            Return CType(results(0),UInteger)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking. callback and asyncState go straight to
        ''' BeginInvoke, and the outputs can only be collected by passing the returned IAsyncResult
        ''' to EndGetSiteAndWeb.
        ''' </summary>
        Public Function BeginGetSiteAndWeb(ByVal strUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSiteAndWeb", New Object() {strUrl}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Needs the IAsyncResult from BeginGetSiteAndWeb. EndInvoke waits if the call is still
        ''' running, then the same slot layout as the blocking method is unpacked.
        ''' </summary>
        Public Function EndGetSiteAndWeb(ByVal asyncResult As System.IAsyncResult, ByRef strSite As String, ByRef strWeb As String) As UInteger
            Dim results() As Object = Me.EndInvoke(asyncResult)
            strSite = CType(results(1),String)
            strWeb = CType(results(2),String)
            Return CType(results(0),UInteger)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GetSiteAndWebAsync(ByVal strUrl As String)
            Me.GetSiteAndWebAsync(strUrl, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based start. The completion delegate is created once and stored in its field, then
        ''' InvokeAsync runs the request and posts OnGetSiteAndWebOperationCompleted when it ends.
        ''' </summary>
        Public Overloads Sub GetSiteAndWebAsync(ByVal strUrl As String, ByVal userState As Object)
            If (Me.GetSiteAndWebOperationCompleted Is Nothing) Then
                Me.GetSiteAndWebOperationCompleted = AddressOf Me.OnGetSiteAndWebOperationCompleted
            End If
            ' userState identifies this call to CancelAsync and is handed back in the event
            ' arguments.
            Me.InvokeAsync("GetSiteAndWeb", New Object() {strUrl}, Me.GetSiteAndWebOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion method shared by every GetSiteAndWebAsync call. It repackages Results, Error,
        ''' Cancelled and UserState into the typed event arguments, so a failure reaches subscribers
        ''' through Error rather than as a thrown exception.
        ''' </summary>
        Private Sub OnGetSiteAndWebOperationCompleted(ByVal arg As Object)
            ' With no subscribers the completed result is dropped and no event arguments are
            ' built.
            If (Not (Me.GetSiteAndWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSiteAndWebCompleted(Me, New GetSiteAndWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no request arguments, so it sends the zero-length array New Object(-1) {}. Five
        ''' outputs come from slots 1 to 5 and the result from slot 0. The XmlArrayItem setting
        ''' declares vWebs elements non-nullable to the XML serializer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetSite", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSite(ByRef sSiteMetadata As _sSiteMetadata, <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByRef vWebs() As _sWebWithTime, ByRef strUsers As String, ByRef strGroups As String, ByRef vGroups() As String) As UInteger
            Dim results() As Object = Me.Invoke("GetSite", New Object(-1) {})
            sSiteMetadata = CType(results(1),_sSiteMetadata)
            vWebs = CType(results(2),_sWebWithTime())
            strUsers = CType(results(3),String)
            strGroups = CType(results(4),String)
            vGroups = CType(results(5),String())
            Return CType(results(0),UInteger)
        End Function
        
        ''' <summary>
        ''' Sends the same empty argument array as GetSite. Only callback and state are added.
        ''' </summary>
        Public Function BeginGetSite(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSite", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Lists the outputs in the same order as GetSite because it reads the same slots 1 to 5.
        ''' </summary>
        Public Function EndGetSite(ByVal asyncResult As System.IAsyncResult, ByRef sSiteMetadata As _sSiteMetadata, ByRef vWebs() As _sWebWithTime, ByRef strUsers As String, ByRef strGroups As String, ByRef vGroups() As String) As UInteger
            Dim results() As Object = Me.EndInvoke(asyncResult)
            sSiteMetadata = CType(results(1),_sSiteMetadata)
            vWebs = CType(results(2),_sWebWithTime())
            strUsers = CType(results(3),String)
            strGroups = CType(results(4),String)
            vGroups = CType(results(5),String())
            Return CType(results(0),UInteger)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GetSiteAsync()
            Me.GetSiteAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds OnGetSiteOperationCompleted on first use. Repeated calls reuse the stored
        ''' delegate.
        ''' </summary>
        Public Overloads Sub GetSiteAsync(ByVal userState As Object)
            If (Me.GetSiteOperationCompleted Is Nothing) Then
                Me.GetSiteOperationCompleted = AddressOf Me.OnGetSiteOperationCompleted
            End If
            Me.InvokeAsync("GetSite", New Object(-1) {}, Me.GetSiteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetSiteCompleted only if a handler is attached.
        ''' </summary>
        Private Sub OnGetSiteOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSiteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSiteCompleted(Me, New GetSiteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Seven outputs map to slots 1 to 7 in parameter order. Only position links a slot to a
        ''' parameter, so swapping two ByRef parameters of the same type, such as the two role
        ''' arrays, would silently swap their values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetWeb", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWeb(ByRef sWebMetadata As _sWebMetadata, <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByRef vWebs() As _sWebWithTime, <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByRef vLists() As _sListWithTime, <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByRef vFPUrls() As _sFPUrl, ByRef strRoles As String, ByRef vRolesUsers() As String, ByRef vRolesGroups() As String) As UInteger
            Dim results() As Object = Me.Invoke("GetWeb", New Object(-1) {})
            sWebMetadata = CType(results(1),_sWebMetadata)
            vWebs = CType(results(2),_sWebWithTime())
            vLists = CType(results(3),_sListWithTime())
            vFPUrls = CType(results(4),_sFPUrl())
            strRoles = CType(results(5),String)
            vRolesUsers = CType(results(6),String())
            vRolesGroups = CType(results(7),String())
            Return CType(results(0),UInteger)
        End Function
        
        ''' <summary>
        ''' Sends an empty request, like BeginGetSite.
        ''' </summary>
        Public Function BeginGetWeb(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetWeb", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must read slots 1 to 7 in the same order as GetWeb, or outputs of matching type would be
        ''' exchanged.
        ''' </summary>
        Public Function EndGetWeb(ByVal asyncResult As System.IAsyncResult, ByRef sWebMetadata As _sWebMetadata, ByRef vWebs() As _sWebWithTime, ByRef vLists() As _sListWithTime, ByRef vFPUrls() As _sFPUrl, ByRef strRoles As String, ByRef vRolesUsers() As String, ByRef vRolesGroups() As String) As UInteger
            Dim results() As Object = Me.EndInvoke(asyncResult)
            sWebMetadata = CType(results(1),_sWebMetadata)
            vWebs = CType(results(2),_sWebWithTime())
            vLists = CType(results(3),_sListWithTime())
            vFPUrls = CType(results(4),_sFPUrl())
            strRoles = CType(results(5),String)
            vRolesUsers = CType(results(6),String())
            vRolesGroups = CType(results(7),String())
            Return CType(results(0),UInteger)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GetWebAsync()
            Me.GetWebAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the GetWeb completion delegate once, then queues the empty request.
        ''' </summary>
        Public Overloads Sub GetWebAsync(ByVal userState As Object)
            If (Me.GetWebOperationCompleted Is Nothing) Then
                Me.GetWebOperationCompleted = AddressOf Me.OnGetWebOperationCompleted
            End If
            Me.InvokeAsync("GetWeb", New Object(-1) {}, Me.GetWebOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards results only when GetWebCompleted has subscribers.
        ''' </summary>
        Private Sub OnGetWebOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWebCompleted(Me, New GetWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the list name string. The metadata comes back in slot 1 and the property array in
        ''' slot 2.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetList", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetList(ByVal strListName As String, ByRef sListMetadata As _sListMetadata, <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByRef vProperties() As _sProperty) As UInteger
            Dim results() As Object = Me.Invoke("GetList", New Object() {strListName})
            sListMetadata = CType(results(1),_sListMetadata)
            vProperties = CType(results(2),_sProperty())
            Return CType(results(0),UInteger)
        End Function
        
        ''' <summary>
        ''' Carries the list name as the only request argument.
        ''' </summary>
        Public Function BeginGetList(ByVal strListName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetList", New Object() {strListName}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Reads slots 1 and 2 in the same order as GetList.
        ''' </summary>
        Public Function EndGetList(ByVal asyncResult As System.IAsyncResult, ByRef sListMetadata As _sListMetadata, ByRef vProperties() As _sProperty) As UInteger
            Dim results() As Object = Me.EndInvoke(asyncResult)
            sListMetadata = CType(results(1),_sListMetadata)
            vProperties = CType(results(2),_sProperty())
            Return CType(results(0),UInteger)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GetListAsync(ByVal strListName As String)
            Me.GetListAsync(strListName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds the GetList completion delegate on first use.
        ''' </summary>
        Public Overloads Sub GetListAsync(ByVal strListName As String, ByVal userState As Object)
            If (Me.GetListOperationCompleted Is Nothing) Then
                Me.GetListOperationCompleted = AddressOf Me.OnGetListOperationCompleted
            End If
            Me.InvokeAsync("GetList", New Object() {strListName}, Me.GetListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetListCompleted when someone is listening.
        ''' </summary>
        Private Sub OnGetListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListCompleted(Me, New GetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation here whose result is a plain String with no ByRef outputs. The four
        ''' inputs, including the UInteger row limit, go out in argument-array order, and that order
        ''' has to match the wrapped request element order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetListItems", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListItems(ByVal strListName As String, ByVal strQuery As String, ByVal strViewFields As String, ByVal uRowLimit As UInteger) As String
            Dim results() As Object = Me.Invoke("GetListItems", New Object() {strListName, strQuery, strViewFields, uRowLimit})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes the same four arguments in the same order as the blocking call.
        ''' </summary>
        Public Function BeginGetListItems(ByVal strListName As String, ByVal strQuery As String, ByVal strViewFields As String, ByVal uRowLimit As UInteger, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetListItems", New Object() {strListName, strQuery, strViewFields, uRowLimit}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Only slot 0 is read, because GetListItems has no outputs.
        ''' </summary>
        Public Function EndGetListItems(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GetListItemsAsync(ByVal strListName As String, ByVal strQuery As String, ByVal strViewFields As String, ByVal uRowLimit As UInteger)
            Me.GetListItemsAsync(strListName, strQuery, strViewFields, uRowLimit, Nothing)
        End Sub
        
        ''' <summary>
        ''' Reuses one stored delegate for every GetListItems completion.
        ''' </summary>
        Public Overloads Sub GetListItemsAsync(ByVal strListName As String, ByVal strQuery As String, ByVal strViewFields As String, ByVal uRowLimit As UInteger, ByVal userState As Object)
            If (Me.GetListItemsOperationCompleted Is Nothing) Then
                Me.GetListItemsOperationCompleted = AddressOf Me.OnGetListItemsOperationCompleted
            End If
            Me.InvokeAsync("GetListItems", New Object() {strListName, strQuery, strViewFields, uRowLimit}, Me.GetListItemsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the result string into GetListItemsCompletedEventArgs for subscribers.
        ''' </summary>
        Private Sub OnGetListItemsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListItemsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListItemsCompleted(Me, New GetListItemsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one folder URL and returns the UInteger result. The _sFPUrl array comes from slot
        ''' 1.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/EnumerateFolder", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnumerateFolder(ByVal strFolderUrl As String, <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByRef vUrls() As _sFPUrl) As UInteger
            Dim results() As Object = Me.Invoke("EnumerateFolder", New Object() {strFolderUrl})
            vUrls = CType(results(1),_sFPUrl())
            Return CType(results(0),UInteger)
        End Function
        
        ''' <summary>
        ''' The folder URL is the only request argument.
        ''' </summary>
        Public Function BeginEnumerateFolder(ByVal strFolderUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EnumerateFolder", New Object() {strFolderUrl}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Fills vUrls from slot 1 before returning the slot 0 result.
        ''' </summary>
        Public Function EndEnumerateFolder(ByVal asyncResult As System.IAsyncResult, ByRef vUrls() As _sFPUrl) As UInteger
            Dim results() As Object = Me.EndInvoke(asyncResult)
            vUrls = CType(results(1),_sFPUrl())
            Return CType(results(0),UInteger)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub EnumerateFolderAsync(ByVal strFolderUrl As String)
            Me.EnumerateFolderAsync(strFolderUrl, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the EnumerateFolder completion delegate on first use.
        ''' </summary>
        Public Overloads Sub EnumerateFolderAsync(ByVal strFolderUrl As String, ByVal userState As Object)
            If (Me.EnumerateFolderOperationCompleted Is Nothing) Then
                Me.EnumerateFolderOperationCompleted = AddressOf Me.OnEnumerateFolderOperationCompleted
            End If
            Me.InvokeAsync("EnumerateFolder", New Object() {strFolderUrl}, Me.EnumerateFolderOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises EnumerateFolderCompleted only with subscribers attached.
        ''' </summary>
        Private Sub OnEnumerateFolderOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnumerateFolderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EnumerateFolderCompleted(Me, New EnumerateFolderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends two strings, list name first and item ID second. A string array comes back in slot
        ''' 1.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetAttachments", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAttachments(ByVal strListName As String, ByVal strItemId As String, ByRef vAttachments() As String) As UInteger
            Dim results() As Object = Me.Invoke("GetAttachments", New Object() {strListName, strItemId})
            vAttachments = CType(results(1),String())
            Return CType(results(0),UInteger)
        End Function
        
        ''' <summary>
        ''' Keeps the same two-argument order as the blocking call.
        ''' </summary>
        Public Function BeginGetAttachments(ByVal strListName As String, ByVal strItemId As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAttachments", New Object() {strListName, strItemId}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Reads the string array from slot 1.
        ''' </summary>
        Public Function EndGetAttachments(ByVal asyncResult As System.IAsyncResult, ByRef vAttachments() As String) As UInteger
            Dim results() As Object = Me.EndInvoke(asyncResult)
            vAttachments = CType(results(1),String())
            Return CType(results(0),UInteger)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GetAttachmentsAsync(ByVal strListName As String, ByVal strItemId As String)
            Me.GetAttachmentsAsync(strListName, strItemId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Stores the GetAttachments completion delegate once and reuses it.
        ''' </summary>
        Public Overloads Sub GetAttachmentsAsync(ByVal strListName As String, ByVal strItemId As String, ByVal userState As Object)
            If (Me.GetAttachmentsOperationCompleted Is Nothing) Then
                Me.GetAttachmentsOperationCompleted = AddressOf Me.OnGetAttachmentsOperationCompleted
            End If
            Me.InvokeAsync("GetAttachments", New Object() {strListName, strItemId}, Me.GetAttachmentsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the outcome to GetAttachmentsCompleted subscribers.
        ''' </summary>
        Private Sub OnGetAttachmentsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAttachmentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAttachmentsCompleted(Me, New GetAttachmentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the UInteger-returning operations, slot 0 here is a Boolean. The four ID strings
        ''' fill slots 1 to 4 in parameter order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetURLSegments", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetURLSegments(ByVal strURL As String, ByRef strWebID As String, ByRef strBucketID As String, ByRef strListID As String, ByRef strItemID As String) As Boolean
            Dim results() As Object = Me.Invoke("GetURLSegments", New Object() {strURL})
            strWebID = CType(results(1),String)
            strBucketID = CType(results(2),String)
            strListID = CType(results(3),String)
            strItemID = CType(results(4),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Sends the single URL string.
        ''' </summary>
        Public Function BeginGetURLSegments(ByVal strURL As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetURLSegments", New Object() {strURL}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Unpacks the Boolean and the four strings using the same slot mapping as GetURLSegments.
        ''' </summary>
        Public Function EndGetURLSegments(ByVal asyncResult As System.IAsyncResult, ByRef strWebID As String, ByRef strBucketID As String, ByRef strListID As String, ByRef strItemID As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            strWebID = CType(results(1),String)
            strBucketID = CType(results(2),String)
            strListID = CType(results(3),String)
            strItemID = CType(results(4),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GetURLSegmentsAsync(ByVal strURL As String)
            Me.GetURLSegmentsAsync(strURL, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the GetURLSegments completion delegate once.
        ''' </summary>
        Public Overloads Sub GetURLSegmentsAsync(ByVal strURL As String, ByVal userState As Object)
            If (Me.GetURLSegmentsOperationCompleted Is Nothing) Then
                Me.GetURLSegmentsOperationCompleted = AddressOf Me.OnGetURLSegmentsOperationCompleted
            End If
            Me.InvokeAsync("GetURLSegments", New Object() {strURL}, Me.GetURLSegmentsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetURLSegmentsCompleted if a handler exists.
        ''' </summary>
        Private Sub OnGetURLSegmentsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetURLSegmentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetURLSegmentsCompleted(Me, New GetURLSegmentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments. Slot 1 holds the _sList array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetListCollection", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListCollection(<System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByRef vLists() As _sList) As UInteger
            Dim results() As Object = Me.Invoke("GetListCollection", New Object(-1) {})
            vLists = CType(results(1),_sList())
            Return CType(results(0),UInteger)
        End Function
        
        ''' <summary>
        ''' Sends an empty argument array.
        ''' </summary>
        Public Function BeginGetListCollection(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetListCollection", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Reads the list array from slot 1.
        ''' </summary>
        Public Function EndGetListCollection(ByVal asyncResult As System.IAsyncResult, ByRef vLists() As _sList) As UInteger
            Dim results() As Object = Me.EndInvoke(asyncResult)
            vLists = CType(results(1),_sList())
            Return CType(results(0),UInteger)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GetListCollectionAsync()
            Me.GetListCollectionAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Binds the GetListCollection completion delegate on first use.
        ''' </summary>
        Public Overloads Sub GetListCollectionAsync(ByVal userState As Object)
            If (Me.GetListCollectionOperationCompleted Is Nothing) Then
                Me.GetListCollectionOperationCompleted = AddressOf Me.OnGetListCollectionOperationCompleted
            End If
            Me.InvokeAsync("GetListCollection", New Object(-1) {}, Me.GetListCollectionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetListCollectionCompleted when subscribed.
        ''' </summary>
        Private Sub OnGetListCollectionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListCollectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListCollectionCompleted(Me, New GetListCollectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' lastItemIdOnPage travels both ways. Its incoming value is the seventh request argument,
        ''' and the reply in slot 1 overwrites it, so a variable passed in is updated in place.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetContent", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetContent(ByVal objectType As ObjectType, ByVal objectId As String, ByVal folderUrl As String, ByVal itemId As String, ByVal retrieveChildItems As Boolean, ByVal securityOnly As Boolean, ByRef lastItemIdOnPage As String) As String
            Dim results() As Object = Me.Invoke("GetContent", New Object() {objectType, objectId, folderUrl, itemId, retrieveChildItems, securityOnly, lastItemIdOnPage})
            lastItemIdOnPage = CType(results(1),String)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Takes lastItemIdOnPage ByVal, so the caller's variable is not updated. The new value is
        ''' only recovered through EndGetContent.
        ''' </summary>
        Public Function BeginGetContent(ByVal objectType As ObjectType, ByVal objectId As String, ByVal folderUrl As String, ByVal itemId As String, ByVal retrieveChildItems As Boolean, ByVal securityOnly As Boolean, ByVal lastItemIdOnPage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetContent", New Object() {objectType, objectId, folderUrl, itemId, retrieveChildItems, securityOnly, lastItemIdOnPage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the content string from slot 0 and writes slot 1 into lastItemIdOnPage.
        ''' </summary>
        Public Function EndGetContent(ByVal asyncResult As System.IAsyncResult, ByRef lastItemIdOnPage As String) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            lastItemIdOnPage = CType(results(1),String)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GetContentAsync(ByVal objectType As ObjectType, ByVal objectId As String, ByVal folderUrl As String, ByVal itemId As String, ByVal retrieveChildItems As Boolean, ByVal securityOnly As Boolean, ByVal lastItemIdOnPage As String)
            Me.GetContentAsync(objectType, objectId, folderUrl, itemId, retrieveChildItems, securityOnly, lastItemIdOnPage, Nothing)
        End Sub
        
        ''' <summary>
        ''' The seven arguments are packed in the same order as the blocking GetContent.
        ''' </summary>
        Public Overloads Sub GetContentAsync(ByVal objectType As ObjectType, ByVal objectId As String, ByVal folderUrl As String, ByVal itemId As String, ByVal retrieveChildItems As Boolean, ByVal securityOnly As Boolean, ByVal lastItemIdOnPage As String, ByVal userState As Object)
            If (Me.GetContentOperationCompleted Is Nothing) Then
                Me.GetContentOperationCompleted = AddressOf Me.OnGetContentOperationCompleted
            End If
            Me.InvokeAsync("GetContent", New Object() {objectType, objectId, folderUrl, itemId, retrieveChildItems, securityOnly, lastItemIdOnPage}, Me.GetContentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetContentCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnGetContentOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetContentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetContentCompleted(Me, New GetContentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter named Url hides the class's Url property inside this method. Url here is
        ''' the argument sent to the service, not the endpoint address.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetSiteUrl", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSiteUrl(ByVal Url As String, ByRef siteUrl As String, ByRef siteId As String) As UInteger
            Dim results() As Object = Me.Invoke("GetSiteUrl", New Object() {Url})
            siteUrl = CType(results(1),String)
            siteId = CType(results(2),String)
            Return CType(results(0),UInteger)
        End Function
        
        ''' <summary>
        ''' Sends the Url argument, not the endpoint address.
        ''' </summary>
        Public Function BeginGetSiteUrl(ByVal Url As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSiteUrl", New Object() {Url}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Slot 1 goes to siteUrl and slot 2 to siteId.
        ''' </summary>
        Public Function EndGetSiteUrl(ByVal asyncResult As System.IAsyncResult, ByRef siteUrl As String, ByRef siteId As String) As UInteger
            Dim results() As Object = Me.EndInvoke(asyncResult)
            siteUrl = CType(results(1),String)
            siteId = CType(results(2),String)
            Return CType(results(0),UInteger)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GetSiteUrlAsync(ByVal Url As String)
            Me.GetSiteUrlAsync(Url, Nothing)
        End Sub
        
        ''' <summary>
        ''' Here too, Url is the request argument, and the endpoint comes from the property.
        ''' </summary>
        Public Overloads Sub GetSiteUrlAsync(ByVal Url As String, ByVal userState As Object)
            If (Me.GetSiteUrlOperationCompleted Is Nothing) Then
                Me.GetSiteUrlOperationCompleted = AddressOf Me.OnGetSiteUrlOperationCompleted
            End If
            Me.InvokeAsync("GetSiteUrl", New Object() {Url}, Me.GetSiteUrlOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetSiteUrlCompleted when subscribed.
        ''' </summary>
        Private Sub OnGetSiteUrlOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSiteUrlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSiteUrlCompleted(Me, New GetSiteUrlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' LastChangeId and CurrentChangeId are both sent and both overwritten from slots 1 and 2.
        ''' moreChanges is output only and read from slot 3. Timeout is sent unchanged. The request
        ''' has five arguments while the reply has four slots.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetChanges", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetChanges(ByVal objectType As ObjectType, ByVal contentDatabaseId As String, ByRef LastChangeId As String, ByRef CurrentChangeId As String, ByVal Timeout As Integer, ByRef moreChanges As Boolean) As String
            Dim results() As Object = Me.Invoke("GetChanges", New Object() {objectType, contentDatabaseId, LastChangeId, CurrentChangeId, Timeout})
            LastChangeId = CType(results(1),String)
            CurrentChangeId = CType(results(2),String)
            moreChanges = CType(results(3),Boolean)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Takes both change IDs ByVal. Their updated values are available only from EndGetChanges.
        ''' </summary>
        Public Function BeginGetChanges(ByVal objectType As ObjectType, ByVal contentDatabaseId As String, ByVal LastChangeId As String, ByVal CurrentChangeId As String, ByVal Timeout As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetChanges", New Object() {objectType, contentDatabaseId, LastChangeId, CurrentChangeId, Timeout}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Unpacks slots 1 to 3 in the same order as GetChanges and returns slot 0.
        ''' </summary>
        Public Function EndGetChanges(ByVal asyncResult As System.IAsyncResult, ByRef LastChangeId As String, ByRef CurrentChangeId As String, ByRef moreChanges As Boolean) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            LastChangeId = CType(results(1),String)
            CurrentChangeId = CType(results(2),String)
            moreChanges = CType(results(3),Boolean)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the call with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GetChangesAsync(ByVal objectType As ObjectType, ByVal contentDatabaseId As String, ByVal LastChangeId As String, ByVal CurrentChangeId As String, ByVal Timeout As Integer)
            Me.GetChangesAsync(objectType, contentDatabaseId, LastChangeId, CurrentChangeId, Timeout, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the GetChanges completion delegate once and sends the five arguments.
        ''' </summary>
        Public Overloads Sub GetChangesAsync(ByVal objectType As ObjectType, ByVal contentDatabaseId As String, ByVal LastChangeId As String, ByVal CurrentChangeId As String, ByVal Timeout As Integer, ByVal userState As Object)
            If (Me.GetChangesOperationCompleted Is Nothing) Then
                Me.GetChangesOperationCompleted = AddressOf Me.OnGetChangesOperationCompleted
            End If
            Me.InvokeAsync("GetChanges", New Object() {objectType, contentDatabaseId, LastChangeId, CurrentChangeId, Timeout}, Me.GetChangesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetChangesCompleted if anyone is listening.
        ''' </summary>
        Private Sub OnGetChangesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetChangesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetChangesCompleted(Me, New GetChangesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base, which cancels the pending Async call started with the same
        ''' userState. That call's Completed event then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats a URL as local only when its host equals localhost, compared without regard to
        ''' case, and its port is 1024 or above. Nothing or empty input returns False before any
        ''' parsing.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri requires an absolute URI and throws otherwise, so a relative or malformed
            ' URL fails in the constructor or the Url setter instead of returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: LOCALHOST on port 8080 gives True. localhost on port 80 gives False, and so
            ' does port 8080 on any other host name, a numeric loopback address included, because
            ' only the literal host name is compared.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
