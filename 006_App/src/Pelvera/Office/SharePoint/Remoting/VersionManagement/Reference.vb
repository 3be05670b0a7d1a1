' Calls a remote SOAP service that lists, restores and deletes the stored versions of a file. Each
' operation is offered as a blocking call, a Begin/End pair and an event-based Async call. Every
' form sends its arguments as an object array under the operation's name and takes the XmlNode
' reply from index zero of the returned array. The Async form lazily creates one callback per
' operation; that callback wraps the completion in a typed args object and raises the matching
' Completed event. The Url and UseDefaultCredentials wrappers share a flag, so credentials
' switched on automatically for a localhost development address are switched off again when the
' address moves elsewhere.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Pelvera.Office.SharePoint.Remoting.VersionManagement
    
    ''' <summary>
    ''' The binding attribute names the SOAP binding the operations below belong to. The base
    ''' protocol class supplies Invoke, BeginInvoke, EndInvoke and InvokeAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="VersionsSoap", [Namespace]:="http://schemas.microsoft.com/sharepoint/soap/")>  _
    Public Class Versions
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' There is one delegate per operation. Each is created on the first Async call and reused
        ''' afterwards, so repeated calls allocate no new callback.
        ''' </summary>
        Private GetVersionsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RestoreVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteAllVersionsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This flag is False only when the constructor itself switched on default credentials for
        ''' a local address. Any assignment through the UseDefaultCredentials property sets it True,
        ''' which stops the Url setter from undoing the caller's choice.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings. Assigning it through the shadowed Url
            ' setter applies the local-address rule.
            Me.Url = My.MySettings.Default.Pelvera_Office_SharePoint_Remoting_VersionManagement_Versions
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' The property setter marks credentials as explicit, so the next line must run
                ' after it to record that this choice was automatic.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local address, credentials count as already decided, so the Url setter
                ' never changes them later.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: starting at a localhost address on port 8080 with automatic
                ' credentials, setting a non-local address clears default credentials. Moving to
                ' another localhost port, or changing the address after any explicit credential
                ' choice, leaves them as they were.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly, so the explicit flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The check reads MyBase.Url before this assignment, so it compares the old
                ' address with the new one.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any caller assignment, True or False, counts as explicit and fixes the value
                ' against later Url changes.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event is raised from its matching completion callback, on the context that
        ''' InvokeAsync captured when the call started.
        ''' </summary>
        Public Event GetVersionsCompleted As GetVersionsCompletedEventHandler
        
        Public Event RestoreVersionCompleted As RestoreVersionCompletedEventHandler
        
        Public Event DeleteVersionCompleted As DeleteVersionCompletedEventHandler
        
        Public Event DeleteAllVersionsCompleted As DeleteAllVersionsCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetVersions", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVersions(ByVal fileName As String) As System.Xml.XmlNode
            ' This call blocks until the reply arrives. A SOAP fault or transport failure surfaces
            ' as an exception from Invoke; otherwise the reply's single value sits at index zero.
            Dim results() As Object = Me.Invoke("GetVersions", New Object() {fileName})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginGetVersions(ByVal fileName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns at once. The caller's completion code must pass the returned IAsyncResult to
            ' EndGetVersions to obtain the reply.
            Return Me.BeginInvoke("GetVersions", New Object() {fileName}, callback, asyncState)
        End Function
        
        Public Function EndGetVersions(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            ' EndInvoke waits if the call is still running and rethrows any failure from it before
            ' the result is read.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetVersionsAsync(ByVal fileName As String)
            Me.GetVersionsAsync(fileName, Nothing)
        End Sub
        
        Public Overloads Sub GetVersionsAsync(ByVal fileName As String, ByVal userState As Object)
            ' The callback delegate is created only once and reused by every later
            ' GetVersionsAsync call.
            If (Me.GetVersionsOperationCompleted Is Nothing) Then
                Me.GetVersionsOperationCompleted = AddressOf Me.OnGetVersionsOperationCompleted
            End If
            Me.InvokeAsync("GetVersions", New Object() {fileName}, Me.GetVersionsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVersionsOperationCompleted(ByVal arg As Object)
            ' GetVersionsCompletedEvent is the hidden field that VB creates for the event. When no
            ' handler is attached, the completion is dropped without building an args object.
            If (Not (Me.GetVersionsCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands this callback an InvokeCompletedEventArgs, whose Results,
                ' Error, Cancelled and UserState are passed on to the typed args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVersionsCompleted(Me, New GetVersionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/RestoreVersion", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RestoreVersion(ByVal fileName As String, ByVal fileVersion As String) As System.Xml.XmlNode
            ' fileName and fileVersion are sent in that order, matching the parameter order of the
            ' wrapped request.
            Dim results() As Object = Me.Invoke("RestoreVersion", New Object() {fileName, fileVersion})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginRestoreVersion(ByVal fileName As String, ByVal fileVersion As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RestoreVersion", New Object() {fileName, fileVersion}, callback, asyncState)
        End Function
        
        Public Function EndRestoreVersion(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub RestoreVersionAsync(ByVal fileName As String, ByVal fileVersion As String)
            Me.RestoreVersionAsync(fileName, fileVersion, Nothing)
        End Sub
        
        Public Overloads Sub RestoreVersionAsync(ByVal fileName As String, ByVal fileVersion As String, ByVal userState As Object)
            If (Me.RestoreVersionOperationCompleted Is Nothing) Then
                ' Like the other operations, RestoreVersion keeps its own delegate, so its
                ' completions never reach another operation's event.
                Me.RestoreVersionOperationCompleted = AddressOf Me.OnRestoreVersionOperationCompleted
            End If
            Me.InvokeAsync("RestoreVersion", New Object() {fileName, fileVersion}, Me.RestoreVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnRestoreVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.RestoreVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The new args object throws from Result if the call failed or was cancelled, so
                ' handlers should check Error and Cancelled first.
                RaiseEvent RestoreVersionCompleted(Me, New RestoreVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/DeleteVersion", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteVersion(ByVal fileName As String, ByVal fileVersion As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("DeleteVersion", New Object() {fileName, fileVersion})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginDeleteVersion(ByVal fileName As String, ByVal fileVersion As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DeleteVersion", New Object() {fileName, fileVersion}, callback, asyncState)
        End Function
        
        Public Function EndDeleteVersion(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub DeleteVersionAsync(ByVal fileName As String, ByVal fileVersion As String)
            Me.DeleteVersionAsync(fileName, fileVersion, Nothing)
        End Sub
        
        Public Overloads Sub DeleteVersionAsync(ByVal fileName As String, ByVal fileVersion As String, ByVal userState As Object)
            If (Me.DeleteVersionOperationCompleted Is Nothing) Then
                Me.DeleteVersionOperationCompleted = AddressOf Me.OnDeleteVersionOperationCompleted
            End If
            ' Each call passes a fresh argument array, so concurrent calls cannot overwrite each
            ' other's arguments.
            Me.InvokeAsync("DeleteVersion", New Object() {fileName, fileVersion}, Me.DeleteVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteVersionCompleted(Me, New DeleteVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/DeleteAllVersions", RequestNamespace:="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace:="http://schemas.microsoft.com/sharepoint/soap/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteAllVersions(ByVal fileName As String) As System.Xml.XmlNode
            ' Only fileName is sent; this operation takes no version argument.
            Dim results() As Object = Me.Invoke("DeleteAllVersions", New Object() {fileName})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Function BeginDeleteAllVersions(ByVal fileName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DeleteAllVersions", New Object() {fileName}, callback, asyncState)
        End Function
        
        Public Function EndDeleteAllVersions(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub DeleteAllVersionsAsync(ByVal fileName As String)
            Me.DeleteAllVersionsAsync(fileName, Nothing)
        End Sub
        
        Public Overloads Sub DeleteAllVersionsAsync(ByVal fileName As String, ByVal userState As Object)
            If (Me.DeleteAllVersionsOperationCompleted Is Nothing) Then
                Me.DeleteAllVersionsOperationCompleted = AddressOf Me.OnDeleteAllVersionsOperationCompleted
            End If
            Me.InvokeAsync("DeleteAllVersions", New Object() {fileName}, Me.DeleteAllVersionsOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteAllVersionsOperationCompleted(ByVal arg As Object)
            ' As with the other operations, nothing is raised when no handler is attached.
            If (Not (Me.DeleteAllVersionsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteAllVersionsCompleted(Me, New DeleteAllVersionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Makes the base class's protected CancelAsync public. Passing the userState given to an
        ''' Async call cancels that pending call, whose Completed event then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing or empty URL is treated as not local, and no parsing is attempted.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed string makes the Uri constructor throw UriFormatException,
            ' which then propagates out of the Url setter or the constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: localhost on port 8080 returns True, while localhost on the default port 80
            ' or any other host on port 8080 returns False. The host comparison ignores case.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Typed completion data for GetVersionsAsync, built in OnGetVersionsOperationCompleted from
    ''' the InvokeCompletedEventArgs values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetVersionsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws for a failed or cancelled GetVersions call before the reply is indexed,
                ' so a handler sees the call's own failure.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
End Namespace
