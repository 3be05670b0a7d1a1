Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' A SharePoint-like SOAP endpoint on 127.0.0.1 for the part 006 tests: it answers each
''' operation (the last segment of the SOAPAction header) with the canned body given to Answer,
''' any other one with a SOAP fault, and records what it was asked.
''' </summary>
Friend NotInheritable Class Part006SoapServer
    Implements IDisposable

    Private ReadOnly _listener As New HttpListener()
    Private ReadOnly _answers As New Dictionary(Of String, String)
    Public ReadOnly Requests As New List(Of String)
    Public ReadOnly Bodies As New List(Of String)
    Public ReadOnly Root As String

    Public Sub New()
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Root = "http://127.0.0.1:" & port
        _listener.Prefixes.Add(Root & "/")
        _listener.Start()
        Dim worker As New Thread(AddressOf Serve) With {.IsBackground = True}
        worker.Start()
    End Sub

    ''' <summary>
    ''' body is the content of the response's SOAP Body.
    ''' </summary>
    Public Sub Answer(ByVal operation As String, ByVal body As String)
        SyncLock _answers
            _answers(operation) = body
        End SyncLock
    End Sub

    ''' <summary>
    ''' The operations asked for, as "path operation".
    ''' </summary>
    Public Function Asked() As String()
        SyncLock Requests
            Return Requests.ToArray()
        End SyncLock
    End Function

    Private Sub Serve()
        While _listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = _listener.GetContext()
            Catch ex As HttpListenerException
                Return
            Catch ex As ObjectDisposedException
                Return
            End Try
            Dim action As String = If(context.Request.Headers("SOAPAction"), String.Empty).Trim(""""c)
            Dim operation As String = action.Substring(action.LastIndexOf("/"c) + 1)
            Dim requestBody As String = New StreamReader(context.Request.InputStream).ReadToEnd()
            SyncLock Requests
                Requests.Add(context.Request.Url.AbsolutePath & " " & operation)
                Bodies.Add(requestBody)
            End SyncLock
            Dim body As String = Nothing
            SyncLock _answers
                _answers.TryGetValue(operation, body)
            End SyncLock
            If body Is Nothing Then
                context.Response.StatusCode = 500
                body = "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>no answer for " & operation & "</faultstring><detail>none</detail></soap:Fault>"
            End If
            Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" & body & "</soap:Body></soap:Envelope>")
            context.Response.ContentType = "text/xml; charset=utf-8"
            context.Response.ContentLength64 = bytes.Length
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _listener.Close()
    End Sub
End Class
