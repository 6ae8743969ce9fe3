' Declares the signature an nfeStatusServicoNF completion handler must have: the sender object and
' an nfeStatusServicoNFCompletedEventArgs.
Option Strict On
Option Explicit On


Namespace ws_nfce.am.NfeStatusServico
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeStatusServicoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeStatusServicoNFCompletedEventArgs)
    
End Namespace
