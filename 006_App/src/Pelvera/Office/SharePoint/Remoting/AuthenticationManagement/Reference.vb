' Acts as a SOAP client for an authentication service. Login sends a user name and password and
' returns a LoginResult, and Mode returns an AuthenticationMode; both can run synchronously, as
' Begin/End pairs, or as event-based Async calls. Operation names come from calls into
' App.Resources.Decompressor, and the endpoint comes from application settings. The Url and
' UseDefaultCredentials shadows keep a flag recording whether credentials were chosen by the
' caller, so that moving off a local endpoint turns default credentials off only when the caller
' never set them.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Pelvera.Office.SharePoint.Remoting.AuthenticationManagement
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="AuthenticationSoap", [Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class Authentication
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first LoginAsync call and reused for every later one;
        ''' ModeOperationCompleted follows the same pattern for ModeAsync.
        ''' </summary>
        Private LoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ModeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor itself turned default credentials on; the Url setter may
        ''' switch them off only in that case.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowing Url setter; the base URL is still Nothing here, so the
            ' local check returns False and credentials are left alone.
            Me.Url = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_AuthenticationManagement_Authentication
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must follow the line above, because the shadowing setter has just set the flag
                ' to True; resetting it records that the constructor, not the caller, made the
                ' choice.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Tests the old URL before replacing it. For example, built with a local URL on
                ' port 8080 and then set to a non-local one, the proxy drops default credentials;
                ' if the caller had assigned UseDefaultCredentials meanwhile, they stay as set.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any assignment, even of the current value, marks the choice as explicit and
                ' stops the Url setter from changing it later.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event LoginCompleted As LoginCompletedEventHandler
        
        '''<remarks/>
        Public Event ModeCompleted As ModeCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/Login", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Login(ByVal username As String, ByVal password As String) As LoginResult
            ' Invoke blocks until the reply arrives, and SOAP faults surface as exceptions;
            ' element 0 of the reply is the LoginResult.
            Dim results() As Object = Me.Invoke(Global.App.Resources.Decompressor.LoginOperationName(), New Object() {username, password})
            Return CType(results(0),LoginResult)
        End Function
        
        '''<remarks/>
        Public Function BeginLogin(ByVal username As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Pair each call with EndLogin on the returned IAsyncResult to collect the result or
            ' the exception.
            Return Me.BeginInvoke(Global.App.Resources.Decompressor.LoginOperationName(), New Object() {username, password}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndLogin(ByVal asyncResult As System.IAsyncResult) As LoginResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),LoginResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LoginAsync(ByVal username As String, ByVal password As String)
            Me.LoginAsync(username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LoginAsync(ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' InvokeAsync posts completion through the synchronization context captured when the
            ' call starts.
            If (Me.LoginOperationCompleted Is Nothing) Then
                Me.LoginOperationCompleted = AddressOf Me.OnLoginOperationCompleted
            End If
            Me.InvokeAsync(Global.App.Resources.Decompressor.LoginOperationName(), New Object() {username, password}, Me.LoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoginOperationCompleted(ByVal arg As Object)
            ' LoginCompletedEvent is the hidden field behind the event; while no handler is
            ' attached the outcome, including any error, is dropped.
            If (Not (Me.LoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LoginCompleted(Me, New LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/Mode", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Mode() As AuthenticationMode
            ' New Object(-1) {} is a zero-length argument array, since Mode sends no parameters.
            Dim results() As Object = Me.Invoke(Global.App.Resources.Decompressor.ModeOperationName(), New Object(-1) {})
            Return CType(results(0),AuthenticationMode)
        End Function
        
        '''<remarks/>
        Public Function BeginMode(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke(Global.App.Resources.Decompressor.ModeOperationName(), New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndMode(ByVal asyncResult As System.IAsyncResult) As AuthenticationMode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),AuthenticationMode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ModeAsync()
            Me.ModeAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ModeAsync(ByVal userState As Object)
            If (Me.ModeOperationCompleted Is Nothing) Then
                Me.ModeOperationCompleted = AddressOf Me.OnModeOperationCompleted
            End If
            Me.InvokeAsync(Global.App.Resources.Decompressor.ModeOperationName(), New Object(-1) {}, Me.ModeOperationCompleted, userState)
        End Sub
        
        Private Sub OnModeOperationCompleted(ByVal arg As Object)
            If (Not (Me.ModeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ModeCompleted(Me, New ModeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels a pending call started with the same userState; its handler then sees
            ' Cancelled, and reading Result throws.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL is reported as not local instead of reaching the Uri constructor;
            ' malformed or relative strings still throw UriFormatException below.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both tests must pass: with the host equal to LocalServiceHost() ignoring case, port
            ' 8080 gives True and port 80 gives False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, Global.App.Resources.Decompressor.LocalServiceHost(), System.StringComparison.OrdinalIgnoreCase) = 0)) Then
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
    Public Class LoginResult
        
        Private cookieNameField As String
        
        Private errorCodeField As LoginErrorCode
        
        '''<remarks/>
        Public Property CookieName() As String
            Get
                Return Me.cookieNameField
            End Get
            Set
                Me.cookieNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErrorCode() As LoginErrorCode
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As LoginResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Failure or cancellation is rethrown before this cast; element 0 must be a
                ' LoginResult or Nothing.
                Return CType(Me.results(0),LoginResult)
            End Get
        End Property
    End Class
End Namespace
