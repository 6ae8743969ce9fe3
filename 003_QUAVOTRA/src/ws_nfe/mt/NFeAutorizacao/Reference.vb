Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfe.mt.NFeAutorizacao
    
    ''' <summary>
    ''' Same names and signatures as the other states' production handlers, but each namespace
    ''' yields a distinct delegate type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteCompletedEventArgs)
    
    ''' <summary>
    ''' Zip here and ZIP in go and ms differ only by case. VB code treats them as one name, while
    ''' reflection does not.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteZipCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteZipCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mt.NFeRetAutorizacao
    
    ''' <summary>
    ''' Handlers of this type receive sender as Object, so code that needs the calling proxy has to
    ''' cast it; the outcome of the call is read from e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRetAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRetAutorizacaoLoteCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mt.NfeConsultaCadastro
    
    ''' <summary>
    ''' The registry lookup handler exists for each environment of this state, and each is bound to
    ''' its own EventArgs type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub consultaCadastroCompletedEventHandler(ByVal sender As Object, ByVal e As consultaCadastroCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mt.NfeConsultaProtocolo
    
    ''' <summary>
    ''' The e parameter names nfeConsultaNFCompletedEventArgs without qualification, so it binds to
    ''' the class of that name in ws_nfe.mt.NfeConsultaProtocolo and not to one in another
    ''' namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mt.NfeInutilizacao
    
    ''' <summary>
    ''' Delegate types with matching signatures still cannot be assigned to one another: passing
    ''' this one where the hom delegate is expected needs a new delegate built from the same method.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeInutilizacaoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacaoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mt.NfeStatusServico
    
    ''' <summary>
    ''' GeneratedCodeAttribute marks the declaration as tool output, so changes made here are lost
    ''' if the tool rewrites the file; adapt behaviour in the handlers that attach to it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeStatusServicoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServicoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mt.RecepcaoEvento
    
    ''' <summary>
    ''' Declared as a Sub, so a handler returns nothing to the raiser; any result must be taken from
    ''' e and acted on inside the handler itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mt.hom.NFeAutorizacao
    
    ''' <summary>
    ''' hom declarations mirror production. A handler method written once can be attached to both
    ''' events through AddressOf, because their signatures are identical.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteCompletedEventArgs)
    
    ''' <summary>
    ''' If this namespace and the production one are both imported in one file, an unqualified
    ''' reference to this name is ambiguous, so the hom part of the namespace must be written out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteZipCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteZipCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mt.hom.NFeRetAutorizacao
    
    ''' <summary>
    ''' Through relaxed delegate conversion, VB also lets AddressOf attach a method that declares no
    ''' parameters at all; such a handler then ignores both sender and e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRetAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRetAutorizacaoLoteCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mt.hom.NfeConsultaCadastro
    
    ''' <summary>
    ''' Among the mt handlers, only this registry lookup name drops the nfe prefix and starts in
    ''' lower case; the pe namespaces declare no registry lookup handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub consultaCadastroCompletedEventHandler(ByVal sender As Object, ByVal e As consultaCadastroCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mt.hom.NfeConsultaProtocolo
    
    ''' <summary>
    ''' Here e refers to the class declared in ws_nfe.mt.hom.NfeConsultaProtocolo. A handler typed
    ''' for the production args only binds when the two argument types are compatible.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mt.hom.NfeInutilizacao
    
    ''' <summary>
    ''' As with every delegate in this file, Option Strict Off leaves the late binding of sender to
    ''' runtime, so a wrong cast inside a handler fails only when the event is raised.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeInutilizacaoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacaoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mt.hom.NfeStatusServico
    
    ''' <summary>
    ''' The status handler takes the same two parameters as the other handlers. Because the e types
    ''' differ, a single method cannot be typed to serve more than one of them unless it widens e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeStatusServicoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServicoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mt.hom.RecepcaoEvento
    
    ''' <summary>
    ''' This is the last hom delegate for mt; it closes the set of seven handler types that also
    ''' exists in production, one for each service namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoCompletedEventArgs)
    
End Namespace
