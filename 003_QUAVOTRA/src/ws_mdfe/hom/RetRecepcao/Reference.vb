' Declares the signature an mdfeRetRecepcao completion handler must have: the sender and an
' mdfeRetRecepcaoCompletedEventArgs.
Option Strict On
Option Explicit On


Namespace ws_mdfe.hom.RetRecepcao
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub mdfeRetRecepcaoCompletedEventHandler(ByVal sender As Object, ByVal e As mdfeRetRecepcaoCompletedEventArgs)
    
End Namespace
