' Wraps a remote SOAP service that verifies a session, reads, creates and updates web definitions,
' updates list settings, and queries or changes role inheritance. It also defines the header and
' detail types those calls carry. SharePointDefinitionService offers each operation three ways: a
' blocking call, a Begin/End pair, and Async overloads whose private completion handler raises a
' matching Completed event. Every form packs its arguments into an object array in parameter order
' and reads the return value from element 0 of the reply. The two header properties are state
' shared by all calls: Verify sends ServiceHeader and takes the reply's header back into it, while
' the other six operations send DefinitionHeader. The constructor and the ServiceUrl setter share
' useDefaultCredentialsSetExplicitly so that default credentials are switched on for a localhost
' endpoint and off again when the URL later moves away from it.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SharePointRemotingResults

    ''' <summary>
    ''' The operation name passed to Invoke, BeginInvoke and InvokeAsync is looked up among this
    ''' class's methods, so the Begin and Async forms use the SOAP action and header attributes of
    ''' the blocking method with that name. Renaming a blocking method without changing those
    ''' strings breaks all three forms.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SPDefinitionServiceSoap", [Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class SharePointDefinitionService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Backing store for ServiceHeader. The base class reads and writes it through the property
        ''' whose name the Verify header attribute gives.
        ''' </summary>
        Private SPServiceHeaderValueField As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.SPServiceHeader

        ''' <summary>
        ''' Created on the first VerifyAsync call and reused afterwards, so every Verify completion
        ''' goes through the same handler. The other OperationCompleted fields below follow the same
        ''' pattern for their own operations.
        ''' </summary>
        Private VerifyOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Backing store for DefinitionHeader. The base class reads it through the property whose
        ''' name the other operations' header attributes give.
        ''' </summary>
        Private SPDefinitionHeaderValueField As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.SPDefinitionHeader

        Private ModifyRoleInheritanceOperationCompleted As System.Threading.SendOrPostCallback

        Private HasUniqueAclOperationCompleted As System.Threading.SendOrPostCallback

        Private CreateWebOperationCompleted As System.Threading.SendOrPostCallback

        Private GetWebDefinitionOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateWebOperationCompleted As System.Threading.SendOrPostCallback

        Private UpdateListOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' True once a caller or the constructor has settled the default-credentials choice. While
        ''' it is False, the ServiceUrl setter may turn default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            ' At this point the base Url has not been set yet, so the ServiceUrl setter's check on
            ' the old URL is False and it only stores the configured value.
            Me.ServiceUrl = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_ROMDefinitionManagement_SPDefinitionService
            ' A localhost URL on port 1024 or above counts as local. Such an endpoint starts with
            ' default credentials on; any other URL leaves them at the base default.
            If (Me.IsLocalFileSystemWebService(Me.ServiceUrl) = true) Then
                Me.DefaultCredentialsEnabled = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting URL is treated as explicitly configured, so later URL
                ' changes never touch UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' The property name is the string given to the SoapHeaderAttribute on Verify. That header
        ''' is InOut, so Verify sends this value and afterwards holds the header from the reply.
        ''' </summary>
        Public Property ServiceHeader() As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.SPServiceHeader
            Get
                Return Me.SPServiceHeaderValueField
            End Get
            Set
                Me.SPServiceHeaderValueField = value
            End Set
        End Property

        ''' <summary>
        ''' The property name is the string given to the SoapHeaderAttribute on the six other
        ''' operations. They use the default direction, so this value is sent with each request and
        ''' is not replaced by the reply.
        ''' </summary>
        Public Property DefinitionHeader() As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.SPDefinitionHeader
            Get
                Return Me.SPDefinitionHeaderValueField
            End Get
            Set
                Me.SPDefinitionHeaderValueField = value
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes the base Url. The setter may also change UseDefaultCredentials, so
        ''' assign it before DefaultCredentialsEnabled if both are set.
        ''' </summary>
        Public Property ServiceUrl() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are dropped only when all three hold: the old URL is local, the
                ' local default was never overridden, and the new URL is not local. For example,
                ' moving from localhost on port 8080 to another host turns them off. Moving from
                ' localhost on port 8080 to localhost on port 9090 leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Turns off the default credentials that the constructor switched on for the
                    ' local endpoint, so they are not sent to the new remote host.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        Public Property DefaultCredentialsEnabled() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any caller assignment, even of the current value, marks the choice as explicit.
                ' From then on the ServiceUrl setter never changes credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' Each Completed event is raised only from its operation's private completion handler,
        ''' which InvokeAsync calls on the synchronization context current when the Async call
        ''' started.
        ''' </summary>
        Public Event VerifyCompleted As FileCompletedEventHandler

        Public Event ModifyRoleInheritanceCompleted As OperationCompletedEventHandler

        Public Event HasUniqueAclCompleted As QueryCompletedEventHandler

        Public Event CreateWebCompleted As ViewCompletedEventHandler

        Public Event GetWebDefinitionCompleted As ListReadCompletedEventHandler

        Public Event UpdateWebCompleted As ListWriteCompletedEventHandler

        Public Event UpdateListCompleted As DocumentCompletedEventHandler

        ''' <summary>
        ''' Verify takes no arguments and sends ServiceHeader both ways. The header in the reply
        ''' overwrites the ServiceHeader property once the call returns.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/Verify", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ServiceHeader", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut)>  _
        Public Function Verify() As Boolean
            ' New Object(-1) {} is a zero-length argument array, matching the parameterless
            ' operation. Faults from the service surface as exceptions thrown by Invoke.
            Dim results() As Object = Me.Invoke("Verify", New Object(-1) {})
            ' Element 0 of the reply array is the operation's return value. CType unboxes it to
            ' Boolean.
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' Starts the call and returns at once. The result must be collected with EndVerify on this
        ''' instance, using the IAsyncResult returned here.
        ''' </summary>
        Public Function BeginVerify(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Verify", New Object(-1) {}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Blocks until the call started by BeginVerify finishes. A fault raised during the call is
        ''' thrown here rather than from BeginVerify.
        ''' </summary>
        Public Function EndVerify(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' Passes Nothing as the state, so only one such call without state can be pending at a
        ''' time.
        ''' </summary>
        Public Overloads Sub VerifyAsync()
            Me.VerifyAsync(Nothing)
        End Sub

        ''' <summary>
        ''' The base class tracks pending calls by userState, so concurrent calls need distinct
        ''' userState values. The same value must be given to CancelOperation to cancel the call.
        ''' </summary>
        Public Overloads Sub VerifyAsync(ByVal userState As Object)
            If (Me.VerifyOperationCompleted Is Nothing) Then
                Me.VerifyOperationCompleted = AddressOf Me.OnVerifyOperationCompleted
            End If
            ' Completion, success, fault or cancellation, is delivered to
            ' OnVerifyOperationCompleted instead of being thrown to the caller.
            Me.InvokeAsync("Verify", New Object(-1) {}, Me.VerifyOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs that InvokeAsync builds. Its Results, Error,
        ''' Cancelled and UserState are passed unchanged into the event arguments.
        ''' </summary>
        Private Sub OnVerifyOperationCompleted(ByVal arg As Object)
            ' VerifyCompletedEvent is the hidden delegate field behind the event. When nothing is
            ' subscribed, the result is discarded without building event arguments.
            If (Not (Me.VerifyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VerifyCompleted(Me, New BooleanResultCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' ModifyRoleInheritance sends the URL, the securable type and the modify type in that
        ''' order with DefinitionHeader, and returns no value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("DefinitionHeader"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/ModifyRoleInheritance", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ModifyRoleInheritance(ByVal url As String, ByVal securableType As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.SecurableObjectType, ByVal modifyType As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.RoleInheritanceModifyType)
            ' The reply carries no result, so the array Invoke returns is ignored. Only a thrown
            ' fault signals failure.
            Me.Invoke("ModifyRoleInheritance", New Object(2) {url, securableType, modifyType})
        End Sub

        Public Function BeginModifyRoleInheritance(ByVal url As String, ByVal securableType As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.SecurableObjectType, ByVal modifyType As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.RoleInheritanceModifyType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ModifyRoleInheritance", New Object(2) {url, securableType, modifyType}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Called only for its effect of waiting and rethrowing any fault from the call started by
        ''' BeginModifyRoleInheritance.
        ''' </summary>
        Public Sub EndModifyRoleInheritance(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        Public Overloads Sub ModifyRoleInheritanceAsync(ByVal url As String, ByVal securableType As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.SecurableObjectType, ByVal modifyType As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.RoleInheritanceModifyType)
            Me.ModifyRoleInheritanceAsync(url, securableType, modifyType, Nothing)
        End Sub

        Public Overloads Sub ModifyRoleInheritanceAsync(ByVal url As String, ByVal securableType As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.SecurableObjectType, ByVal modifyType As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.RoleInheritanceModifyType, ByVal userState As Object)
            If (Me.ModifyRoleInheritanceOperationCompleted Is Nothing) Then
                Me.ModifyRoleInheritanceOperationCompleted = AddressOf Me.OnModifyRoleInheritanceOperationCompleted
            End If
            Me.InvokeAsync("ModifyRoleInheritance", New Object(2) {url, securableType, modifyType}, Me.ModifyRoleInheritanceOperationCompleted, userState)
        End Sub

        Private Sub OnModifyRoleInheritanceOperationCompleted(ByVal arg As Object)
            If (Not (Me.ModifyRoleInheritanceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' With no result to pass on, the plain AsyncCompletedEventArgs carries only the
                ' error, the cancellation flag and the state.
                RaiseEvent ModifyRoleInheritanceCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' HasUniqueAcl sends the URL and securable type with DefinitionHeader and returns an
        ''' AclType value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/HasUniqueAcl", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("DefinitionHeader")>  _
        Public Function HasUniqueAcl(ByVal url As String, ByVal securableType As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.SecurableObjectType) As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.AclType
            ' The two-element array order, url then securableType, must match the parameter order
            ' of the method.
            Dim results() As Object = Me.Invoke("HasUniqueAcl", New Object(1) {url, securableType})
            ' The reply's element 0 is converted to AclType. A Nothing there would give the enum's
            ' zero value.
            Return CType(results(0),Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.AclType)
        End Function

        Public Function BeginHasUniqueAcl(ByVal url As String, ByVal securableType As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.SecurableObjectType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("HasUniqueAcl", New Object(1) {url, securableType}, callback, asyncState)
        End Function

        Public Function EndHasUniqueAcl(ByVal asyncResult As System.IAsyncResult) As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.AclType
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.AclType)
        End Function

        Public Overloads Sub HasUniqueAclAsync(ByVal url As String, ByVal securableType As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.SecurableObjectType)
            Me.HasUniqueAclAsync(url, securableType, Nothing)
        End Sub

        Public Overloads Sub HasUniqueAclAsync(ByVal url As String, ByVal securableType As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.SecurableObjectType, ByVal userState As Object)
            If (Me.HasUniqueAclOperationCompleted Is Nothing) Then
                Me.HasUniqueAclOperationCompleted = AddressOf Me.OnHasUniqueAclOperationCompleted
            End If
            Me.InvokeAsync("HasUniqueAcl", New Object(1) {url, securableType}, Me.HasUniqueAclOperationCompleted, userState)
        End Sub

        Private Sub OnHasUniqueAclOperationCompleted(ByVal arg As Object)
            If (Not (Me.HasUniqueAclCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is handed over uncast, so reading the typed value is left
                ' to AclTypeResultCompletedEventArgs.
                RaiseEvent HasUniqueAclCompleted(Me, New AclTypeResultCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' CreateWeb sends the target path and a WebDefintionDetails with DefinitionHeader and
        ''' returns a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/CreateWeb", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("DefinitionHeader")>  _
        Public Function CreateWeb(ByVal webPath As String, ByVal webDefinition As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebDefintionDetails) As Boolean
            ' webDefinition is serialized with XmlSerializer as an element of the request, using
            ' the property names of WebDefintionDetails.
            Dim results() As Object = Me.Invoke("CreateWeb", New Object(1) {webPath, webDefinition})
            Return CType(results(0),Boolean)
        End Function

        Public Function BeginCreateWeb(ByVal webPath As String, ByVal webDefinition As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebDefintionDetails, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CreateWeb", New Object(1) {webPath, webDefinition}, callback, asyncState)
        End Function

        Public Function EndCreateWeb(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function

        Public Overloads Sub CreateWebAsync(ByVal webPath As String, ByVal webDefinition As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebDefintionDetails)
            Me.CreateWebAsync(webPath, webDefinition, Nothing)
        End Sub

        Public Overloads Sub CreateWebAsync(ByVal webPath As String, ByVal webDefinition As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebDefintionDetails, ByVal userState As Object)
            If (Me.CreateWebOperationCompleted Is Nothing) Then
                Me.CreateWebOperationCompleted = AddressOf Me.OnCreateWebOperationCompleted
            End If
            Me.InvokeAsync("CreateWeb", New Object(1) {webPath, webDefinition}, Me.CreateWebOperationCompleted, userState)
        End Sub

        Private Sub OnCreateWebOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateWebCompleted(Me, New SecondBooleanResultCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' GetWebDefinition sends a single path with DefinitionHeader and returns the deserialized
        ''' WebDefintionDetails.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetWebDefinition", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("DefinitionHeader")>  _
        Public Function GetWebDefinition(ByVal webPath As String) As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebDefintionDetails
            ' New Object(0) {webPath} is a one-element array holding the path.
            Dim results() As Object = Me.Invoke("GetWebDefinition", New Object(0) {webPath})
            ' If the reply has no result element content, element 0 may be Nothing and so may the
            ' returned definition.
            Return CType(results(0),Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebDefintionDetails)
        End Function

        Public Function BeginGetWebDefinition(ByVal webPath As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetWebDefinition", New Object(0) {webPath}, callback, asyncState)
        End Function

        Public Function EndGetWebDefinition(ByVal asyncResult As System.IAsyncResult) As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebDefintionDetails
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebDefintionDetails)
        End Function

        Public Overloads Sub GetWebDefinitionAsync(ByVal webPath As String)
            Me.GetWebDefinitionAsync(webPath, Nothing)
        End Sub

        Public Overloads Sub GetWebDefinitionAsync(ByVal webPath As String, ByVal userState As Object)
            If (Me.GetWebDefinitionOperationCompleted Is Nothing) Then
                Me.GetWebDefinitionOperationCompleted = AddressOf Me.OnGetWebDefinitionOperationCompleted
            End If
            Me.InvokeAsync("GetWebDefinition", New Object(0) {webPath}, Me.GetWebDefinitionOperationCompleted, userState)
        End Sub

        Private Sub OnGetWebDefinitionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWebDefinitionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWebDefinitionCompleted(Me, New WebDefinitionDetailsResultCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' UpdateWeb sends the path, a WebDefintionDetails and a WebUpdateType with
        ''' DefinitionHeader and returns a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/UpdateWeb", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("DefinitionHeader")>  _
        Public Function UpdateWeb(ByVal webPath As String, ByVal webDefinition As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebDefintionDetails, ByVal updates As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebUpdateType) As Boolean
            ' All three arguments go in the order declared. The updates value is sent alongside
            ' the complete definition object.
            Dim results() As Object = Me.Invoke("UpdateWeb", New Object(2) {webPath, webDefinition, updates})
            Return CType(results(0),Boolean)
        End Function

        Public Function BeginUpdateWeb(ByVal webPath As String, ByVal webDefinition As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebDefintionDetails, ByVal updates As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebUpdateType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UpdateWeb", New Object(2) {webPath, webDefinition, updates}, callback, asyncState)
        End Function

        Public Function EndUpdateWeb(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function

        Public Overloads Sub UpdateWebAsync(ByVal webPath As String, ByVal webDefinition As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebDefintionDetails, ByVal updates As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebUpdateType)
            Me.UpdateWebAsync(webPath, webDefinition, updates, Nothing)
        End Sub

        Public Overloads Sub UpdateWebAsync(ByVal webPath As String, ByVal webDefinition As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebDefintionDetails, ByVal updates As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.WebUpdateType, ByVal userState As Object)
            If (Me.UpdateWebOperationCompleted Is Nothing) Then
                Me.UpdateWebOperationCompleted = AddressOf Me.OnUpdateWebOperationCompleted
            End If
            Me.InvokeAsync("UpdateWeb", New Object(2) {webPath, webDefinition, updates}, Me.UpdateWebOperationCompleted, userState)
        End Sub

        Private Sub OnUpdateWebOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateWebCompleted(Me, New ThirdBooleanResultCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' UpdateList sends a list identifier string and a ListDefintionDetails with
        ''' DefinitionHeader and returns a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("DefinitionHeader"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/UpdateList", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateList(ByVal guid As String, ByVal definition As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.ListDefintionDetails) As Boolean
            ' The guid argument is sent as a plain string and is not parsed or checked here.
            Dim results() As Object = Me.Invoke("UpdateList", New Object(1) {guid, definition})
            Return CType(results(0),Boolean)
        End Function

        Public Function BeginUpdateList(ByVal guid As String, ByVal definition As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.ListDefintionDetails, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UpdateList", New Object(1) {guid, definition}, callback, asyncState)
        End Function

        Public Function EndUpdateList(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function

        Public Overloads Sub UpdateListAsync(ByVal guid As String, ByVal definition As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.ListDefintionDetails)
            Me.UpdateListAsync(guid, definition, Nothing)
        End Sub

        Public Overloads Sub UpdateListAsync(ByVal guid As String, ByVal definition As Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement.ListDefintionDetails, ByVal userState As Object)
            If (Me.UpdateListOperationCompleted Is Nothing) Then
                Me.UpdateListOperationCompleted = AddressOf Me.OnUpdateListOperationCompleted
            End If
            Me.InvokeAsync("UpdateList", New Object(1) {guid, definition}, Me.UpdateListOperationCompleted, userState)
        End Sub

        Private Sub OnUpdateListOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateListCompleted(Me, New FourthBooleanResultCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Cancels the pending Async call started with this userState. Its Completed event is then
        ''' raised with Cancelled set. Blocking and Begin/End calls are not affected.
        ''' </summary>
        Public Sub CancelOperation(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Decides whether a URL counts as a local endpoint for the credential rules in the
        ''' constructor and ServiceUrl.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before a Uri is built, so an unset base Url never counts as
            ' local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the Uri constructor throw UriFormatException. That
            ' escapes from the constructor or the ServiceUrl setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Only the host name text is compared, ignoring case. Localhost on port 8080 returns
            ' True; localhost on the default port 80 returns False, as does a loopback IP address
            ' on port 8080.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

End Namespace

Namespace Pelvera.Office.SharePoint.Remoting.ROMDefinitionManagement

    ''' <summary>
    ''' SOAP header type for Verify. XmlSerializer writes each public read/write property as an
    ''' element in the service namespace, so renaming a property changes the XML sent.
    ''' </summary>
    <System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/", IsNullable:=false),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SPServiceHeader
        Inherits System.Web.Services.Protocols.SoapHeader

        ''' <summary>
        ''' String fields left as Nothing are omitted from the serialized header instead of being
        ''' sent empty.
        ''' </summary>
        Private serviceTicketField As String

        Private serviceParityField As String

        Private serviceVersionField As String

        Private serviceDisplayNameField As String

        ''' <summary>
        ''' Holds attributes on the header element that match no declared member. They are collected
        ''' when the reply header is read and written out again when the header is next sent.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute

        Public Property ServiceTicket() As String
            Get
                Return Me.serviceTicketField
            End Get
            Set
                Me.serviceTicketField = value
            End Set
        End Property

        Public Property ServiceParity() As String
            Get
                Return Me.serviceParityField
            End Get
            Set
                Me.serviceParityField = value
            End Set
        End Property

        Public Property ServiceVersion() As String
            Get
                Return Me.serviceVersionField
            End Get
            Set
                Me.serviceVersionField = value
            End Set
        End Property

        Public Property ServiceDisplayName() As String
            Get
                Return Me.serviceDisplayNameField
            End Get
            Set
                Me.serviceDisplayNameField = value
            End Set
        End Property

        ''' <summary>
        ''' The XmlAnyAttribute marker routes unknown attributes here instead of dropping them.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Settings object for UpdateList. XmlSerializer writes every public read/write property as an
    ''' element named after it.
    ''' </summary>
    <System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ListDefintionDetails

        ''' <summary>
        ''' Boolean and Integer fields default to False and 0. They have no Specified companions, so
        ''' they are always serialized, and a caller who sets only some properties still sends the
        ''' rest with those defaults.
        ''' </summary>
        Private onQuickLaunchField As Boolean

        Private allowContentTypesField As Boolean

        ''' <summary>
        ''' The value is passed through as a plain Integer, and this class applies no range check to
        ''' it or to the two limit fields.
        ''' </summary>
        Private draftVersionVisibiltyField As Integer

        Private majorVersionLimitField As Integer

        Private majorWithMinorVersionsLimitField As Integer

        Public Property OnQuickLaunch() As Boolean
            Get
                Return Me.onQuickLaunchField
            End Get
            Set
                Me.onQuickLaunchField = value
            End Set
        End Property

        Public Property AllowContentTypes() As Boolean
            Get
                Return Me.allowContentTypesField
            End Get
            Set
                Me.allowContentTypesField = value
            End Set
        End Property

        Public Property DraftVersionVisibilty() As Integer
            Get
                Return Me.draftVersionVisibiltyField
            End Get
            Set
                Me.draftVersionVisibiltyField = value
            End Set
        End Property

        Public Property MajorVersionLimit() As Integer
            Get
                Return Me.majorVersionLimitField
            End Get
            Set
                Me.majorVersionLimitField = value
            End Set
        End Property

        Public Property MajorWithMinorVersionsLimit() As Integer
            Get
                Return Me.majorWithMinorVersionsLimitField
            End Get
            Set
                Me.majorWithMinorVersionsLimitField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Web settings object for CreateWeb and UpdateWeb, and the result of GetWebDefinition. String
    ''' properties left as Nothing are omitted from the XML, while every numeric and Boolean
    ''' property is always written.
    ''' </summary>
    <System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class WebDefintionDetails

        Private titleField As String

        Private descriptionField As String

        ''' <summary>
        ''' UInteger serializes as an unsigned 32-bit XML value, so negative values cannot be
        ''' represented.
        ''' </summary>
        Private localeIDField As UInteger

        Private templateField As String

        ''' <summary>
        ''' Like the other Boolean fields here, it defaults to False and is written even when never
        ''' set.
        ''' </summary>
        Private useUniquePermissionsField As Boolean

        Private convertIfAlreadyExistsField As Boolean

        Private languageField As UInteger

        Private sortOrderField As UInteger

        ''' <summary>
        ''' UShort limits this field to 0 through 65535 on both sides of the call.
        ''' </summary>
        Private timeZoneField As UShort

        ''' <summary>
        ''' The only signed numeric field in this class.
        ''' </summary>
        Private calendarTypeField As Short

        Private timeFormatField As Boolean

        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property

        Public Property LocaleID() As UInteger
            Get
                Return Me.localeIDField
            End Get
            Set
                Me.localeIDField = value
            End Set
        End Property

        Public Property Template() As String
            Get
                Return Me.templateField
            End Get
            Set
                Me.templateField = value
            End Set
        End Property

        Public Property UseUniquePermissions() As Boolean
            Get
                Return Me.useUniquePermissionsField
            End Get
            Set
                Me.useUniquePermissionsField = value
            End Set
        End Property

        Public Property ConvertIfAlreadyExists() As Boolean
            Get
                Return Me.convertIfAlreadyExistsField
            End Get
            Set
                Me.convertIfAlreadyExistsField = value
            End Set
        End Property

        Public Property Language() As UInteger
            Get
                Return Me.languageField
            End Get
            Set
                Me.languageField = value
            End Set
        End Property

        Public Property SortOrder() As UInteger
            Get
                Return Me.sortOrderField
            End Get
            Set
                Me.sortOrderField = value
            End Set
        End Property

        Public Property TimeZone() As UShort
            Get
                Return Me.timeZoneField
            End Get
            Set
                Me.timeZoneField = value
            End Set
        End Property

        Public Property CalendarType() As Short
            Get
                Return Me.calendarTypeField
            End Get
            Set
                Me.calendarTypeField = value
            End Set
        End Property

        Public Property TimeFormat() As Boolean
            Get
                Return Me.timeFormatField
            End Get
            Set
                Me.timeFormatField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' SOAP header type sent with every operation except Verify. XmlSerializer writes its
    ''' properties as elements in the service namespace.
    ''' </summary>
    <System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://schemas.microsoft.com/sharepoint/soap/", IsNullable:=false),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SPDefinitionHeader
        Inherits System.Web.Services.Protocols.SoapHeader

        ''' <summary>
        ''' The same element name appears in SPServiceHeader, but the two header types are separate
        ''' objects. Nothing in this code copies a value from one to the other.
        ''' </summary>
        Private serviceTicketField As String

        Private requestTokenField As String

        Private requestParityField As String

        Private anyAttrField() As System.Xml.XmlAttribute

        Public Property ServiceTicket() As String
            Get
                Return Me.serviceTicketField
            End Get
            Set
                Me.serviceTicketField = value
            End Set
        End Property

        Public Property RequestToken() As String
            Get
                Return Me.requestTokenField
            End Get
            Set
                Me.requestTokenField = value
            End Set
        End Property

        Public Property RequestParity() As String
            Get
                Return Me.requestParityField
            End Get
            Set
                Me.requestParityField = value
            End Set
        End Property

        ''' <summary>
        ''' As in SPServiceHeader, unknown attributes are kept here and written back out on the next
        ''' send.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class

End Namespace
