Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfe.pe.NFeAutorizacao
    
    ''' <summary>
    ''' Same names as the other states that use nfeAutorizacaoLote. They remain distinct types
    ''' because the namespace differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteCompletedEventArgs)
    
    ''' <summary>
    ''' Zip is written with this casing in pe as well. Code that looks the type up by reflection
    ''' must use exactly this spelling, as casing matters there.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteZipCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteZipCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pe.NFeRetAutorizacao
    
    ''' <summary>
    ''' The batch result query handler is declared under NFeRetAutorizacao, apart from the
    ''' submission namespace, so code handling both results must name two namespaces.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRetAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRetAutorizacaoLoteCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pe.NfeConsultaProtocolo
    
    ''' <summary>
    ''' Binding e to this namespace's nfeConsultaNFCompletedEventArgs keeps pe and mt protocol query
    ''' results apart at compile time, even though the type names are identical.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pe.NfeInutilizacao
    
    ''' <summary>
    ''' Handlers are attached with AddHandler and AddressOf. If a handler is never detached, the
    ''' source that raises the event keeps a reference to the handler's object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeInutilizacaoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacaoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pe.NfeStatusServico
    
    ''' <summary>
    ''' The sender parameter is typed Object rather than a proxy class, so one handler body can
    ''' serve several raisers, provided it does not depend on their concrete type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeStatusServicoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServicoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pe.RecepcaoEvento
    
    ''' <summary>
    ''' Event submission here uses nfeRecepcaoEventoCompleted, without the NF suffix that pr uses.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pe.hom.NFeAutorizacao
    
    ''' <summary>
    ''' The hom copy keeps the production names. Only the namespace separates the two environments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteCompletedEventArgs)
    
    ''' <summary>
    ''' Code that imports both pe.NFeAutorizacao and pe.hom.NFeAutorizacao has to qualify this name,
    ''' because both namespaces declare a type of the same name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteZipCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteZipCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pe.hom.NFeRetAutorizacao
    
    ''' <summary>
    ''' Mirrors the production result query handler. Moving a handler between environments means
    ''' changing the namespace used for the e parameter, not the method name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRetAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRetAutorizacaoLoteCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pe.hom.NfeConsultaProtocolo
    
    ''' <summary>
    ''' GeneratedCodeAttribute tags this hom declaration as tool output, so lasting changes belong
    ''' in the code that consumes the delegate rather than here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pe.hom.NfeInutilizacao
    
    ''' <summary>
    ''' The void signature means several methods can be combined on one event; each runs in turn and
    ''' receives the same sender and e objects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeInutilizacaoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacaoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pe.hom.NfeStatusServico
    
    ''' <summary>
    ''' The status handler for this hom namespace takes sender and e like every other handler, with
    ''' e resolved to the status args class of ws_nfe.pe.hom.NfeStatusServico.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeStatusServicoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServicoNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.pe.hom.RecepcaoEvento
    
    ''' <summary>
    ''' As in production, the event handler type has no NF suffix. Its EventArgs type must be the
    ''' one declared in this hom namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoCompletedEventArgs)
    
End Namespace
