' Declares completion-handler delegates for two parallel namespaces, ws_nfse.rs.caxias.nfse and
' ws_nfse.rs.caxias.nfsehomol, with one delegate per operation name. Each is a Sub taking the
' raising object as sender and an operation-specific arguments type as e, so handlers learn
' outcomes only through e. Both namespaces reuse the same delegate names, yet each declaration is
' a distinct type. A handler instance made for one cannot be stored as the other, though a single
' method can back both through AddressOf. The nfsehomol block here lists no obterNumeracao
' delegate.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfse.rs.caxias.nfse
    
    ''' <summary>
    ''' This is the inutilizacao completion shape, a distinct type from the ws_nfe nfeInutilizacaoNF
    ''' delegates despite the matching two-parameter layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub inutilizacaoCompletedEventHandler(ByVal sender As Object, ByVal e As inutilizacaoCompletedEventArgs)
    
    ''' <summary>
    ''' This is the ping completion delegate, and like every delegate here it is a Sub, so any reply
    ''' data arrives only through e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub pingCompletedEventHandler(ByVal sender As Object, ByVal e As pingCompletedEventArgs)
    
    ''' <summary>
    ''' This is the cancelarNotaFiscal completion delegate. It is a separate type from the
    ''' cancelarLote and anularNotaFiscal delegates, so each needs its own handler instance.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub cancelarNotaFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarNotaFiscalCompletedEventArgs)
    
    ''' <summary>
    ''' Completion of obterCriticaLote for batches sent through enviarLoteNotas. The SOLRIFEN batches use
    ''' their own critica delegate further down.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterCriticaLoteCompletedEventHandler(ByVal sender As Object, ByVal e As obterCriticaLoteCompletedEventArgs)
    
    ''' <summary>
    ''' Status query for SOLRIFEN batches. It is separate from the note-batch queries, so its handler
    ''' type does not match theirs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterStatusLoteSolrifenCompletedEventHandler(ByVal sender As Object, ByVal e As obterStatusLoteSolrifenCompletedEventArgs)
    
    ''' <summary>
    ''' This is the consultarNotaFiscal completion delegate. It has the same layout as the
    ''' obterNotaFiscal delegate, but the two cannot be assigned to each other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub consultarNotaFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As consultarNotaFiscalCompletedEventArgs)
    
    ''' <summary>
    ''' This is the obterNumeracao completion delegate, and the nfsehomol block below declares no
    ''' delegate of this name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterNumeracaoCompletedEventHandler(ByVal sender As Object, ByVal e As obterNumeracaoCompletedEventArgs)
    
    ''' <summary>
    ''' This is the enviarLoteNotas completion delegate. enviarLoteSolrifen and enviarLoteCupom each
    ''' have their own delegate type, so every send path subscribes separately.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub enviarLoteNotasCompletedEventHandler(ByVal sender As Object, ByVal e As enviarLoteNotasCompletedEventArgs)
    
    ''' <summary>
    ''' Completion signature for SOLRIFEN batch submission.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub enviarLoteSolrifenCompletedEventHandler(ByVal sender As Object, ByVal e As enviarLoteSolrifenCompletedEventArgs)
    
    ''' <summary>
    ''' This is the obterLoteNotaFiscal completion delegate, and its e carries its own arguments
    ''' type rather than the obterNotaFiscal one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterLoteNotaFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As obterLoteNotaFiscalCompletedEventArgs)
    
    ''' <summary>
    ''' This is the obterNotasEmPDF completion delegate. Its PNG counterpart below shares the
    ''' layout, and one method can serve both if its second parameter is a common base of both
    ''' arguments types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterNotasEmPDFCompletedEventHandler(ByVal sender As Object, ByVal e As obterNotasEmPDFCompletedEventArgs)
    
    ''' <summary>
    ''' This is the cancelarLote completion delegate, separate from the cancelarNotaFiscal delegate
    ''' above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub cancelarLoteCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarLoteCompletedEventArgs)
    
    ''' <summary>
    ''' This is the obterReciboLote completion delegate. Handlers attached through AddressOf may
    ''' drop both parameters under relaxed delegate conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterReciboLoteCompletedEventHandler(ByVal sender As Object, ByVal e As obterReciboLoteCompletedEventArgs)
    
    ''' <summary>
    ''' This is the obterNotaFiscal completion delegate. obterNotaFiscalXml below has a different
    ''' arguments type, so the two handlers are not interchangeable as declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterNotaFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As obterNotaFiscalCompletedEventArgs)
    
    ''' <summary>
    ''' This is the enviarLoteCupom completion delegate, the third enviarLote delegate alongside
    ''' enviarLoteNotas and enviarLoteSolrifen.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub enviarLoteCupomCompletedEventHandler(ByVal sender As Object, ByVal e As enviarLoteCupomCompletedEventArgs)
    
    ''' <summary>
    ''' This is the anularNotaFiscal completion delegate, its own type distinct from the
    ''' cancelarNotaFiscal delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub anularNotaFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As anularNotaFiscalCompletedEventArgs)
    
    ''' <summary>
    ''' Critica query for SOLRIFEN batches, separate from the note-batch critica.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterCriticaLoteSolrifenCompletedEventHandler(ByVal sender As Object, ByVal e As obterCriticaLoteSolrifenCompletedEventArgs)
    
    ''' <summary>
    ''' This is the obterNotaFiscalXml completion delegate. Sender is typed Object, so handlers cast
    ''' it to reach the raising object's members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterNotaFiscalXmlCompletedEventHandler(ByVal sender As Object, ByVal e As obterNotaFiscalXmlCompletedEventArgs)
    
    ''' <summary>
    ''' This is the obterNotasEmPNG completion delegate, which pairs with the obterNotasEmPDF
    ''' delegate above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterNotasEmPNGCompletedEventHandler(ByVal sender As Object, ByVal e As obterNotasEmPNGCompletedEventArgs)
    
