' Declares the signature a cteRecepcaoEvento completion handler must have: the sender object and a
' cteRecepcaoEventoCompletedEventArgs.
Option Strict On
Option Explicit On


Namespace ws_cte.pr.CteRecepcaoEvento
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub cteRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As cteRecepcaoEventoCompletedEventArgs)
    
End Namespace
