' Declares the signature an mdfeDistDFeInteresse completion handler must have: the sender object
' and an mdfeDistDFeInteresseCompletedEventArgs.
Option Strict On
Option Explicit On


Namespace ws_mdfe.hom.DistribuicaoDFe
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub mdfeDistDFeInteresseCompletedEventHandler(ByVal sender As Object, ByVal e As mdfeDistDFeInteresseCompletedEventArgs)
    
End Namespace