End Namespace

Namespace ws_nfse.rs.caxias.nfsehomol
    
    ''' <summary>
    ''' This is the first of the nfsehomol delegates, and each one repeats an nfse name as a new
    ''' type, so handler instances do not cross between the two blocks.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub inutilizacaoCompletedEventHandler(ByVal sender As Object, ByVal e As inutilizacaoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub pingCompletedEventHandler(ByVal sender As Object, ByVal e As pingCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub cancelarNotaFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarNotaFiscalCompletedEventArgs)
    
    ''' <summary>
    ''' This is the obterCriticaLote completion delegate under nfsehomol, a separate type from the
    ''' obterCriticaLoteSolrifen delegate further down.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterCriticaLoteCompletedEventHandler(ByVal sender As Object, ByVal e As obterCriticaLoteCompletedEventArgs)
    
    ''' <summary>
    ''' This is the obterStatusLoteSolrifen completion delegate for nfsehomol, a type apart from the
    ''' nfse delegate of the same name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterStatusLoteSolrifenCompletedEventHandler(ByVal sender As Object, ByVal e As obterStatusLoteSolrifenCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub consultarNotaFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As consultarNotaFiscalCompletedEventArgs)
    
    ''' <summary>
    ''' This is the enviarLoteNotas completion delegate, and in this block it follows
    ''' consultarNotaFiscal directly, with no obterNumeracao delegate between them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub enviarLoteNotasCompletedEventHandler(ByVal sender As Object, ByVal e As enviarLoteNotasCompletedEventArgs)
    
    ''' <summary>
    ''' This is the enviarLoteSolrifen completion delegate under nfsehomol, separate from
    ''' enviarLoteNotas and enviarLoteCupom.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub enviarLoteSolrifenCompletedEventHandler(ByVal sender As Object, ByVal e As enviarLoteSolrifenCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterLoteNotaFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As obterLoteNotaFiscalCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterNotasEmPDFCompletedEventHandler(ByVal sender As Object, ByVal e As obterNotasEmPDFCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub cancelarLoteCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarLoteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterReciboLoteCompletedEventHandler(ByVal sender As Object, ByVal e As obterReciboLoteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterNotaFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As obterNotaFiscalCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub enviarLoteCupomCompletedEventHandler(ByVal sender As Object, ByVal e As enviarLoteCupomCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub anularNotaFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As anularNotaFiscalCompletedEventArgs)
    
    ''' <summary>
    ''' This is the obterCriticaLoteSolrifen completion delegate for nfsehomol, and its unqualified
    ''' arguments type name resolves from this namespace outward.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterCriticaLoteSolrifenCompletedEventHandler(ByVal sender As Object, ByVal e As obterCriticaLoteSolrifenCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterNotaFiscalXmlCompletedEventHandler(ByVal sender As Object, ByVal e As obterNotaFiscalXmlCompletedEventArgs)
    
    ''' <summary>
    ''' This is the last nfsehomol delegate, the obterNotasEmPNG counterpart of obterNotasEmPDF with
    ''' the same layout but a separate type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub obterNotasEmPNGCompletedEventHandler(ByVal sender As Object, ByVal e As obterNotasEmPNGCompletedEventArgs)
    
End Namespace
