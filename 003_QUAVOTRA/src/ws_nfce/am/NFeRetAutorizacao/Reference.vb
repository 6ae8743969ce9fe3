' Declares the signature an nfeRetAutorizacaoLote completion handler must have: the sender object
' and an nfeRetAutorizacaoLoteCompletedEventArgs.
Option Strict On
Option Explicit On


Namespace ws_nfce.am.NFeRetAutorizacao
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRetAutorizacaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRetAutorizacaoLoteCompletedEventArgs)
    
End Namespace
