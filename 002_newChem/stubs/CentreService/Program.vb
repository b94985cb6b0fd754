' A stand-in for the centre's server, for running and testing the client here.
Imports System.Net
Imports System.Web
Imports System.Web.Hosting

''' <summary>
''' Serves the site folder (the parent of this program's bin/) on an HttpListener prefix: .asmx
''' requests go to ASP.NET in the site's AppDomain, .xml and .html files are sent as they are.
''' Usage: mono site/bin/CentreService.exe http://127.0.0.1:8642/ DATAFOLDER. It prints one line
''' when listening and runs until killed.
''' </summary>
Module Program
    Function Main(ByVal args As String()) As Integer
        If args.Length <> 2 Then
            Console.Error.WriteLine("usage: CentreService.exe PREFIX DATAFOLDER")
            Return 2
        End If
        Dim site As String = Path.GetDirectoryName(Path.GetDirectoryName(Path.GetFullPath(GetType(Program).Assembly.Location)))
        ' The services read the data folder from this variable; the process's environment is shared
        ' by the site's AppDomain.
        Environment.SetEnvironmentVariable("CENTRE_DATA", Path.GetFullPath(args(1)))
        Dim host As SiteHost = CType(ApplicationHost.CreateApplicationHost(GetType(SiteHost), "/", site), SiteHost)
        Dim listener As New HttpListener()
        listener.Prefixes.Add(args(0))
        listener.Start()
        Console.WriteLine("CentreService listening on " & args(0))
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Try
                Serve(ctx, host, site)
                ctx.Response.Close()
            Catch ex As Exception
                Console.Error.WriteLine(ex.ToString())
                ctx.Response.Abort()
            End Try
        Loop
    End Function

    Private Sub Serve(ByVal ctx As HttpListenerContext, ByVal host As SiteHost, ByVal site As String)
        Dim req As HttpListenerRequest = ctx.Request
        Dim page As String = Uri.UnescapeDataString(req.Url.AbsolutePath.TrimStart("/"c))
        Dim ext As String = Path.GetExtension(page).ToLowerInvariant()
        If (ext = ".xml" OrElse ext = ".html") AndAlso Not page.Contains("/") AndAlso File.Exists(Path.Combine(site, page)) Then
            ctx.Response.ContentType = If(ext = ".xml", "text/xml; charset=utf-8", "text/html; charset=utf-8")
            Dim data As Byte() = File.ReadAllBytes(Path.Combine(site, page))
            ctx.Response.OutputStream.Write(data, 0, data.Length)
            Return
        End If
        Dim body As New MemoryStream()
        req.InputStream.CopyTo(body)
        Dim r As Reply = host.Process(req.HttpMethod, page, req.Url.Query.TrimStart("?"c), req.ContentType, req.Headers("SOAPAction"), body.ToArray(), req.Url.Host, req.Url.Port)
        ctx.Response.StatusCode = r.Status
        If r.ContentType IsNot Nothing Then ctx.Response.ContentType = r.ContentType
        ctx.Response.OutputStream.Write(r.Body, 0, r.Body.Length)
    End Sub
End Module

''' <summary>
''' What the site's AppDomain answers to one request.
''' </summary>
<Serializable>
Public Class Reply
    Public Status As Integer = 200
    Public ContentType As String
    Public Body As Byte()
End Class

''' <summary>
''' Lives in the site's AppDomain and runs each request through HttpRuntime.
''' </summary>
Public Class SiteHost
    Inherits MarshalByRefObject

    ''' <summary>
    ''' Never expires, so the host outlives idle periods.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Public Function Process(ByVal verb As String, ByVal page As String, ByVal query As String, ByVal contentType As String, ByVal soapAction As String, ByVal body As Byte(), ByVal server As String, ByVal port As Integer) As Reply
        Dim wr As New Request(page, query, verb, contentType, soapAction, body, server, port)
        HttpRuntime.ProcessRequest(wr)
        If Not wr.Done.WaitOne(60000) Then Throw New TimeoutException(page)
        wr.Reply.Body = wr.Output.ToArray()
        Return wr.Reply
    End Function
End Class

''' <summary>
''' Hands the request's verb, body, Content-Type and SOAPAction to ASP.NET and collects the
''' status, content type and body of its answer.
''' </summary>
Public Class Request
    Inherits SimpleWorkerRequest

    Private verb, contentType, soapAction, server As String
    Private body As Byte()
    Private port As Integer
    Public ReadOnly Reply As New Reply()
    Public ReadOnly Output As New MemoryStream()
    Public ReadOnly Done As New Threading.ManualResetEvent(False)

    Public Sub New(ByVal page As String, ByVal query As String, ByVal verb As String, ByVal contentType As String, ByVal soapAction As String, ByVal body As Byte(), ByVal server As String, ByVal port As Integer)
        MyBase.New(page, query, TextWriter.Null)
        Me.verb = verb
        Me.contentType = contentType
        Me.soapAction = soapAction
        Me.body = body
        Me.server = server
        Me.port = port
    End Sub

    Public Overrides Function GetHttpVerbName() As String
        Return verb
    End Function

    Public Overrides Function GetServerName() As String
        Return server
    End Function

    Public Overrides Function GetLocalPort() As Integer
        Return port
    End Function

    Public Overrides Function GetKnownRequestHeader(ByVal index As Integer) As String
        If index = HeaderContentType Then Return contentType
        If index = HeaderContentLength Then Return body.Length.ToString()
        Return MyBase.GetKnownRequestHeader(index)
    End Function

    Public Overrides Function GetUnknownRequestHeader(ByVal name As String) As String
        Return If(String.Equals(name, "SOAPAction", StringComparison.OrdinalIgnoreCase), soapAction, Nothing)
    End Function

    Public Overrides Function GetUnknownRequestHeaders() As String()()
        If soapAction Is Nothing Then Return Nothing
        Return New String()() {New String() {"SOAPAction", soapAction}}
    End Function

    Public Overrides Function GetPreloadedEntityBody() As Byte()
        Return body
    End Function

    Public Overrides Function IsEntireEntityBodyIsPreloaded() As Boolean
        Return True
    End Function

    Public Overrides Sub SendStatus(ByVal statusCode As Integer, ByVal statusDescription As String)
        Reply.Status = statusCode
    End Sub

    Public Overrides Sub SendKnownResponseHeader(ByVal index As Integer, ByVal value As String)
        If index = HeaderContentType Then Reply.ContentType = value
    End Sub

    Public Overrides Sub SendUnknownResponseHeader(ByVal name As String, ByVal value As String)
        If String.Equals(name, "Content-Type", StringComparison.OrdinalIgnoreCase) Then Reply.ContentType = value
    End Sub

    Public Overrides Sub SendResponseFromMemory(ByVal data As Byte(), ByVal length As Integer)
        Output.Write(data, 0, length)
    End Sub

    Public Overrides Sub EndOfRequest()
        Done.Set()
    End Sub
End Class
