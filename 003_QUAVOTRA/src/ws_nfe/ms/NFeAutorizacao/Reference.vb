' Declares the completion-handler delegate types for each service client, in namespaces under the
' ms and ms.hom trees. Every delegate takes sender As Object and an arguments class that is
' resolved inside its own namespace. Delegates with the same name in the two trees are therefore
' unrelated types. Callers choose a tree through Imports or qualification, and their handler
' parameters must use that tree's arguments class. Option Strict Off applies only to this file,
' permitting implicit narrowing conversions and late binding within it.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfe.ms.NFeAutorizacao
    
    ''' <summary>
    ''' A method with this signature can be attached to the batch completion event with AddressOf.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteCompletedEventArgs)
    
    ''' <summary>
    ''' The ZIP spelling is matched case-insensitively by VB, so ...LoteZip... written in this
    ''' namespace refers to this type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteZIPCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteZIPCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ms.NFeRetAutorizacao
    
    ''' <summary>
    ''' The result-retrieval handler's arguments class is named to match the delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRetAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRetAutorizacaoLoteCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ms.NfeConsultaCadastro
    
    ''' <summary>
    ''' consultaCadastro drops the nfe prefix, so it is the name to look for when binding the
    ''' registry-query completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub consultaCadastroCompletedEventHandler(ByVal sender As Object, ByVal e As consultaCadastroCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ms.NfeConsultaProtocolo
    
    ''' <summary>
    ''' This follows the same shape as the other handlers, with no return value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ms.NfeInutilizacao
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeInutilizacaoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacaoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ms.NfeStatusServico
    
    ''' <summary>
    ''' The status handler keeps the NF suffix, as in the go and pr trees.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeStatusServicoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServicoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ms.RecepcaoEvento
    
    ''' <summary>
    ''' ms.RecepcaoEvento declares only this handler, with no NF-suffixed variant.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ms.hom.NFeAutorizacao
    
    ''' <summary>
    ''' ms.hom.NFeAutorizacao mirrors ms.NFeAutorizacao name for name, so switching trees needs no
    ''' renaming.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteZIPCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteZIPCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ms.hom.NFeRetAutorizacao
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRetAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRetAutorizacaoLoteCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ms.hom.NfeConsultaCadastro
    
    ''' <summary>
    ''' This is the hom copy of consultaCadastro, bound to the ms.hom arguments class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub consultaCadastroCompletedEventHandler(ByVal sender As Object, ByVal e As consultaCadastroCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ms.hom.NfeConsultaProtocolo
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ms.hom.NfeInutilizacao
    
    ''' <summary>
    ''' GeneratedCode is the short form of GeneratedCodeAttribute, so the attribute is identical to
    ''' the one on the other delegates.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeInutilizacaoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacaoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ms.hom.NfeStatusServico
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeStatusServicoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServicoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.ms.hom.RecepcaoEvento
    
    ''' <summary>
    ''' The last delegate in this tree matches ms.RecepcaoEvento and is resolved against ms.hom
    ''' arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoCompletedEventArgs)
    
End Namespace
