' Declares the signature an mdfeRecepcaoLote completion handler must have: the sender and an
' mdfeRecepcaoLoteCompletedEventArgs.
Option Strict On
Option Explicit On


Namespace ws_mdfe.hom.Recepcao
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub mdfeRecepcaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As mdfeRecepcaoLoteCompletedEventArgs)
    
End Namespace
