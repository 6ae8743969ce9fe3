Imports QUAVOTRA.Quadatro.Recursos.Faturamento.NFE.Util
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfse.rs.caxias.nfse
    
    ''' <summary>
    ''' The args carry no result, only Error and Cancelled. Check Error before treating the call as
    ''' successful.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub CancelarNfseCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Like the cancel handler, this gets plain AsyncCompletedEventArgs; calling
    ''' e.RaiseExceptionIfNecessary() throws if the call failed or was cancelled, which is a compact
    ''' way to enforce the check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub ConsultarLoteRpsCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' All three delegates share the same signature, so one method taking (Object,
    ''' AsyncCompletedEventArgs) can be attached to any of these completion events.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub ConsultarNfseFaixaCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
End Namespace
