' Declares the signature an mdfeConsultaMDF completion handler must have: the sender and an
' mdfeConsultaMDFCompletedEventArgs.
Option Strict On
Option Explicit On


Namespace ws_mdfe.hom.Consulta
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub mdfeConsultaMDFCompletedEventHandler(ByVal sender As Object, ByVal e As mdfeConsultaMDFCompletedEventArgs)
    
End Namespace
