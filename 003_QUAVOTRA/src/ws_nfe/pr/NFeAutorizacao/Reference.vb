Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfe.pr.NFeAutorizacao
    
    ''' <summary>
    ''' A method with this signature can be attached with AddressOf to the batch completion event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteCompletedEventArgs)
    
    ''' <summary>
    ''' This is spelled Zip here but ZIP in the go and ms trees. Because VB ignores case, the same
    ''' source spelling resolves in each namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteZipCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteZipCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pr.NFeRetAutorizacao
    
    ''' <summary>
    ''' The result-retrieval handler keeps the Lote suffix, unlike the 4-suffixed name in the mg
    ''' tree.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRetAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRetAutorizacaoLoteCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pr.NfeConsultaCadastro
    
    ''' <summary>
    ''' consultaCadastro uses no nfe prefix, unlike the other handlers in this file.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub consultaCadastroCompletedEventHandler(ByVal sender As Object, ByVal e As consultaCadastroCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pr.NfeConsultaProtocolo
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pr.NfeInutilizacao
    
    ''' <summary>
    ''' nfeInutilizacaoNF... is the form shared with the ce, go and ms trees.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeInutilizacaoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacaoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pr.NfeStatusServico
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeStatusServicoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServicoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pr.RecepcaoEvento
    
    ''' <summary>
    ''' Only nfeRecepcaoEventoNF... is declared in pr.RecepcaoEvento. A reference to
    ''' nfeRecepcaoEventoCompletedEventHandler here does not resolve to a local type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pr.hom.NFeAutorizacao
    
    ''' <summary>
    ''' pr.hom.NFeAutorizacao repeats the pr names, including the Zip spelling.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteZipCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteZipCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pr.hom.NFeRetAutorizacao
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRetAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRetAutorizacaoLoteCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pr.hom.NfeConsultaCadastro
    
    ''' <summary>
    ''' This is the hom copy of consultaCadastro, resolved against pr.hom arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub consultaCadastroCompletedEventHandler(ByVal sender As Object, ByVal e As consultaCadastroCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pr.hom.NfeConsultaProtocolo
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pr.hom.NfeInutilizacao
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeInutilizacaoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacaoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pr.hom.NfeStatusServico
    
    ''' <summary>
    ''' The status handler keeps the NF suffix and the same shape as the other handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeStatusServicoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServicoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pr.hom.RecepcaoEvento
    
    ''' <summary>
    ''' pr.hom.RecepcaoEvento declares only the NF-suffixed handler, matching pr.RecepcaoEvento.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoNFCompletedEventArgs)
    
End Namespace
