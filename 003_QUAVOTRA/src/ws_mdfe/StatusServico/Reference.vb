' Declares the signature an mdfeStatusServicoMDF completion handler must have: the sender object
' and an mdfeStatusServicoMDFCompletedEventArgs.
Option Strict On
Option Explicit On


Namespace ws_mdfe.StatusServico
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub mdfeStatusServicoMDFCompletedEventHandler(ByVal sender As Object, ByVal e As mdfeStatusServicoMDFCompletedEventArgs)
    
End Namespace
