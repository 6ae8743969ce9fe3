' Declares the signature an nfeInutilizacaoNF completion handler must have: the sender object and
' an nfeInutilizacaoNFCompletedEventArgs.
Option Strict On
Option Explicit On


Namespace ws_nfce.am.NfeInutilizacao
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeInutilizacaoNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeInutilizacaoNFCompletedEventArgs)
    
End Namespace
