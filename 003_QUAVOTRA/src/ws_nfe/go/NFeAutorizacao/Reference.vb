' Defines the completion-handler delegate types for the web service client calls, grouped by
' service in namespaces under the go and go.hom trees. Every delegate takes sender As Object and
' an arguments object whose class is looked up in the same namespace. Because of that, the two
' trees form separate type families even where every name matches. To move a caller from one tree
' to the other, change its Imports or qualification, and make sure its handler bodies expect the
' arguments type from the new namespace.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfe.go.NFeAutorizacao
    
    ''' <summary>
    ''' A handler bound to this type receives the raising object as sender and the typed arguments
    ''' as e, and it has no return value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteCompletedEventArgs)
    
    ''' <summary>
    ''' VB identifiers ignore case, so code in this namespace that writes ...LoteZip... reaches this
    ''' ZIP-spelled type. For the same reason, a second declaration here that differed only in case
    ''' would clash with this one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteZIPCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteZIPCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.go.NFeRetAutorizacao
    
    ''' <summary>
    ''' The result-retrieval call has a single handler type, and its arguments class follows the
    ''' same naming pattern as the batch delegates.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRetAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRetAutorizacaoLoteCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.go.NfeConsultaCadastro
    
    ''' <summary>
    ''' This handler is named after consultaCadastro, not with the nfe prefix, so search for that
    ''' spelling when wiring its event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub consultaCadastroCompletedEventHandler(ByVal sender As Object, ByVal e As consultaCadastroCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.go.NfeConsultaProtocolo
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.go.NfeInutilizacao
    
    ''' <summary>
    ''' This has the same shape as its siblings, and the arguments class is resolved inside
    ''' go.NfeInutilizacao.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeInutilizacaoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacaoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.go.NfeStatusServico
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeStatusServicoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServicoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.go.RecepcaoEvento
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.go.hom.NFeAutorizacao
    
    ''' <summary>
    ''' go.hom.NFeAutorizacao repeats go.NFeAutorizacao name for name. Keeping the two in step lets
    ''' a caller switch trees by changing only the namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteZIPCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteZIPCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.go.hom.NFeRetAutorizacao
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRetAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRetAutorizacaoLoteCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.go.hom.NfeConsultaCadastro
    
    ''' <summary>
    ''' This mirrors the consultaCadastro handler of the go tree, but it binds to the go.hom
    ''' arguments class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub consultaCadastroCompletedEventHandler(ByVal sender As Object, ByVal e As consultaCadastroCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.go.hom.NfeConsultaProtocolo
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.go.hom.NfeInutilizacao
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeInutilizacaoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacaoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.go.hom.NfeStatusServico
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeStatusServicoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServicoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.go.hom.RecepcaoEvento
    
    ''' <summary>
    ''' The go.hom.RecepcaoEvento namespace ends with one handler, like go.RecepcaoEvento. It has no
    ''' NF-suffixed variant.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoCompletedEventArgs)
    
End Namespace
