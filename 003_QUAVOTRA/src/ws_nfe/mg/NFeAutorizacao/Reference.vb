' Declares the completion-handler delegates for the service clients in the mg and mg.hom namespace
' trees. Each delegate passes the raising object as sender and an arguments object from its own
' namespace as e. Several names here carry a 4, such as NFeAutorizacao4Lote...,
' nfeRetAutorizacao4..., nfeInutilizacao4... and nfeStatusServico4.... Code moved here from
' another state's tree must therefore rename the handler types as well as change the namespace.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfe.mg.NFeAutorizacao
    
    ''' <summary>
    ''' The 4 in the name also appears in the arguments class. Both must be spelled the same way at
    ''' every place a handler is declared or attached.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub NFeAutorizacao4LoteCompletedEventHandler(ByVal sender As Object, ByVal e As NFeAutorizacao4LoteCompletedEventArgs)
    
    ''' <summary>
    ''' This is the Zip counterpart of the previous delegate. VB's case-insensitive lookup means Zip
    ''' and ZIP spellings resolve to the same type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub NFeAutorizacao4LoteZipCompletedEventHandler(ByVal sender As Object, ByVal e As NFeAutorizacao4LoteZipCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mg.NFeRetAutorizacao
    
    ''' <summary>
    ''' The result-retrieval handler takes a 4 and drops the Lote suffix, unlike its counterparts in
    ''' other trees.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRetAutorizacao4CompletedEventHandler(ByVal sender As Object, ByVal e As nfeRetAutorizacao4CompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mg.NfeConsultaProtocolo
    
    ''' <summary>
    ''' This name has no 4, so it matches the consulta handler naming used in the other trees.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mg.NfeInutilizacao
    
    ''' <summary>
    ''' nfeInutilizacao4 has neither the NF suffix nor the NF…CompletedEventArgs naming that other
    ''' trees use.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeInutilizacao4CompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacao4CompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mg.NfeStatusServico
    
    ''' <summary>
    ''' The status handler likewise uses 4 in place of the NF suffix.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeStatusServico4CompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServico4CompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mg.RecepcaoEvento
    
    ''' <summary>
    ''' The event reception handler keeps the plain name with no 4.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mg.hom.NFeAutorizacao
    
    ''' <summary>
    ''' mg.hom repeats the mg names exactly. Only the namespace separates the two type families.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub NFeAutorizacao4LoteCompletedEventHandler(ByVal sender As Object, ByVal e As NFeAutorizacao4LoteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub NFeAutorizacao4LoteZipCompletedEventHandler(ByVal sender As Object, ByVal e As NFeAutorizacao4LoteZipCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mg.hom.NFeRetAutorizacao
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRetAutorizacao4CompletedEventHandler(ByVal sender As Object, ByVal e As nfeRetAutorizacao4CompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mg.hom.NfeConsultaProtocolo
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mg.hom.NfeInutilizacao
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeInutilizacao4CompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacao4CompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mg.hom.NfeStatusServico
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeStatusServico4CompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServico4CompletedEventArgs)
    
End Namespace

Namespace ws_nfe.mg.hom.RecepcaoEvento
    
    ''' <summary>
    ''' The hom tree ends with the event reception handler, spelled as in mg.RecepcaoEvento.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoCompletedEventArgs)
    
End Namespace
