' Sends SOAP requests that resolve or search user and group principals, and maps the replies into
' PrincipalInfo arrays. The People client offers each operation in three forms: a blocking call, a
' Begin/End pair, and an Async method whose completion raises an event carrying a
' CompletedEventArgs. The constructor reads the endpoint URL from application settings. If that
' URL points to localhost on a high port, the constructor turns on default credentials. The
' shadowed Url and UseDefaultCredentials properties share a flag recording whether credentials
' were chosen by the caller, so that switching to a remote URL undoes only the automatic choice.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Pelvera.Office.SharePoint.Remoting.PeopleManagement
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="PeopleSoap", [Namespace]:="http://schemas.microsoft.com/sharepoint/soap/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class People
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback handed to InvokeAsync for ResolvePrincipals. It is created on the first
        ''' asynchronous call and reused for later calls.
        ''' </summary>
        Private ResolvePrincipalsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for SearchPrincipals, created lazily in the same way.
        ''' </summary>
        Private SearchPrincipalsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once credentials were set by a caller, or when the startup URL was not local. While
        ''' it is False, the Url setter may switch default credentials back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor runs before the URL is assigned.
            MyBase.New
            ' This assignment goes through the shadowed Url setter below, while the flag still
            ' holds its default value of False.
            Me.Url = Global.My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_PeopleManagement_People
            ' For a local endpoint, default credentials are enabled automatically and the flag
            ' stays False so the choice can be reverted later.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local URL the flag is set True, so later URL changes never touch
                ' credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing endpoints can undo credentials that were enabled
        ''' only because of a local address.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the explicit-set flag stays unchanged.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new URL is stored after the check, because the check must compare against
                ' the old one.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property marks the credential choice as explicit, and the
        ''' Url setter then leaves it alone.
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
        Public Event ResolvePrincipalsCompleted As ResolvePrincipalsCompletedEventHandler
        
        '''<remarks/>
        Public Event SearchPrincipalsCompleted As SearchPrincipalsCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/ResolvePrincipals", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ResolvePrincipals(ByVal principalKeys() As String, ByVal principalType As SPPrincipalType, ByVal addToUserInfoList As Boolean) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> PrincipalInfo()
            ' Invoke builds the request from the method metadata under the given name, with
            ' parameters matched by position. The array order must therefore follow the method
            ' signature.
            Dim results() As Object = Me.Invoke("ResolvePrincipals", New Object() {principalKeys, principalType, addToUserInfoList})
            ' Element 0 of the reply is the operation's return value.
            Return CType(results(0),PrincipalInfo())
        End Function
        
        '''<remarks/>
        Public Function BeginResolvePrincipals(ByVal principalKeys() As String, ByVal principalType As SPPrincipalType, ByVal addToUserInfoList As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the same request without blocking. The result is collected through
            ' EndResolvePrincipals with the returned IAsyncResult.
            Return Me.BeginInvoke("ResolvePrincipals", New Object() {principalKeys, principalType, addToUserInfoList}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndResolvePrincipals(ByVal asyncResult As System.IAsyncResult) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> PrincipalInfo()
            ' Blocks until the call finishes and rethrows any error raised during the call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PrincipalInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub ResolvePrincipalsAsync(ByVal principalKeys() As String, ByVal principalType As SPPrincipalType, ByVal addToUserInfoList As Boolean)
            ' Passes Nothing as userState, so this call cannot be singled out by CancelAsync with
            ' a specific state.
            Me.ResolvePrincipalsAsync(principalKeys, principalType, addToUserInfoList, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ResolvePrincipalsAsync(ByVal principalKeys() As String, ByVal principalType As SPPrincipalType, ByVal addToUserInfoList As Boolean, ByVal userState As Object)
            ' Creates the callback once and reuses it for every later call.
            If (Me.ResolvePrincipalsOperationCompleted Is Nothing) Then
                Me.ResolvePrincipalsOperationCompleted = AddressOf Me.OnResolvePrincipalsOperationCompleted
            End If
            ' The completion callback runs through the base class's asynchronous machinery, and
            ' userState identifies this call for CancelAsync.
            Me.InvokeAsync("ResolvePrincipals", New Object() {principalKeys, principalType, addToUserInfoList}, Me.ResolvePrincipalsOperationCompleted, userState)
        End Sub
        
        Private Sub OnResolvePrincipalsOperationCompleted(ByVal arg As Object)
            ' ResolvePrincipalsCompletedEvent is the hidden delegate field behind the event. It is
            ' Nothing when no handler is attached, and then the event is not raised.
            If (Not (Me.ResolvePrincipalsCompletedEvent) Is Nothing) Then
                ' InvokeAsync passes an InvokeCompletedEventArgs here, carrying the results,
                ' error, cancellation flag and state.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array is wrapped as is, and conversion waits until a handler reads
                ' Result.
                RaiseEvent ResolvePrincipalsCompleted(Me, New ResolvePrincipalsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/SearchPrincipals", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SearchPrincipals(ByVal searchText As String, ByVal maxResults As Integer, ByVal principalType As SPPrincipalType) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> PrincipalInfo()
            ' The parameter order searchText, maxResults, principalType must match the signature
            ' for the positional mapping to hold.
            Dim results() As Object = Me.Invoke("SearchPrincipals", New Object() {searchText, maxResults, principalType})
            ' Same element-0 unpacking as ResolvePrincipals.
            Return CType(results(0),PrincipalInfo())
        End Function
        
        '''<remarks/>
        Public Function BeginSearchPrincipals(ByVal searchText As String, ByVal maxResults As Integer, ByVal principalType As SPPrincipalType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking start; EndSearchPrincipals finishes the call.
            Return Me.BeginInvoke("SearchPrincipals", New Object() {searchText, maxResults, principalType}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSearchPrincipals(ByVal asyncResult As System.IAsyncResult) As <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> PrincipalInfo()
            ' Blocks until completion and surfaces any error from the call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PrincipalInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub SearchPrincipalsAsync(ByVal searchText As String, ByVal maxResults As Integer, ByVal principalType As SPPrincipalType)
            ' Delegates with a Nothing user state.
            Me.SearchPrincipalsAsync(searchText, maxResults, principalType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SearchPrincipalsAsync(ByVal searchText As String, ByVal maxResults As Integer, ByVal principalType As SPPrincipalType, ByVal userState As Object)
            ' The callback is created once per client instance.
            If (Me.SearchPrincipalsOperationCompleted Is Nothing) Then
                Me.SearchPrincipalsOperationCompleted = AddressOf Me.OnSearchPrincipalsOperationCompleted
            End If
            ' Queues the call, and OnSearchPrincipalsOperationCompleted runs when it finishes.
            Me.InvokeAsync("SearchPrincipals", New Object() {searchText, maxResults, principalType}, Me.SearchPrincipalsOperationCompleted, userState)
        End Sub
        
        Private Sub OnSearchPrincipalsOperationCompleted(ByVal arg As Object)
            ' No subscribers means nothing is raised and the results are dropped.
            If (Not (Me.SearchPrincipalsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the raw array, and Result converts it on first read.
                RaiseEvent SearchPrincipalsCompleted(Me, New SearchPrincipalsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending asynchronous call that was started with this userState.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an endpoint counts as local: the host must equal localhost, ignoring
        ''' case, and the port must be 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A URL that is Nothing, or the String.Empty instance, returns False before parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Requires an absolute URI, because the Uri constructor throws UriFormatException for
            ' text it cannot parse.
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
    Public Class PrincipalInfo
        
        ''' <summary>
        ''' Backing fields for the serialized properties below. Each property only reads or writes
        ''' its field, with no validation.
        ''' </summary>
        Private accountNameField As String
        
        ''' <summary>
        ''' An Integer that defaults to 0 when the reply does not supply it.
        ''' </summary>
        Private userInfoIDField As Integer
        
        Private displayNameField As String
        
        Private emailField As String
        
        Private departmentField As String
        
        Private titleField As String
        
        ''' <summary>
        ''' Defaults to False when the reply does not supply it.
        ''' </summary>
        Private isResolvedField As Boolean
        
        ''' <summary>
        ''' The type is recursive: a principal can hold further candidates of the same type.
        ''' </summary>
        Private moreMatchesField() As PrincipalInfo
        
        ''' <summary>
        ''' Uses the same principal type enumeration that the request methods accept.
        ''' </summary>
        Private principalTypeField As SPPrincipalType
        
        '''<remarks/>
        Public Property AccountName() As String
            Get
                Return Me.accountNameField
            End Get
            Set
                Me.accountNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UserInfoID() As Integer
            Get
                Return Me.userInfoIDField
            End Get
            Set
                Me.userInfoIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DisplayName() As String
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Department() As String
            Get
                Return Me.departmentField
            End Get
            Set
                Me.departmentField = value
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
        Public Property IsResolved() As Boolean
            Get
                Return Me.isResolvedField
            End Get
            Set
                Me.isResolvedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property MoreMatches() As PrincipalInfo()
            Get
                Return Me.moreMatchesField
            End Get
            Set
                Me.moreMatchesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrincipalType() As SPPrincipalType
            Get
                Return Me.principalTypeField
            End Get
            Set
                Me.principalTypeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ResolvePrincipalsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is expected to hold a PrincipalInfo array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Called from OnResolvePrincipalsOperationCompleted with the values of
        ''' InvokeCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As PrincipalInfo()
            Get
                ' Throws for a failed or cancelled call before the array is read.
                Me.RaiseExceptionIfNecessary
                ' Converts element 0 to a PrincipalInfo array at run time.
                Return CType(Me.results(0),PrincipalInfo())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchPrincipalsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is expected to hold a PrincipalInfo array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Called from OnSearchPrincipalsOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As PrincipalInfo()
            Get
                ' Throws for a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' Returns the array reference held in element 0.
                Return CType(Me.results(0),PrincipalInfo())
            End Get
        End Property
    End Class
    
End Namespace
