Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace 查新客户端.WebSvsUpload
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="UpWebServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class UpWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The service address is the App.config setting of the same name.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' AppSettings gives Nothing for a missing key, so a proxy built without that setting
            ' has no address to send its calls to.
            Me.Url = System.Configuration.ConfigurationManager.AppSettings("UpWebService")
        End Sub
        
        ''' <summary>
        ''' Wrapped literal style sends a GetFileSize element in the tempuri.org namespace with a
        ''' FileName child, so the parameter name must match the server's parameter name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFileSize", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFileSize(ByVal FileName As String) As Long
            Dim results() As Object = Me.Invoke("GetFileSize", New Object() {FileName})
            ' Element 0 of the results holds the deserialized return value, here the stored byte
            ' count. A caller can use it as the next offset when it resumes an upload.
            Return CType(results(0),Long)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFileExists", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFileExists(ByVal FileName As String) As Boolean
            ' The answer comes back as a boolean, whether the server holds a file under that name.
            Dim results() As Object = Me.Invoke("GetFileExists", New Object() {FileName})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The three parameter names become the element names of the request body. The byte array
        ''' travels as base64 text inside the XML.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AppendChunk", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AppendChunk(ByVal FileName As String, ByVal buffer() As Byte, ByVal Offset As Long)
            Me.Invoke("AppendChunk", New Object() {FileName, buffer, Offset})
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckFileHash", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckFileHash(ByVal FileName As String) As String
            Dim results() As Object = Me.Invoke("CheckFileHash", New Object() {FileName})
            ' The result is Nothing when the response carries no return element.
            Return CType(results(0),String)
        End Function
    End Class
    
    ''' <summary>
    ''' Completion callbacks for the upload proxy's asynchronous calls; FormUp calls GetFileExists
    ''' and GetFileSize synchronously instead.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub GetFilesListCompletedEventHandler(ByVal sender As Object, ByVal e As GetFilesListCompletedEventArgs)
    
    ''' <summary>
    ''' The matching event args class only passes error, cancellation and user state on to its base.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub GetFileSizeCompletedEventHandler(ByVal sender As Object, ByVal e As GetFileSizeCompletedEventArgs)
    
    ''' <summary>
    ''' As with GetFileSize, its event args carry no return value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub GetFileExistsCompletedEventHandler(ByVal sender As Object, ByVal e As GetFileExistsCompletedEventArgs)
    
    ''' <summary>
    ''' Uses plain AsyncCompletedEventArgs, so only an error or cancellation is reported, no return
    ''' value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub AppendChunkCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Its args type adds no members to the base, so a handler gets only the error, cancellation
    ''' and user state.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub CheckFileHashCompletedEventHandler(ByVal sender As Object, ByVal e As CheckFileHashCompletedEventArgs)
    
    ''' <summary>
    ''' No HelloWorld method appears on the proxy class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    ''' <summary>
    ''' Like AppendChunk, it carries no return value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub PingCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Partial Public Class GetFilesListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly can raise these args.
        ''' </summary>
        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base keeps the error, the cancellation flag and the caller's state object for
            ' the handler.
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Partial Public Class GetFileSizeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Partial Public Class GetFileExistsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Partial Public Class CheckFileHashCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' A Result property would have to come from another part of this partial class.
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Partial Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Like the others, it only forwards error, cancellation and user state.
        ''' </summary>
        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class
    
End Namespace
