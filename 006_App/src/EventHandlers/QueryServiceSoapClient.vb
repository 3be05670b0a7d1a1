Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace EventHandlers

    ''' <summary>
    ''' Client for the enterprise search service (search.asmx). Only the operations this library calls are here: Status (as
    ''' GetStatus), GetSearchMetadata, and the event-based Query.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="QueryServiceSoap", [Namespace]:="urn:Microsoft.Search")>  _
    Public Class QueryServiceSoapClient
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for QueryAsync; it is created on the first asynchronous call and
        ''' reused by every later one.
        ''' </summary>
        Private QueryOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while the constructor's implicit choice of default credentials for a local
        ''' address still stands; while False, moving ServiceUrl from a local address to a non-local
        ''' one turns default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Starts from the service address in the application settings and switches default
        ''' credentials on only when IsLocalFileSystemWebService counts that address as local.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.ServiceUrl = Global.My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_EnterpriseSearchManagement_QueryService
            If (Me.IsLocalFileSystemWebService(Me.ServiceUrl) = true) Then
                Me.DefaultCredentialsEnabled = true
                ' Must follow the assignment above, because the DefaultCredentialsEnabled setter
                ' marks the choice as explicit; resetting the flag lets a later move to a remote
                ' ServiceUrl still clear the credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Starting from a non-local address leaves the flag True for the life of the
                ' object, so the ServiceUrl setter never changes credentials for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Wraps the base Url. Example: the client starts at a localhost address on port 8080 with
        ''' default credentials on, and setting a remote address then turns them off, unless
        ''' DefaultCredentialsEnabled was written in between.
        ''' </summary>
        Public Property ServiceUrl() As String
            Get
                Return Me.Url
            End Get
            Set
                ' All three must hold: the current address is local, the caller never set
                ' credentials explicitly, and the new address is not local. Both the old and the
                ' new values are parsed as URIs.
                If (((Me.IsLocalFileSystemWebService(Me.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Assigns the base property directly, so the flag stays False and a later move
                    ' back to a local address does not switch the credentials on again.
                    Me.UseDefaultCredentials = false
                End If
                Me.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Writing this property, even with its current value, counts as the caller's choice and
        ''' stops ServiceUrl from clearing default credentials.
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
        ''' Raised when a QueryAsync call ends in success, failure or cancellation, provided a
        ''' handler is attached.
        ''' </summary>
        Public Event QueryCompleted As QueryCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:Microsoft.Search/Query", RequestNamespace:="urn:Microsoft.Search", ResponseNamespace:="urn:Microsoft.Search", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Query(ByVal queryXml As String) As String
            ' Invoke reads the SOAP settings of the method whose name matches this string, so the
            ' string must stay equal to this method's name; the query text is the only element of
            ' the wrapped request.
            Dim results() As Object = Me.Invoke("Query", New Object() {queryXml})
            ' results(0) holds the reply's return value; a SOAP fault is thrown by Invoke as a
            ' SoapException before this cast is reached.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub QueryAsync(ByVal queryXml As String)
            ' Uses Nothing as the user state, so the completed event reports UserState as Nothing.
            Me.QueryAsync(queryXml, Nothing)
        End Sub
        
        Public Overloads Sub QueryAsync(ByVal queryXml As String, ByVal userState As Object)
            ' The delegate is built once and kept in the field, so all calls share the same
            ' callback.
            If (Me.QueryOperationCompleted Is Nothing) Then
                Me.QueryOperationCompleted = AddressOf Me.OnQueryOperationCompleted
            End If
            ' Returns at once; OnQueryOperationCompleted runs when the reply, an error or a
            ' cancellation arrives.
            Me.InvokeAsync("Query", New Object() {queryXml}, Me.QueryOperationCompleted, userState)
        End Sub
        
        Private Sub OnQueryOperationCompleted(ByVal arg As Object)
            ' QueryCompletedEvent is the event's hidden backing field; it is Nothing when no
            ' handler is attached, and the reply is then dropped.
            If (Not (Me.QueryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw results travel together with Error and Cancelled; reading Result in a
                ' handler throws when either of them is set.
                RaiseEvent QueryCompleted(Me, New QueryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The service operation is Status; it answers with a status text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:Microsoft.Search/Status", RequestElementName:="Status", RequestNamespace:="urn:Microsoft.Search", ResponseElementName:="StatusResponse", ResponseNamespace:="urn:Microsoft.Search", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetStatus() As <System.Xml.Serialization.XmlElementAttribute("StatusResult")> String
            ' The name passed to Invoke must be this method's own name, GetStatus, not the wire
            ' name; New Object(-1) {} is an empty argument list.
            Dim results() As Object = Me.Invoke("GetStatus", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:Microsoft.Search/GetSearchMetadata", RequestNamespace:="urn:Microsoft.Search", ResponseNamespace:="urn:Microsoft.Search", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSearchMetadata() As System.Data.DataSet
            ' The reply is deserialized into a DataSet; the request carries only the wrapper
            ' element because there are no arguments.
            Dim results() As Object = Me.Invoke("GetSearchMetadata", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Cancels the pending QueryAsync call that was started with this userState; its completed
        ''' event then reports Cancelled.
        ''' </summary>
        Public Sub CancelPendingCalls(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats an address as local only when its host is localhost, in any letter case, and its
        ''' port is 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws for a relative or malformed address, and neither the
            ' constructor nor the ServiceUrl setter catches it.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: localhost on port 8080 gives True; localhost on the default http port 80
            ' gives False; another host on port 8080 also gives False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Handlers receive the client as sender; check e.Error and e.Cancelled before reading
    ''' e.Result, which throws in those cases.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub QueryCompletedEventHandler(ByVal sender As Object, ByVal e As QueryCompletedEventArgs)
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class QueryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw reply values from InvokeAsync; Result reads only the first of them.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws a TargetInvocationException wrapping Error if the call failed, or an
                ' InvalidOperationException if it was cancelled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Arguments of the ProgressEventHandler delegate declared beside this class.
    ''' </summary>
    Public Class ProgressEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Carries only the error, the cancel flag and the user state; there is no Result, so a
        ''' handler learns of success only because Error is Nothing and Cancelled is False.
        ''' </summary>
        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class
    
    ''' <summary>
    ''' Arguments of the RequestEventHandler delegate declared beside this class.
    ''' </summary>
    Public Class RequestEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same three values as the base class; being Friend, it can be built only inside this
        ''' assembly.
        ''' </summary>
        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class
    
    ''' <summary>
    ''' Arguments of the ResultEventHandler delegate declared beside this class.
    ''' </summary>
    Public Class ResultEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds no reply data, only the outcome of the operation and the caller's user state.
        ''' </summary>
        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class
    
    ''' <summary>
    ''' Arguments of the ItemEventHandler delegate declared beside this class.
    ''' </summary>
    Public Class ItemEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The exception, if any, is exposed through the base Error property.
        ''' </summary>
        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class
    
    ''' <summary>
    ''' Arguments of the StatusEventHandler delegate declared beside this class.
    ''' </summary>
    Public Class StatusEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Cancelled and UserState come straight from the base class.
        ''' </summary>
        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class
    
    ''' <summary>
    ''' Arguments of the ValueEventHandler delegate declared beside this class.
    ''' </summary>
    Public Class ValueEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Like its siblings, it adds nothing to AsyncCompletedEventArgs beyond a Friend
        ''' constructor.
        ''' </summary>
        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class
End Namespace
