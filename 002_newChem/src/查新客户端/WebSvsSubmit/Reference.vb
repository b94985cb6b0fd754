Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace 查新客户端.WebSvsSubmit
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="HxwzpbWebSVSSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class HxwzpbWebSVS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The service address is the App.config setting of the same name.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The address is read once, here; changing the setting later does not move a proxy
            ' that already exists.
            Me.Url = System.Configuration.ConfigurationManager.AppSettings("HxwzpbWebSVS")
        End Sub
        
        ''' <summary>
        ''' Literal use with the Wrapped style means the request body is one element named after the
        ''' method, in the tempuri.org namespace, with each parameter as a child element of the same
        ''' name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckChaXin", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckChaXin(ByVal sn As String) As Integer
            ' Invoke sends the request and blocks until the reply arrives. A SOAP fault from the
            ' service comes back as a SoapException that is not caught here. The returned array
            ' holds the method's return value at index 0.
            Dim results() As Object = Me.Invoke("CheckChaXin", New Object() {sn})
            ' The integer is passed on as the service sent it; what each value means is decided by
            ' the service.
            Return CType(results(0),Integer)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertNewChaXin", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertNewChaXin(ByVal sn As String, ByVal cx() As String) As Integer
            ' Invoke matches the values to the method's parameters by position, so sn must come
            ' before cx. The cx array travels as one repeated-element parameter.
            Dim results() As Object = Me.Invoke("InsertNewChaXin", New Object() {sn, cx})
            Return CType(results(0),Integer)
        End Function
    End Class
    
    ''' <summary>
    ''' Completion callbacks for the proxy's asynchronous calls; each handler gets the matching
    ''' CompletedEventArgs holding the result or the error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub InsertNewChaXinCompletedEventHandler(ByVal sender As Object, ByVal e As InsertNewChaXinCompletedEventArgs)
    
    ''' <summary>
    ''' Same shape as the other handlers: sender, then the completed-event arguments of this one
    ''' operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub CheckChaXinCompletedEventHandler(ByVal sender As Object, ByVal e As CheckChaXinCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Partial Public Class InsertNewChaXinCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error, Cancelled and UserState go straight to AsyncCompletedEventArgs. Its
            ' RaiseExceptionIfNecessary rethrows the stored error, or throws when the call was
            ' cancelled.
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Partial Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Only the base members are set here, so a handler can read the error, cancel flag and
            ' caller state.
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Partial Public Class CheckChaXinCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Friend Sub New(ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' A handler should check Error before trusting any outcome of the CheckChaXin call.
            MyBase.New(exception, cancelled, userState)
        End Sub
    End Class
    
End Namespace
