Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace 查新客户端.WebSvsSubmit
    
    ''' <summary>
    ''' Completion callbacks for the proxy's asynchronous calls; each handler gets the matching
    ''' CompletedEventArgs holding the result or the error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub InsertNewChaXinCompletedEventHandler(ByVal sender As Object, ByVal e As InsertNewChaXinCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub CheckChaXinCompletedEventHandler(ByVal sender As Object, ByVal e As CheckChaXinCompletedEventArgs)
    
End Namespace
