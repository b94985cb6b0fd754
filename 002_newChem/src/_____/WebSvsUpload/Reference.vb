Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace 查新客户端.WebSvsUpload
    
    ''' <summary>
    ''' Completion callbacks for the upload proxy's asynchronous calls; FormUp calls GetFileExists
    ''' and GetFileSize synchronously instead.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub GetFilesListCompletedEventHandler(ByVal sender As Object, ByVal e As GetFilesListCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub GetFileSizeCompletedEventHandler(ByVal sender As Object, ByVal e As GetFileSizeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub GetFileExistsCompletedEventHandler(ByVal sender As Object, ByVal e As GetFileExistsCompletedEventArgs)
    
    ''' <summary>
    ''' Uses plain AsyncCompletedEventArgs, so only an error or cancellation is reported, no return
    ''' value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub AppendChunkCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub CheckFileHashCompletedEventHandler(ByVal sender As Object, ByVal e As CheckFileHashCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    ''' <summary>
    ''' Like AppendChunk, it carries no return value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub PingCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
End Namespace
