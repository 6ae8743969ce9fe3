' Declares the signature an nfeConsultaNF completion handler must have: the sender object and an
' nfeConsultaNFCompletedEventArgs.
Option Strict On
Option Explicit On


Namespace ws_nfce.am.hom.NfeConsultaProtocolo
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub nfeConsultaNFCompletedEventHandler(ByVal sender As Object, ByVal e As nfeConsultaNFCompletedEventArgs)
    
End Namespace
