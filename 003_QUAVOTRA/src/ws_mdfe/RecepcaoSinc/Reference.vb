' Declares the signature an mdfeRecepcao completion handler must have: the sender and an
' mdfeRecepcaoCompletedEventArgs.
Option Strict On
Option Explicit On


Namespace ws_mdfe.RecepcaoSinc
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub mdfeRecepcaoCompletedEventHandler(ByVal sender As Object, ByVal e As mdfeRecepcaoCompletedEventArgs)
    
End Namespace
