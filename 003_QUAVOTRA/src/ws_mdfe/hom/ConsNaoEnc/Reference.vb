' Declares the signature an mdfeConsNaoEnc completion handler must have: the sender and an
' mdfeConsNaoEncCompletedEventArgs.
Option Strict On
Option Explicit On


Namespace ws_mdfe.hom.ConsNaoEnc
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub mdfeConsNaoEncCompletedEventHandler(ByVal sender As Object, ByVal e As mdfeConsNaoEncCompletedEventArgs)
    
End Namespace
