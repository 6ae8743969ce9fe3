' Declares the signature an mdfeRecepcaoEvento completion handler must have: the sender object and
' an mdfeRecepcaoEventoCompletedEventArgs.
Option Strict On
Option Explicit On


Namespace ws_mdfe.hom.RecepcaoEvento
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub mdfeRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As mdfeRecepcaoEventoCompletedEventArgs)
    
End Namespace
