' Declares two completion-handler signatures, one for nfeAutorizacaoLote and one for
' nfeAutorizacaoLoteZip; each takes the sender object plus that operation's own CompletedEventArgs
' type, so the two cannot be swapped.
Option Strict On
Option Explicit On


Namespace ws_nfce.am.hom.NFeAutorizacao
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeAutorizacaoLoteZipCompletedEventHandler(ByVal sender As Object, ByVal e As nfeAutorizacaoLoteZipCompletedEventArgs)
    
End Namespace
