' Declares the delegate types that handlers for the web service clients' completion events must
' match, with one set for each service namespace under ce and ce.hom. Each delegate takes the
' raising object as sender and an arguments object as e. The arguments class is named without
' qualification, so it is resolved from the delegate's own namespace. Names repeat between the ce
' and ce.hom trees, but each copy is a distinct type, so callers pick a tree through their Imports
' or by qualifying the name.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfe.ce.NfeInutilizacao
    
    ''' <summary>
    ''' A method with exactly this signature can be attached with AddressOf. Option Strict Off in
    ''' this file only relaxes conversions and allows late binding inside these declarations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeInutilizacaoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacaoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ce.NfeStatusServico
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeStatusServicoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServicoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ce.RecepcaoEvento
    
    ''' <summary>
    ''' This namespace holds two handler types, one for each completion arguments class, so a
    ''' handler written for one event cannot be bound where the other type is expected.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ce.hom.NFeAutorizacao
    
    ''' <summary>
    ''' This namespace mirrors the batch pair that other trees declare, one handler for the plain
    ''' call and one for the Zip call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteZipCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteZipCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ce.hom.NFeRetAutorizacao
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRetAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRetAutorizacaoLoteCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ce.hom.NfeConsultaProtocolo
    
    ''' <summary>
    ''' GeneratedCode and GeneratedCodeAttribute name the same attribute, because VB lets the
    ''' Attribute suffix be dropped, so this delegate is marked the same way as its neighbours.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ce.hom.NfeInutilizacao
    
    ''' <summary>
    ''' This has the same name as the delegate in ce.NfeInutilizacao but is a separate type, so a
    ''' variable of one cannot hold an instance of the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeInutilizacaoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacaoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ce.hom.NfeStatusServico
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeStatusServicoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServicoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ce.hom.RecepcaoEvento
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoCompletedEventArgs)
    
    ''' <summary>
    ''' The short attribute form is used again here, with no change in meaning.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoNFCompletedEventArgs)
    
End Namespace
