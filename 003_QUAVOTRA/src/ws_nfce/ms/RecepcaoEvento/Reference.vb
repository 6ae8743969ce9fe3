' Declares the signature an nfeRecepcaoEvento completion handler must have: the sender object and
' an nfeRecepcaoEventoCompletedEventArgs.
Option Strict On
Option Explicit On


Namespace ws_nfce.ms.RecepcaoEvento
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As nfeRecepcaoEventoCompletedEventArgs)
    
End Namespace
