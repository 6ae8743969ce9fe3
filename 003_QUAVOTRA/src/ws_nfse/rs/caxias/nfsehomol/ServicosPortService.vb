Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ws_nfse.rs.caxias.nfsehomol
    
    ''' <summary>
    ''' Proxy for the invoice service. Each operation has a blocking method plus two Async overloads
    ''' that report through a matching Completed event. The XmlInclude list lets the serializer
    ''' write and read these derived types wherever a base type is declared. Dropping one makes any
    ''' message carrying that subtype fail to serialize.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServicosPortSoap11", [Namespace]:="http://nfse.abrasf.org.br"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(tcMensagemRetornoLote)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(tcCompNfse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(tcRetCancelamento)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(tcMensagemRetorno))>  _
    Public Class ServicosPortService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One completion callback per operation. Each is created on the first Async call and
        ''' reused afterwards, so it is not rebuilt for every request.
        ''' </summary>
        Private enviarLoteNotasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field stays Nothing until obterNotasEmPDFAsync first runs. After that it keeps the
        ''' delegate bound to OnobterNotasEmPDFOperationCompleted for the life of the instance, and
        ''' nothing in this class clears it.
        ''' </summary>
        Private obterNotasEmPDFOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Backs pingAsync only. The completion it feeds carries a result typed as Object, like the
        ''' blocking ping, so handlers get no typed shape either.
        ''' </summary>
        Private pingOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Used only by the typed obterReciboLoteAsync. The String form of obterReciboLote further
        ''' down is blocking only and never touches this field.
        ''' </summary>
        Private obterReciboLoteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by the Is Nothing check in obterLoteNotaFiscalAsync. The first call and every
        ''' later call on the same instance then share one delegate.
        ''' </summary>
        Private obterLoteNotaFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Follows the same lazy rule as the fields above. It feeds
        ''' OnobterCriticaLoteOperationCompleted, which wraps the invoke results in
        ''' obterCriticaLoteCompletedEventArgs.
        ''' </summary>
        Private obterCriticaLoteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Backs a one-way operation. The callback it holds raises a plain AsyncCompletedEventArgs,
        ''' because there are no Results to hand on.
        ''' </summary>
        Private RecepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Also backs a one-way operation. A completion through this callback reports only
        ''' delivery, a transport error or cancellation.
        ''' </summary>
        Private enviarLoteCupomOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' One-way as well. The asynchronous consultarNotaFiscal path ends in an event that holds
        ''' no lookup data.
        ''' </summary>
        Private consultarNotaFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Backs only the typed obterNotaFiscalXmlAsync. The String overload of obterNotaFiscalXml
        ''' below has no asynchronous counterpart.
        ''' </summary>
        Private obterNotaFiscalXmlOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Another one-way operation. Its completion reports only whether sending worked, whatever
        ''' the operation name suggests.
        ''' </summary>
        Private RecepcionarLoteRpsSincronoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' One-way. A completion through this callback cannot tell the caller whether the server
        ''' cancelled anything.
        ''' </summary>
        Private CancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Request/response. The callback moves the obterNotasEmPNG results into
        ''' obterNotasEmPNGCompletedEventArgs.
        ''' </summary>
        Private obterNotasEmPNGOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' One-way. The event it leads to exposes only Error, Cancelled and UserState.
        ''' </summary>
        Private inutilizacaoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Request/response. The completion passes the reply on through
        ''' cancelarLoteCompletedEventArgs.
        ''' </summary>
        Private cancelarLoteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' One-way. No invoice range reaches the handler through this callback.
        ''' </summary>
        Private ConsultarNfseFaixaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Request/response. This field is separate from the one for obterNotaFiscalXml, so each
        ''' operation caches its own delegate.
        ''' </summary>
        Private obterNotaFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' One-way. The callback raises a plain AsyncCompletedEventArgs.
        ''' </summary>
        Private SubstituirNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Request/response. Only the typed cancelarNotaFiscalAsync fills this field; the String
        ''' form of cancelarNotaFiscal does not.
        ''' </summary>
        Private cancelarNotaFiscalOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' One-way, like the other ConsultarNfse operations that use the abrasf namespace.
        ''' </summary>
        Private ConsultarNfseServicoPrestadoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' One-way. The completion carries no correction result.
        ''' </summary>
        Private corrigirNFSeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' One-way. The completion carries no generated invoice.
        ''' </summary>
        Private GerarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' One-way. The callback has only Error, Cancelled and UserState to pass on.
        ''' </summary>
        Private ConsultarNfseServicoTomadoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' One-way. The completion holds no invoice for the RPS.
        ''' </summary>
        Private ConsultarNfsePorRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' One-way. This is the last of the per-operation callback fields, and each follows the
        ''' same lazy rule.
        ''' </summary>
        Private ConsultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has chosen UseDefaultCredentials, or once the constructor decides
        ''' the endpoint is not local. While it is false, moving Url away from a local host turns
        ''' default credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Default credentials are switched on only for a localhost endpoint on port 1024 or above.
        ''' Any other starting endpoint marks the choice as explicit, so later Url changes leave
        ''' UseDefaultCredentials alone.
        ''' </summary>
        Public Sub New()
            ' VB requires the base constructor call to come first. Every statement after it reads
            ' or writes properties held by SoapHttpClientProtocol, including the Url setter's test
            ' of MyBase.Url, so the base object has to exist before any of them run.
            MyBase.New
            ' Assigned through the shadowed Url property rather than MyBase, so the credential
            ' rule in its setter runs here too.
            Me.Url = Global.QUAVOTRA.My.MySettings.Default.QUAVOTRA_ws_nfse_rs_caxias_nfsehomol_ServicosPortService
            ' At this point the flag is still False, which is why the local case can later be
            ' undone by the Url setter.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed UseDefaultCredentials setter. As a
                ' side effect, that setter sets useDefaultCredentialsSetExplicitly to True.
                Me.UseDefaultCredentials = true
                ' This reset has to come after the line above. In the other order, the setter's
                ' side effect would leave the flag True. The Url setter would then never drop
                ' default credentials when the endpoint later moves from localhost to a remote
                ' host.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Marks the choice as explicit even though UseDefaultCredentials keeps the base
                ' class default. This stops the Url setter from ever changing it for this
                ' instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This property shadows the base one rather than overriding it. Code that holds this
        ''' object typed as SoapHttpClientProtocol sets the base Url directly and skips the
        ''' credential reset below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' The value is read straight from the base. The URL is therefore the same whether
                ' this object is held as ServicosPortService or as SoapHttpClientProtocol; only
                ' writes behave differently.
                Return MyBase.Url
            End Get
            Set
                ' The old URL must be tested before MyBase.Url is overwritten. For example, moving
                ' from localhost:8080 to a remote host, with no explicit credential choice, clears
                ' UseDefaultCredentials. This keeps the process identity from being sent to a host
                ' that was never opted into.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This is written through MyBase rather than Me on purpose. The shadowed
                    ' setter would also set useDefaultCredentialsSetExplicitly to True and pin the
                    ' choice. Example: moving from localhost:8080 to localhost:9090 skips this
                    ' line, because the new URL is still local, and default credentials stay on.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Any URL string is stored here without checks. A malformed value only fails
                ' later, when IsLocalFileSystemWebService parses it on the next assignment or the
                ' next call uses it.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property is shadowed for the same reason as Url: writes through the base type bypass
        ''' the flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' This returns the base flag as it is. A value switched off by the Url setter
                ' reads back as False here even though the flag field stays False.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base value is written before the flag is set. A write of False is pinned
                ' exactly like a write of True, so neither the constructor rule nor the Url setter
                ' changes it afterwards.
                MyBase.UseDefaultCredentials = value
                ' Any write, even of the current value, pins the setting. After it, the Url setter
                ' never changes UseDefaultCredentials again.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event has a hidden backing field, named with an Event suffix, that holds the
        ''' handler delegate. The On...OperationCompleted methods test that field to skip building
        ''' arguments when no handler is attached.
        ''' </summary>
        Public Event enviarLoteNotasCompleted As enviarLoteNotasCompletedEventHandler
        
        ''' <summary>
        ''' Raised by OnobterNotasEmPDFOperationCompleted with the invoke Results, Error, Cancelled
        ''' and UserState. When no handler is attached, the result of an obterNotasEmPDFAsync call
        ''' is dropped.
        ''' </summary>
        Public Event obterNotasEmPDFCompleted As obterNotasEmPDFCompletedEventHandler
        
        ''' <summary>
        ''' The pingCompletedEventArgs built for this event wraps results whose single entry is
        ''' typed only as Object.
        ''' </summary>
        Public Event pingCompleted As pingCompletedEventHandler
        
        ''' <summary>
        ''' Raised only for calls started through obterReciboLoteAsync. Blocking calls never raise
        ''' it.
        ''' </summary>
        Public Event obterReciboLoteCompleted As obterReciboLoteCompletedEventHandler
        
        ''' <summary>
        ''' Attach handlers before calling obterLoteNotaFiscalAsync. The handler check happens only
        ''' when the completion arrives, so a handler added late but before completion still runs.
        ''' </summary>
        Public Event obterLoteNotaFiscalCompleted As obterLoteNotaFiscalCompletedEventHandler
        
        ''' <summary>
        ''' Carries the outcome of obterCriticaLoteAsync. A handler should check Error and Cancelled
        ''' before it touches the result.
        ''' </summary>
        Public Event obterCriticaLoteCompleted As obterCriticaLoteCompletedEventHandler
        
        ''' <summary>
        ''' The handler receives a plain AsyncCompletedEventArgs, because RecepcionarLoteRps is
        ''' one-way.
        ''' </summary>
        Public Event RecepcionarLoteRpsCompleted As RecepcionarLoteRpsCompletedEventHandler
        
        ''' <summary>
        ''' One-way event. A raise without an Error means the coupon batch was sent, nothing more.
        ''' </summary>
        Public Event enviarLoteCupomCompleted As enviarLoteCupomCompletedEventHandler
        
        ''' <summary>
        ''' One-way event. Nothing from the consultation is available to the handler.
        ''' </summary>
        Public Event consultarNotaFiscalCompleted As consultarNotaFiscalCompletedEventHandler
        
        ''' <summary>
        ''' Raised with obterNotaFiscalXmlCompletedEventArgs built from the typed response. The
        ''' String overload never raises it.
        ''' </summary>
        Public Event obterNotaFiscalXmlCompleted As obterNotaFiscalXmlCompletedEventHandler
        
        ''' <summary>
        ''' One-way event, raised with AsyncCompletedEventArgs and no result.
        ''' </summary>
        Public Event RecepcionarLoteRpsSincronoCompleted As RecepcionarLoteRpsSincronoCompletedEventHandler
        
        ''' <summary>
        ''' One-way event. The handler learns only whether the cancel request failed in transport or
        ''' was cancelled locally.
        ''' </summary>
        Public Event CancelarNfseCompleted As CancelarNfseCompletedEventHandler
        
        ''' <summary>
        ''' Request/response event carrying the obterNotasEmPNG results.
        ''' </summary>
        Public Event obterNotasEmPNGCompleted As obterNotasEmPNGCompletedEventHandler
        
        ''' <summary>
        ''' One-way event, with no result for the voiding request.
        ''' </summary>
        Public Event inutilizacaoCompleted As inutilizacaoCompletedEventHandler
        
        ''' <summary>
        ''' Request/response event. The cancellation outcome can be read from the wrapped response.
        ''' </summary>
        Public Event cancelarLoteCompleted As cancelarLoteCompletedEventHandler
        
        ''' <summary>
        ''' One-way event, with no invoice range.
        ''' </summary>
        Public Event ConsultarNfseFaixaCompleted As ConsultarNfseFaixaCompletedEventHandler
        
        ''' <summary>
        ''' Request/response event built from the obterNotaFiscal results.
        ''' </summary>
        Public Event obterNotaFiscalCompleted As obterNotaFiscalCompletedEventHandler
        
        ''' <summary>
        ''' One-way event. No replacement invoice is passed to the handler.
        ''' </summary>
        Public Event SubstituirNfseCompleted As SubstituirNfseCompletedEventHandler
        
        ''' <summary>
        ''' Request/response event. Only the typed asynchronous call raises it.
        ''' </summary>
        Public Event cancelarNotaFiscalCompleted As cancelarNotaFiscalCompletedEventHandler
        
        ''' <summary>
        ''' One-way event, with no invoice list.
        ''' </summary>
        Public Event ConsultarNfseServicoPrestadoCompleted As ConsultarNfseServicoPrestadoCompletedEventHandler
        
        ''' <summary>
        ''' One-way event, with no correction confirmation.
        ''' </summary>
        Public Event corrigirNFSeCompleted As corrigirNFSeCompletedEventHandler
        
        ''' <summary>
        ''' One-way event, with no generated invoice.
        ''' </summary>
        Public Event GerarNfseCompleted As GerarNfseCompletedEventHandler
        
        ''' <summary>
        ''' One-way event, with no invoice list.
        ''' </summary>
        Public Event ConsultarNfseServicoTomadoCompleted As ConsultarNfseServicoTomadoCompletedEventHandler
        
        ''' <summary>
        ''' One-way event, with nothing for the RPS.
        ''' </summary>
        Public Event ConsultarNfsePorRpsCompleted As ConsultarNfsePorRpsCompletedEventHandler
        
        ''' <summary>
        ''' One-way event, with no batch status.
        ''' </summary>
        Public Event ConsultarLoteRpsCompleted As ConsultarLoteRpsCompletedEventHandler
        
        ''' <summary>
        ''' The empty first argument sends an empty SOAPAction, so the request is told apart only by
        ''' its body element and namespace. With Bare style the element name comes from the
        ''' parameter name, so renaming the enviarLoteNotasRequest parameter renames the element on
        ''' the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function enviarLoteNotas(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal enviarLoteNotasRequest As enviarLoteNotasRequest) As <System.Xml.Serialization.XmlElementAttribute("enviarLoteNotasResponse", [Namespace]:="http://ws.pc.gif.com.br/")> enviarLoteNotasResponse
            ' Invoke blocks until the reply arrives. A SOAP fault from the server surfaces as an
            ' exception here, not as a returned value.
            Dim results() As Object = Me.Invoke("enviarLoteNotas", New Object() {enviarLoteNotasRequest})
            ' For a Bare response the single body element is the first and only entry in results.
            ' The cast fails at run time if the element binds to some other type.
            Return CType(results(0),enviarLoteNotasResponse)
        End Function
        
        ''' <summary>
        ''' With no state object, this call cannot be told apart from others in CancelAsync, or in
        ''' handlers, when several run at once.
        ''' </summary>
        Public Overloads Sub enviarLoteNotasAsync(ByVal enviarLoteNotasRequest As enviarLoteNotasRequest)
            ' This overload only forwards to the two-argument form. Callback caching and dispatch
            ' therefore live in one place for both overloads.
            Me.enviarLoteNotasAsync(enviarLoteNotasRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back unchanged in the Completed event and is the key CancelAsync uses.
        ''' Give concurrent calls distinct objects.
        ''' </summary>
        Public Overloads Sub enviarLoteNotasAsync(ByVal enviarLoteNotasRequest As enviarLoteNotasRequest, ByVal userState As Object)
            ' The callback is cached in a field, so the delegate is allocated once per instance
            ' and operation.
            If (Me.enviarLoteNotasOperationCompleted Is Nothing) Then
                ' AddressOf binds the delegate to this instance. The cached callback keeps the
                ' proxy reachable while any call is pending, and it always raises events on this
                ' same object.
                Me.enviarLoteNotasOperationCompleted = AddressOf Me.OnenviarLoteNotasOperationCompleted
            End If
            ' This returns at once. The result arrives later through the cached callback, which
            ' the base class dispatches to the context captured when the call began, such as a UI
            ' thread.
            Me.InvokeAsync("enviarLoteNotas", New Object() {enviarLoteNotasRequest}, Me.enviarLoteNotasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Adapts the untyped callback argument into the typed event for this operation. The base
        ''' class always passes InvokeCompletedEventArgs here.
        ''' </summary>
        Private Sub OnenviarLoteNotasOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the outcome is dropped, including any error or
            ' cancellation. A failed background call then goes unnoticed.
            If (Not (Me.enviarLoteNotasCompletedEvent) Is Nothing) Then
                ' This cast relies on the base class handing InvokeCompletedEventArgs to the
                ' callback. Calling this method directly with any other object would throw
                ' InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged. Check
                ' Error and Cancelled before using the result.
                RaiseEvent enviarLoteNotasCompleted(Me, New enviarLoteNotasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as enviarLoteNotas: empty action, Bare style, and the body element named
        ''' after the parameter in the ws.pc.gif.com.br namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function obterNotasEmPDF(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal obterNotasEmPDFRequest As obterNotasEmPDFRequest) As <System.Xml.Serialization.XmlElementAttribute("obterNotasEmPDFResponse", [Namespace]:="http://ws.pc.gif.com.br/")> obterNotasEmPDFResponse
            ' Nothing is caught here. A SOAP fault, an HTTP error or a timeout propagates out of
            ' Invoke to the caller.
            Dim results() As Object = Me.Invoke("obterNotasEmPDF", New Object() {obterNotasEmPDFRequest})
            ' The reply must bind to obterNotasEmPDFResponse. A Nothing entry passes through CType
            ' as Nothing, so callers should test the result before reading it.
            Return CType(results(0),obterNotasEmPDFResponse)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as userState makes this call indistinguishable from other anonymous
        ''' obterNotasEmPDF calls running at the same time.
        ''' </summary>
        Public Overloads Sub obterNotasEmPDFAsync(ByVal obterNotasEmPDFRequest As obterNotasEmPDFRequest)
            Me.obterNotasEmPDFAsync(obterNotasEmPDFRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call and returns at once. The result arrives through
        ''' OnobterNotasEmPDFOperationCompleted and then the obterNotasEmPDFCompleted event.
        ''' </summary>
        Public Overloads Sub obterNotasEmPDFAsync(ByVal obterNotasEmPDFRequest As obterNotasEmPDFRequest, ByVal userState As Object)
            ' Lazily creates the cached callback. The field stays set for every later call on this
            ' instance.
            If (Me.obterNotasEmPDFOperationCompleted Is Nothing) Then
                Me.obterNotasEmPDFOperationCompleted = AddressOf Me.OnobterNotasEmPDFOperationCompleted
            End If
            ' The request goes into a one-element argument array that matches the single Bare
            ' parameter of the blocking method with the same operation name.
            Me.InvokeAsync("obterNotasEmPDF", New Object() {obterNotasEmPDFRequest}, Me.obterNotasEmPDFOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the untyped completion from the base class and turns it into the typed
        ''' obterNotasEmPDFCompleted event.
        ''' </summary>
        Private Sub OnobterNotasEmPDFOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the outcome is dropped, including any error.
            If (Not (Me.obterNotasEmPDFCompletedEvent) Is Nothing) Then
                ' The cast expects InvokeCompletedEventArgs, which is what the base class passes
                ' to completion callbacks.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState go through unchanged. A handler must
                ' check Error and Cancelled before reading the result.
                RaiseEvent obterNotasEmPDFCompleted(Me, New obterNotasEmPDFCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request and the response are typed as Object, so any serializable value is accepted
        ''' and whatever comes back is returned without a typed shape.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ping(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal pingRequest As Object) As <System.Xml.Serialization.XmlElementAttribute("pingResponse", [Namespace]:="http://ws.pc.gif.com.br/")> Object
            ' The XmlElement attribute on the parameter still fixes the body element name and
            ' namespace, whatever runtime type pingRequest has.
            Dim results() As Object = Me.Invoke("ping", New Object() {pingRequest})
            ' CType to Object never fails. Whatever the serializer built for pingResponse is
            ' returned as it is, so callers have to inspect the runtime type themselves.
            Return CType(results(0),Object)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState. Overlapping ping calls started this way cannot be
        ''' cancelled one at a time.
        ''' </summary>
        Public Overloads Sub pingAsync(ByVal pingRequest As Object)
            Me.pingAsync(pingRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' pingRequest is Object here too, so any value the serializer can write is accepted for
        ''' the asynchronous ping.
        ''' </summary>
        Public Overloads Sub pingAsync(ByVal pingRequest As Object, ByVal userState As Object)
            If (Me.pingOperationCompleted Is Nothing) Then
                Me.pingOperationCompleted = AddressOf Me.OnpingOperationCompleted
            End If
            ' The same argument array shape as the blocking ping, so both paths produce the same
            ' body element.
            Me.InvokeAsync("ping", New Object() {pingRequest}, Me.pingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Adapts the completion of pingAsync into pingCompleted.
        ''' </summary>
        Private Sub OnpingOperationCompleted(ByVal arg As Object)
            ' Checks the hidden event field, so no arguments are built when nobody listens.
            If (Not (Me.pingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The pingCompletedEventArgs wraps results that hold an untyped Object.
                RaiseEvent pingCompleted(Me, New pingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Typed request/response form of obterReciboLote. A String overload with the same VB name
        ''' appears further down and is told apart by its MessageName.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function obterReciboLote(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal obterReciboLoteRequest As obterReciboLoteRequest) As <System.Xml.Serialization.XmlElementAttribute("obterReciboLoteResponse", [Namespace]:="http://ws.pc.gif.com.br/")> obterReciboLoteResponse
            ' The name passed to Invoke here is the plain operation name. That differs from the
            ' String overload, which passes obterReciboLote1.
            Dim results() As Object = Me.Invoke("obterReciboLote", New Object() {obterReciboLoteRequest})
            ' An unexpected reply element fails this cast at run time instead of returning partial
            ' data.
            Return CType(results(0),obterReciboLoteResponse)
        End Function
        
        ''' <summary>
        ''' Convenience overload that supplies a Nothing userState.
        ''' </summary>
        Public Overloads Sub obterReciboLoteAsync(ByVal obterReciboLoteRequest As obterReciboLoteRequest)
            Me.obterReciboLoteAsync(obterReciboLoteRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the typed obterReciboLote call in the background. The String form has no
        ''' asynchronous path.
        ''' </summary>
        Public Overloads Sub obterReciboLoteAsync(ByVal obterReciboLoteRequest As obterReciboLoteRequest, ByVal userState As Object)
            ' Creates the callback on first use only.
            If (Me.obterReciboLoteOperationCompleted Is Nothing) Then
                Me.obterReciboLoteOperationCompleted = AddressOf Me.OnobterReciboLoteOperationCompleted
            End If
            ' Returns immediately. Completion comes through the cached callback on the context
            ' captured when the call began.
            Me.InvokeAsync("obterReciboLote", New Object() {obterReciboLoteRequest}, Me.obterReciboLoteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for obterReciboLoteAsync.
        ''' </summary>
        Private Sub OnobterReciboLoteOperationCompleted(ByVal arg As Object)
            ' Skips all work when no obterReciboLoteCompleted handler is attached.
            If (Not (Me.obterReciboLoteCompletedEvent) Is Nothing) Then
                ' Casts to the base completion argument type to reach Results, Error, Cancelled
                ' and UserState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw results in obterReciboLoteCompletedEventArgs for handlers.
                RaiseEvent obterReciboLoteCompleted(Me, New obterReciboLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Request/response operation in the gif namespace. Its body element is named after the
        ''' obterLoteNotaFiscalRequest parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function obterLoteNotaFiscal(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal obterLoteNotaFiscalRequest As obterLoteNotaFiscalRequest) As <System.Xml.Serialization.XmlElementAttribute("obterLoteNotaFiscalResponse", [Namespace]:="http://ws.pc.gif.com.br/")> obterLoteNotaFiscalResponse
            ' Blocks the calling thread until the reply arrives or the call fails.
            Dim results() As Object = Me.Invoke("obterLoteNotaFiscal", New Object() {obterLoteNotaFiscalRequest})
            ' The single Bare response element is the only entry in results.
            Return CType(results(0),obterLoteNotaFiscalResponse)
        End Function
        
        ''' <summary>
        ''' Forwards to the two-argument overload with no userState.
        ''' </summary>
        Public Overloads Sub obterLoteNotaFiscalAsync(ByVal obterLoteNotaFiscalRequest As obterLoteNotaFiscalRequest)
            Me.obterLoteNotaFiscalAsync(obterLoteNotaFiscalRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of obterLoteNotaFiscal. It returns before any network work finishes.
        ''' </summary>
        Public Overloads Sub obterLoteNotaFiscalAsync(ByVal obterLoteNotaFiscalRequest As obterLoteNotaFiscalRequest, ByVal userState As Object)
            ' Lazy, one-time creation of the completion delegate.
            If (Me.obterLoteNotaFiscalOperationCompleted Is Nothing) Then
                Me.obterLoteNotaFiscalOperationCompleted = AddressOf Me.OnobterLoteNotaFiscalOperationCompleted
            End If
            ' Hands the request, the cached callback and the userState to the base InvokeAsync.
            Me.InvokeAsync("obterLoteNotaFiscal", New Object() {obterLoteNotaFiscalRequest}, Me.obterLoteNotaFiscalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Translates the base completion into obterLoteNotaFiscalCompleted.
        ''' </summary>
        Private Sub OnobterLoteNotaFiscalOperationCompleted(ByVal arg As Object)
            ' No handler means the result and any error are discarded.
            If (Not (Me.obterLoteNotaFiscalCompletedEvent) Is Nothing) Then
                ' Same cast as in every completion adapter in this class.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the proxy itself as sender, so one handler can serve several proxies.
                RaiseEvent obterLoteNotaFiscalCompleted(Me, New obterLoteNotaFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Request/response operation whose body element is named after the obterCriticaLoteRequest
        ''' parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function obterCriticaLote(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal obterCriticaLoteRequest As obterCriticaLoteRequest) As <System.Xml.Serialization.XmlElementAttribute("obterCriticaLoteResponse", [Namespace]:="http://ws.pc.gif.com.br/")> obterCriticaLoteResponse
            ' Any SOAP fault returned for the batch query is thrown from Invoke rather than
            ' returned.
            Dim results() As Object = Me.Invoke("obterCriticaLote", New Object() {obterCriticaLoteRequest})
            ' Casts the single response element to obterCriticaLoteResponse.
            Return CType(results(0),obterCriticaLoteResponse)
        End Function
        
        ''' <summary>
        ''' Overload without userState. CancelAsync cannot target this call on its own.
        ''' </summary>
        Public Overloads Sub obterCriticaLoteAsync(ByVal obterCriticaLoteRequest As obterCriticaLoteRequest)
            Me.obterCriticaLoteAsync(obterCriticaLoteRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts obterCriticaLote asynchronously, with the result reported through
        ''' obterCriticaLoteCompleted.
        ''' </summary>
        Public Overloads Sub obterCriticaLoteAsync(ByVal obterCriticaLoteRequest As obterCriticaLoteRequest, ByVal userState As Object)
            ' First-call creation of the cached delegate.
            If (Me.obterCriticaLoteOperationCompleted Is Nothing) Then
                Me.obterCriticaLoteOperationCompleted = AddressOf Me.OnobterCriticaLoteOperationCompleted
            End If
            ' Uses the same operation name as the blocking form, so both map to the same SOAP
            ' binding.
            Me.InvokeAsync("obterCriticaLote", New Object() {obterCriticaLoteRequest}, Me.obterCriticaLoteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for obterCriticaLoteAsync.
        ''' </summary>
        Private Sub OnobterCriticaLoteOperationCompleted(ByVal arg As Object)
            ' Nothing is raised without a subscriber.
            If (Not (Me.obterCriticaLoteCompletedEvent) Is Nothing) Then
                ' Gets the typed completion arguments from the base class.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the raw results to obterCriticaLoteCompletedEventArgs unchanged.
                RaiseEvent obterCriticaLoteCompleted(Me, New obterCriticaLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' OneWay: the proxy sends the request and does not read a reply body, so this returns no
        ''' receipt or messages. A problem the server reports inside a reply never reaches the
        ''' caller. Only transport failures raise an exception.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub RecepcionarLoteRps(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal RecepcionarLoteRpsRequest As RecepcionarLoteRpsRequest)
            ' The return value of Invoke is ignored because a one-way call has no reply to bind.
            Me.Invoke("RecepcionarLoteRps", New Object() {RecepcionarLoteRpsRequest})
        End Sub
        
        ''' <summary>
        ''' Same pattern as the request/response operations, but the event carries no result.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal RecepcionarLoteRpsRequest As RecepcionarLoteRpsRequest)
            ' Forwards with a Nothing userState to the one-way asynchronous overload.
            Me.RecepcionarLoteRpsAsync(RecepcionarLoteRpsRequest, Nothing)
        End Sub
        
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal RecepcionarLoteRpsRequest As RecepcionarLoteRpsRequest, ByVal userState As Object)
            ' Lazily caches the one-way completion callback.
            If (Me.RecepcionarLoteRpsOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsOperationCompleted
            End If
            ' Even for a one-way operation, the base class still reports completion through the
            ' callback once the send finishes or fails.
            Me.InvokeAsync("RecepcionarLoteRps", New Object() {RecepcionarLoteRpsRequest}, Me.RecepcionarLoteRpsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for the one-way RecepcionarLoteRps.
        ''' </summary>
        Private Sub OnRecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
            ' Without a handler, a failed send of the batch goes unnoticed on this path.
            If (Not (Me.RecepcionarLoteRpsCompletedEvent) Is Nothing) Then
                ' Results is not read here, because a one-way call has none.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs is used because a one-way operation has no Results
                ' to pass. Only Error, Cancelled and UserState are available to handlers.
                RaiseEvent RecepcionarLoteRpsCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way, like RecepcionarLoteRps. Sending the coupon batch gives no response object back
        ''' to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub enviarLoteCupom(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal enviarLoteCupomRequest As enviarLoteCupomRequest)
            ' Sends the coupon batch and returns once the request has been handed off. A transport
            ' failure is thrown from here.
            Me.Invoke("enviarLoteCupom", New Object() {enviarLoteCupomRequest})
        End Sub
        
        ''' <summary>
        ''' Overload without userState for the one-way coupon send.
        ''' </summary>
        Public Overloads Sub enviarLoteCupomAsync(ByVal enviarLoteCupomRequest As enviarLoteCupomRequest)
            Me.enviarLoteCupomAsync(enviarLoteCupomRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of the one-way enviarLoteCupom.
        ''' </summary>
        Public Overloads Sub enviarLoteCupomAsync(ByVal enviarLoteCupomRequest As enviarLoteCupomRequest, ByVal userState As Object)
            ' Creates the callback once per instance.
            If (Me.enviarLoteCupomOperationCompleted Is Nothing) Then
                Me.enviarLoteCupomOperationCompleted = AddressOf Me.OnenviarLoteCupomOperationCompleted
            End If
            ' The base class raises the callback after sending, because there is no reply to wait
            ' for.
            Me.InvokeAsync("enviarLoteCupom", New Object() {enviarLoteCupomRequest}, Me.enviarLoteCupomOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for the one-way enviarLoteCupom.
        ''' </summary>
        Private Sub OnenviarLoteCupomOperationCompleted(ByVal arg As Object)
            ' Skips raising when nothing listens.
            If (Not (Me.enviarLoteCupomCompletedEvent) Is Nothing) Then
                ' Only Error, Cancelled and UserState are taken from the base arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Completion means the request was sent without a transport error. It does not
                ' mean the server accepted the batch.
                RaiseEvent enviarLoteCupomCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way even though the operation is a lookup, so nothing from the consulted invoice is
        ''' returned to the caller through this proxy.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub consultarNotaFiscal(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal consultarNotaFiscalRequest As consultarNotaFiscalRequest)
            ' Sends the consultation request. The method is a Sub, so no consulted data can come
            ' back through it.
            Me.Invoke("consultarNotaFiscal", New Object() {consultarNotaFiscalRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub consultarNotaFiscalAsync(ByVal consultarNotaFiscalRequest As consultarNotaFiscalRequest)
            Me.consultarNotaFiscalAsync(consultarNotaFiscalRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of the one-way consultation.
        ''' </summary>
        Public Overloads Sub consultarNotaFiscalAsync(ByVal consultarNotaFiscalRequest As consultarNotaFiscalRequest, ByVal userState As Object)
            ' Lazy creation of the cached delegate.
            If (Me.consultarNotaFiscalOperationCompleted Is Nothing) Then
                Me.consultarNotaFiscalOperationCompleted = AddressOf Me.OnconsultarNotaFiscalOperationCompleted
            End If
            ' Completion later reports only the outcome of sending.
            Me.InvokeAsync("consultarNotaFiscal", New Object() {consultarNotaFiscalRequest}, Me.consultarNotaFiscalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for consultarNotaFiscalAsync.
        ''' </summary>
        Private Sub OnconsultarNotaFiscalOperationCompleted(ByVal arg As Object)
            ' Drops the outcome when no handler is attached.
            If (Not (Me.consultarNotaFiscalCompletedEvent) Is Nothing) Then
                ' The base completion arguments are cast here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises a plain AsyncCompletedEventArgs, because there is no result.
                RaiseEvent consultarNotaFiscalCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Request/response. The invoice XML comes back inside obterNotaFiscalXmlResponse, not as a
        ''' raw string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function obterNotaFiscalXml(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal obterNotaFiscalXmlRequest As obterNotaFiscalXmlRequest) As <System.Xml.Serialization.XmlElementAttribute("obterNotaFiscalXmlResponse", [Namespace]:="http://ws.pc.gif.com.br/")> obterNotaFiscalXmlResponse
            ' Typed call that blocks until the reply carrying the invoice XML arrives.
            Dim results() As Object = Me.Invoke("obterNotaFiscalXml", New Object() {obterNotaFiscalXmlRequest})
            ' The response object is returned as it is. Extracting the XML from it is left to the
            ' caller.
            Return CType(results(0),obterNotaFiscalXmlResponse)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub obterNotaFiscalXmlAsync(ByVal obterNotaFiscalXmlRequest As obterNotaFiscalXmlRequest)
            Me.obterNotaFiscalXmlAsync(obterNotaFiscalXmlRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of the typed obterNotaFiscalXml.
        ''' </summary>
        Public Overloads Sub obterNotaFiscalXmlAsync(ByVal obterNotaFiscalXmlRequest As obterNotaFiscalXmlRequest, ByVal userState As Object)
            ' Creates the delegate once.
            If (Me.obterNotaFiscalXmlOperationCompleted Is Nothing) Then
                Me.obterNotaFiscalXmlOperationCompleted = AddressOf Me.OnobterNotaFiscalXmlOperationCompleted
            End If
            ' Uses the plain operation name, not obterNotaFiscalXml1, so it always sends the typed
            ' Bare element.
            Me.InvokeAsync("obterNotaFiscalXml", New Object() {obterNotaFiscalXmlRequest}, Me.obterNotaFiscalXmlOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for obterNotaFiscalXmlAsync.
        ''' </summary>
        Private Sub OnobterNotaFiscalXmlOperationCompleted(ByVal arg As Object)
            ' No handler means no event and no error report.
            If (Not (Me.obterNotaFiscalXmlCompletedEvent) Is Nothing) Then
                ' Casts to InvokeCompletedEventArgs to read the results.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the results for handlers in obterNotaFiscalXmlCompletedEventArgs.
                RaiseEvent obterNotaFiscalXmlCompleted(Me, New obterNotaFiscalXmlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Also one-way, so nothing is returned to the caller despite the Sincrono name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub RecepcionarLoteRpsSincrono(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal RecepcionarLoteRpsSincronoRequest As RecepcionarLoteRpsSincronoRequest)
            ' One-way send in the abrasf namespace. The element is named after the
            ' RecepcionarLoteRpsSincronoRequest parameter.
            Me.Invoke("RecepcionarLoteRpsSincrono", New Object() {RecepcionarLoteRpsSincronoRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsSincronoAsync(ByVal RecepcionarLoteRpsSincronoRequest As RecepcionarLoteRpsSincronoRequest)
            Me.RecepcionarLoteRpsSincronoAsync(RecepcionarLoteRpsSincronoRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of the one-way RecepcionarLoteRpsSincrono.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsSincronoAsync(ByVal RecepcionarLoteRpsSincronoRequest As RecepcionarLoteRpsSincronoRequest, ByVal userState As Object)
            ' Lazily caches the callback.
            If (Me.RecepcionarLoteRpsSincronoOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsSincronoOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsSincronoOperationCompleted
            End If
            ' Completion reports delivery or failure only.
            Me.InvokeAsync("RecepcionarLoteRpsSincrono", New Object() {RecepcionarLoteRpsSincronoRequest}, Me.RecepcionarLoteRpsSincronoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for RecepcionarLoteRpsSincronoAsync.
        ''' </summary>
        Private Sub OnRecepcionarLoteRpsSincronoOperationCompleted(ByVal arg As Object)
            ' Skips raising when nothing is attached.
            If (Not (Me.RecepcionarLoteRpsSincronoCompletedEvent) Is Nothing) Then
                ' Casts the base completion arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises with AsyncCompletedEventArgs, because there are no results.
                RaiseEvent RecepcionarLoteRpsSincronoCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way. The caller gets no cancellation result or confirmation from this call. Success
        ''' here only means the request was delivered.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub CancelarNfse(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal CancelarNfseRequest As CancelarNfseRequest)
            ' Sends the abrasf cancellation request. Unlike cancelarNotaFiscal, nothing is
            ' returned.
            Me.Invoke("CancelarNfse", New Object() {CancelarNfseRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub CancelarNfseAsync(ByVal CancelarNfseRequest As CancelarNfseRequest)
            Me.CancelarNfseAsync(CancelarNfseRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of the one-way CancelarNfse.
        ''' </summary>
        Public Overloads Sub CancelarNfseAsync(ByVal CancelarNfseRequest As CancelarNfseRequest, ByVal userState As Object)
            ' Creates the delegate once.
            If (Me.CancelarNfseOperationCompleted Is Nothing) Then
                Me.CancelarNfseOperationCompleted = AddressOf Me.OnCancelarNfseOperationCompleted
            End If
            ' Returns at once, and completion says only whether sending worked.
            Me.InvokeAsync("CancelarNfse", New Object() {CancelarNfseRequest}, Me.CancelarNfseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for CancelarNfseAsync.
        ''' </summary>
        Private Sub OnCancelarNfseOperationCompleted(ByVal arg As Object)
            ' No subscriber means the outcome is dropped.
            If (Not (Me.CancelarNfseCompletedEvent) Is Nothing) Then
                ' Casts the base completion arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes only Error, Cancelled and UserState.
                RaiseEvent CancelarNfseCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Request/response, like obterNotasEmPDF. The image data is carried inside
        ''' obterNotasEmPNGResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function obterNotasEmPNG(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal obterNotasEmPNGRequest As obterNotasEmPNGRequest) As <System.Xml.Serialization.XmlElementAttribute("obterNotasEmPNGResponse", [Namespace]:="http://ws.pc.gif.com.br/")> obterNotasEmPNGResponse
            ' Blocking request/response call for the PNG output.
            Dim results() As Object = Me.Invoke("obterNotasEmPNG", New Object() {obterNotasEmPNGRequest})
            ' Casts the single response element to obterNotasEmPNGResponse.
            Return CType(results(0),obterNotasEmPNGResponse)
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub obterNotasEmPNGAsync(ByVal obterNotasEmPNGRequest As obterNotasEmPNGRequest)
            Me.obterNotasEmPNGAsync(obterNotasEmPNGRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of obterNotasEmPNG.
        ''' </summary>
        Public Overloads Sub obterNotasEmPNGAsync(ByVal obterNotasEmPNGRequest As obterNotasEmPNGRequest, ByVal userState As Object)
            ' Lazily caches the callback.
            If (Me.obterNotasEmPNGOperationCompleted Is Nothing) Then
                Me.obterNotasEmPNGOperationCompleted = AddressOf Me.OnobterNotasEmPNGOperationCompleted
            End If
            ' The result arrives later through obterNotasEmPNGCompleted.
            Me.InvokeAsync("obterNotasEmPNG", New Object() {obterNotasEmPNGRequest}, Me.obterNotasEmPNGOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for obterNotasEmPNGAsync.
        ''' </summary>
        Private Sub OnobterNotasEmPNGOperationCompleted(ByVal arg As Object)
            ' No handler means no event.
            If (Not (Me.obterNotasEmPNGCompletedEvent) Is Nothing) Then
                ' Casts the base completion arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the results in obterNotasEmPNGCompletedEventArgs.
                RaiseEvent obterNotasEmPNGCompleted(Me, New obterNotasEmPNGCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way. A voiding request returns no outcome to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub inutilizacao(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal inutilizacaoRequest As inutilizacaoRequest)
            ' Sends the inutilizacao request one way. The String overload of inutilizacao further
            ' down is request/response and returns a String.
            Me.Invoke("inutilizacao", New Object() {inutilizacaoRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub inutilizacaoAsync(ByVal inutilizacaoRequest As inutilizacaoRequest)
            Me.inutilizacaoAsync(inutilizacaoRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of the one-way inutilizacao.
        ''' </summary>
        Public Overloads Sub inutilizacaoAsync(ByVal inutilizacaoRequest As inutilizacaoRequest, ByVal userState As Object)
            ' Creates the delegate once per instance.
            If (Me.inutilizacaoOperationCompleted Is Nothing) Then
                Me.inutilizacaoOperationCompleted = AddressOf Me.OninutilizacaoOperationCompleted
            End If
            ' Uses the plain operation name, so this is always the one-way typed form.
            Me.InvokeAsync("inutilizacao", New Object() {inutilizacaoRequest}, Me.inutilizacaoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for inutilizacaoAsync.
        ''' </summary>
        Private Sub OninutilizacaoOperationCompleted(ByVal arg As Object)
            ' Drops the outcome without a handler.
            If (Not (Me.inutilizacaoCompletedEvent) Is Nothing) Then
                ' Casts the base completion arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises with no result, because the typed operation is one-way.
                RaiseEvent inutilizacaoCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Request/response. The outcome of the batch cancellation is readable from
        ''' cancelarLoteResponse, unlike the one-way CancelarNfse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function cancelarLote(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal cancelarLoteRequest As cancelarLoteRequest) As <System.Xml.Serialization.XmlElementAttribute("cancelarLoteResponse", [Namespace]:="http://ws.pc.gif.com.br/")> cancelarLoteResponse
            ' Blocking batch cancellation whose reply binds to cancelarLoteResponse.
            Dim results() As Object = Me.Invoke("cancelarLote", New Object() {cancelarLoteRequest})
            ' A failed cast here means the reply element did not match the expected response type.
            Return CType(results(0),cancelarLoteResponse)
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub cancelarLoteAsync(ByVal cancelarLoteRequest As cancelarLoteRequest)
            Me.cancelarLoteAsync(cancelarLoteRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of cancelarLote.
        ''' </summary>
        Public Overloads Sub cancelarLoteAsync(ByVal cancelarLoteRequest As cancelarLoteRequest, ByVal userState As Object)
            ' Lazily caches the callback.
            If (Me.cancelarLoteOperationCompleted Is Nothing) Then
                Me.cancelarLoteOperationCompleted = AddressOf Me.OncancelarLoteOperationCompleted
            End If
            ' The outcome arrives through cancelarLoteCompleted.
            Me.InvokeAsync("cancelarLote", New Object() {cancelarLoteRequest}, Me.cancelarLoteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for cancelarLoteAsync.
        ''' </summary>
        Private Sub OncancelarLoteOperationCompleted(ByVal arg As Object)
            ' No handler means nothing is raised.
            If (Not (Me.cancelarLoteCompletedEvent) Is Nothing) Then
                ' Casts the base completion arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the results in cancelarLoteCompletedEventArgs.
                RaiseEvent cancelarLoteCompleted(Me, New cancelarLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way. No range of invoices is returned to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub ConsultarNfseFaixa(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal ConsultarNfseFaixaRequest As ConsultarNfseFaixaRequest)
            ' One-way range consultation in the abrasf namespace.
            Me.Invoke("ConsultarNfseFaixa", New Object() {ConsultarNfseFaixaRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub ConsultarNfseFaixaAsync(ByVal ConsultarNfseFaixaRequest As ConsultarNfseFaixaRequest)
            Me.ConsultarNfseFaixaAsync(ConsultarNfseFaixaRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of the one-way ConsultarNfseFaixa.
        ''' </summary>
        Public Overloads Sub ConsultarNfseFaixaAsync(ByVal ConsultarNfseFaixaRequest As ConsultarNfseFaixaRequest, ByVal userState As Object)
            ' Creates the delegate once.
            If (Me.ConsultarNfseFaixaOperationCompleted Is Nothing) Then
                Me.ConsultarNfseFaixaOperationCompleted = AddressOf Me.OnConsultarNfseFaixaOperationCompleted
            End If
            ' Completion says only whether the send succeeded.
            Me.InvokeAsync("ConsultarNfseFaixa", New Object() {ConsultarNfseFaixaRequest}, Me.ConsultarNfseFaixaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for ConsultarNfseFaixaAsync.
        ''' </summary>
        Private Sub OnConsultarNfseFaixaOperationCompleted(ByVal arg As Object)
            ' Skips raising without a handler.
            If (Not (Me.ConsultarNfseFaixaCompletedEvent) Is Nothing) Then
                ' Casts the base completion arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises AsyncCompletedEventArgs without results.
                RaiseEvent ConsultarNfseFaixaCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Typed request/response call in the gif namespace. The reply binds to
        ''' obterNotaFiscalResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function obterNotaFiscal(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal obterNotaFiscalRequest As obterNotaFiscalRequest) As <System.Xml.Serialization.XmlElementAttribute("obterNotaFiscalResponse", [Namespace]:="http://ws.pc.gif.com.br/")> obterNotaFiscalResponse
            ' Blocks until the reply arrives. Faults are thrown from here.
            Dim results() As Object = Me.Invoke("obterNotaFiscal", New Object() {obterNotaFiscalRequest})
            ' Casts the single response element.
            Return CType(results(0),obterNotaFiscalResponse)
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub obterNotaFiscalAsync(ByVal obterNotaFiscalRequest As obterNotaFiscalRequest)
            Me.obterNotaFiscalAsync(obterNotaFiscalRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of obterNotaFiscal.
        ''' </summary>
        Public Overloads Sub obterNotaFiscalAsync(ByVal obterNotaFiscalRequest As obterNotaFiscalRequest, ByVal userState As Object)
            ' Lazily creates the callback.
            If (Me.obterNotaFiscalOperationCompleted Is Nothing) Then
                Me.obterNotaFiscalOperationCompleted = AddressOf Me.OnobterNotaFiscalOperationCompleted
            End If
            ' The result comes back through obterNotaFiscalCompleted.
            Me.InvokeAsync("obterNotaFiscal", New Object() {obterNotaFiscalRequest}, Me.obterNotaFiscalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for obterNotaFiscalAsync.
        ''' </summary>
        Private Sub OnobterNotaFiscalOperationCompleted(ByVal arg As Object)
            ' No handler means no event.
            If (Not (Me.obterNotaFiscalCompletedEvent) Is Nothing) Then
                ' Casts the base completion arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the results in obterNotaFiscalCompletedEventArgs.
                RaiseEvent obterNotaFiscalCompleted(Me, New obterNotaFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way. The replacement invoice, if the server makes one, is not returned here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub SubstituirNfse(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal SubstituirNfseRequest As SubstituirNfseRequest)
            ' One-way substitution request in the abrasf namespace.
            Me.Invoke("SubstituirNfse", New Object() {SubstituirNfseRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub SubstituirNfseAsync(ByVal SubstituirNfseRequest As SubstituirNfseRequest)
            Me.SubstituirNfseAsync(SubstituirNfseRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of the one-way SubstituirNfse.
        ''' </summary>
        Public Overloads Sub SubstituirNfseAsync(ByVal SubstituirNfseRequest As SubstituirNfseRequest, ByVal userState As Object)
            ' Creates the delegate once.
            If (Me.SubstituirNfseOperationCompleted Is Nothing) Then
                Me.SubstituirNfseOperationCompleted = AddressOf Me.OnSubstituirNfseOperationCompleted
            End If
            ' Completion reports delivery only.
            Me.InvokeAsync("SubstituirNfse", New Object() {SubstituirNfseRequest}, Me.SubstituirNfseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for SubstituirNfseAsync.
        ''' </summary>
        Private Sub OnSubstituirNfseOperationCompleted(ByVal arg As Object)
            ' Drops the outcome without a handler.
            If (Not (Me.SubstituirNfseCompletedEvent) Is Nothing) Then
                ' Casts the base completion arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises with no results.
                RaiseEvent SubstituirNfseCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Request/response. This is the cancellation path whose result can be read, through
        ''' cancelarNotaFiscalResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function cancelarNotaFiscal(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal cancelarNotaFiscalRequest As cancelarNotaFiscalRequest) As <System.Xml.Serialization.XmlElementAttribute("cancelarNotaFiscalResponse", [Namespace]:="http://ws.pc.gif.com.br/")> cancelarNotaFiscalResponse
            ' Typed blocking cancellation. A String overload of cancelarNotaFiscal further down
            ' sends the RPC form instead.
            Dim results() As Object = Me.Invoke("cancelarNotaFiscal", New Object() {cancelarNotaFiscalRequest})
            ' Casts the reply to cancelarNotaFiscalResponse.
            Return CType(results(0),cancelarNotaFiscalResponse)
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub cancelarNotaFiscalAsync(ByVal cancelarNotaFiscalRequest As cancelarNotaFiscalRequest)
            Me.cancelarNotaFiscalAsync(cancelarNotaFiscalRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of the typed cancelarNotaFiscal.
        ''' </summary>
        Public Overloads Sub cancelarNotaFiscalAsync(ByVal cancelarNotaFiscalRequest As cancelarNotaFiscalRequest, ByVal userState As Object)
            ' Lazily caches the callback.
            If (Me.cancelarNotaFiscalOperationCompleted Is Nothing) Then
                Me.cancelarNotaFiscalOperationCompleted = AddressOf Me.OncancelarNotaFiscalOperationCompleted
            End If
            ' Uses the plain operation name, so the String RPC form is never sent from here.
            Me.InvokeAsync("cancelarNotaFiscal", New Object() {cancelarNotaFiscalRequest}, Me.cancelarNotaFiscalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for cancelarNotaFiscalAsync.
        ''' </summary>
        Private Sub OncancelarNotaFiscalOperationCompleted(ByVal arg As Object)
            ' No handler means the outcome is dropped.
            If (Not (Me.cancelarNotaFiscalCompletedEvent) Is Nothing) Then
                ' Casts the base completion arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the results in cancelarNotaFiscalCompletedEventArgs.
                RaiseEvent cancelarNotaFiscalCompleted(Me, New cancelarNotaFiscalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way. No invoice list is returned to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub ConsultarNfseServicoPrestado(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal ConsultarNfseServicoPrestadoRequest As ConsultarNfseServicoPrestadoRequest)
            ' One-way consultation in the abrasf namespace.
            Me.Invoke("ConsultarNfseServicoPrestado", New Object() {ConsultarNfseServicoPrestadoRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub ConsultarNfseServicoPrestadoAsync(ByVal ConsultarNfseServicoPrestadoRequest As ConsultarNfseServicoPrestadoRequest)
            Me.ConsultarNfseServicoPrestadoAsync(ConsultarNfseServicoPrestadoRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of the one-way ConsultarNfseServicoPrestado.
        ''' </summary>
        Public Overloads Sub ConsultarNfseServicoPrestadoAsync(ByVal ConsultarNfseServicoPrestadoRequest As ConsultarNfseServicoPrestadoRequest, ByVal userState As Object)
            ' Creates the delegate once.
            If (Me.ConsultarNfseServicoPrestadoOperationCompleted Is Nothing) Then
                Me.ConsultarNfseServicoPrestadoOperationCompleted = AddressOf Me.OnConsultarNfseServicoPrestadoOperationCompleted
            End If
            ' Completion reports only the send outcome.
            Me.InvokeAsync("ConsultarNfseServicoPrestado", New Object() {ConsultarNfseServicoPrestadoRequest}, Me.ConsultarNfseServicoPrestadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for ConsultarNfseServicoPrestadoAsync.
        ''' </summary>
        Private Sub OnConsultarNfseServicoPrestadoOperationCompleted(ByVal arg As Object)
            ' Skips raising without a handler.
            If (Not (Me.ConsultarNfseServicoPrestadoCompletedEvent) Is Nothing) Then
                ' Casts the base completion arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises with no results.
                RaiseEvent ConsultarNfseServicoPrestadoCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way. A correction request gives the caller no confirmation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub corrigirNFSe(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://ws.pc.gif.com.br/")> ByVal corrigirNFSeRequest As corrigirNFSeRequest)
            ' One-way correction request in the gif namespace.
            Me.Invoke("corrigirNFSe", New Object() {corrigirNFSeRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub corrigirNFSeAsync(ByVal corrigirNFSeRequest As corrigirNFSeRequest)
            Me.corrigirNFSeAsync(corrigirNFSeRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of the one-way corrigirNFSe.
        ''' </summary>
        Public Overloads Sub corrigirNFSeAsync(ByVal corrigirNFSeRequest As corrigirNFSeRequest, ByVal userState As Object)
            ' Lazily caches the callback.
            If (Me.corrigirNFSeOperationCompleted Is Nothing) Then
                Me.corrigirNFSeOperationCompleted = AddressOf Me.OncorrigirNFSeOperationCompleted
            End If
            ' Completion reports delivery only.
            Me.InvokeAsync("corrigirNFSe", New Object() {corrigirNFSeRequest}, Me.corrigirNFSeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for corrigirNFSeAsync.
        ''' </summary>
        Private Sub OncorrigirNFSeOperationCompleted(ByVal arg As Object)
            ' Drops the outcome without a handler.
            If (Not (Me.corrigirNFSeCompletedEvent) Is Nothing) Then
                ' Casts the base completion arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises with no results.
                RaiseEvent corrigirNFSeCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way. The generated invoice is not returned to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub GerarNfse(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal GerarNfseRequest As GerarNfseRequest)
            ' One-way generation request in the abrasf namespace.
            Me.Invoke("GerarNfse", New Object() {GerarNfseRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub GerarNfseAsync(ByVal GerarNfseRequest As GerarNfseRequest)
            Me.GerarNfseAsync(GerarNfseRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of the one-way GerarNfse.
        ''' </summary>
        Public Overloads Sub GerarNfseAsync(ByVal GerarNfseRequest As GerarNfseRequest, ByVal userState As Object)
            ' Creates the delegate once.
            If (Me.GerarNfseOperationCompleted Is Nothing) Then
                Me.GerarNfseOperationCompleted = AddressOf Me.OnGerarNfseOperationCompleted
            End If
            ' Completion reports only the send outcome.
            Me.InvokeAsync("GerarNfse", New Object() {GerarNfseRequest}, Me.GerarNfseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for GerarNfseAsync.
        ''' </summary>
        Private Sub OnGerarNfseOperationCompleted(ByVal arg As Object)
            ' Skips raising without a handler.
            If (Not (Me.GerarNfseCompletedEvent) Is Nothing) Then
                ' Casts the base completion arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises with no results.
                RaiseEvent GerarNfseCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way. No invoice list is returned to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub ConsultarNfseServicoTomado(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal ConsultarNfseServicoTomadoRequest As ConsultarNfseServicoTomadoRequest)
            ' One-way consultation in the abrasf namespace.
            Me.Invoke("ConsultarNfseServicoTomado", New Object() {ConsultarNfseServicoTomadoRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub ConsultarNfseServicoTomadoAsync(ByVal ConsultarNfseServicoTomadoRequest As ConsultarNfseServicoTomadoRequest)
            Me.ConsultarNfseServicoTomadoAsync(ConsultarNfseServicoTomadoRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of the one-way ConsultarNfseServicoTomado.
        ''' </summary>
        Public Overloads Sub ConsultarNfseServicoTomadoAsync(ByVal ConsultarNfseServicoTomadoRequest As ConsultarNfseServicoTomadoRequest, ByVal userState As Object)
            ' Lazily caches the callback.
            If (Me.ConsultarNfseServicoTomadoOperationCompleted Is Nothing) Then
                Me.ConsultarNfseServicoTomadoOperationCompleted = AddressOf Me.OnConsultarNfseServicoTomadoOperationCompleted
            End If
            ' Completion reports delivery only.
            Me.InvokeAsync("ConsultarNfseServicoTomado", New Object() {ConsultarNfseServicoTomadoRequest}, Me.ConsultarNfseServicoTomadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for ConsultarNfseServicoTomadoAsync.
        ''' </summary>
        Private Sub OnConsultarNfseServicoTomadoOperationCompleted(ByVal arg As Object)
            ' Drops the outcome without a handler.
            If (Not (Me.ConsultarNfseServicoTomadoCompletedEvent) Is Nothing) Then
                ' Casts the base completion arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises with no results.
                RaiseEvent ConsultarNfseServicoTomadoCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way. No invoice is returned for the given RPS.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub ConsultarNfsePorRps(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal ConsultarNfsePorRpsRequest As ConsultarNfsePorRpsRequest)
            ' One-way consultation by RPS in the abrasf namespace.
            Me.Invoke("ConsultarNfsePorRps", New Object() {ConsultarNfsePorRpsRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal ConsultarNfsePorRpsRequest As ConsultarNfsePorRpsRequest)
            Me.ConsultarNfsePorRpsAsync(ConsultarNfsePorRpsRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of the one-way ConsultarNfsePorRps.
        ''' </summary>
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal ConsultarNfsePorRpsRequest As ConsultarNfsePorRpsRequest, ByVal userState As Object)
            ' Creates the delegate once.
            If (Me.ConsultarNfsePorRpsOperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsOperationCompleted = AddressOf Me.OnConsultarNfsePorRpsOperationCompleted
            End If
            ' Completion reports only the send outcome.
            Me.InvokeAsync("ConsultarNfsePorRps", New Object() {ConsultarNfsePorRpsRequest}, Me.ConsultarNfsePorRpsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for ConsultarNfsePorRpsAsync.
        ''' </summary>
        Private Sub OnConsultarNfsePorRpsOperationCompleted(ByVal arg As Object)
            ' Skips raising without a handler.
            If (Not (Me.ConsultarNfsePorRpsCompletedEvent) Is Nothing) Then
                ' Casts the base completion arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises with no results.
                RaiseEvent ConsultarNfsePorRpsCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-way. No batch status is returned to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub ConsultarLoteRps(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://nfse.abrasf.org.br")> ByVal ConsultarLoteRpsRequest As ConsultarLoteRpsRequest)
            ' One-way batch consultation in the abrasf namespace.
            Me.Invoke("ConsultarLoteRps", New Object() {ConsultarLoteRpsRequest})
        End Sub
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal ConsultarLoteRpsRequest As ConsultarLoteRpsRequest)
            Me.ConsultarLoteRpsAsync(ConsultarLoteRpsRequest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of the one-way ConsultarLoteRps.
        ''' </summary>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal ConsultarLoteRpsRequest As ConsultarLoteRpsRequest, ByVal userState As Object)
            ' Lazily caches the callback.
            If (Me.ConsultarLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsOperationCompleted = AddressOf Me.OnConsultarLoteRpsOperationCompleted
            End If
            ' Completion reports delivery only.
            Me.InvokeAsync("ConsultarLoteRps", New Object() {ConsultarLoteRpsRequest}, Me.ConsultarLoteRpsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion adapter for ConsultarLoteRpsAsync.
        ''' </summary>
        Private Sub OnConsultarLoteRpsOperationCompleted(ByVal arg As Object)
            ' Drops the outcome without a handler.
            If (Not (Me.ConsultarLoteRpsCompletedEvent) Is Nothing) Then
                ' Casts the base completion arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises with no results.
                RaiseEvent ConsultarLoteRpsCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The String forms of the operations that the NFS-e jobs call late-bound, as on the
        ''' production client (ServicosBinding): RPC literal, the XML goes as the element "xml" and
        ''' comes back in "return". MessageName tells each one apart from the typed form of the same name.
        ''' </summary>
        <System.Web.Services.WebMethodAttribute(MessageName:="enviarLoteNotas1"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestElementName:="enviarLoteNotas", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseElementName:="enviarLoteNotasResponse", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function enviarLoteNotas(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The name passed to Invoke is the MessageName, enviarLoteNotas1, not the VB method
            ' name. Invoke looks the method up by that key, so the attribute and this string must
            ' change together, or the call fails to find its method.
            Dim results() As Object = Me.Invoke("enviarLoteNotas1", New Object() {xml})
            ' The value comes from the return element. CType of a Nothing entry yields Nothing, so
            ' callers must allow for a Nothing string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' A String argument selects this overload over the typed obterReciboLote, which takes
        ''' obterReciboLoteRequest. Only this one sends RPC literal with an xml child element.
        ''' </summary>
        <System.Web.Services.WebMethodAttribute(MessageName:="obterReciboLote1"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestElementName:="obterReciboLote", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseElementName:="obterReciboLoteResponse", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterReciboLote(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Invoke uses obterReciboLote1, which matches the MessageName above.
            Dim results() As Object = Me.Invoke("obterReciboLote1", New Object() {xml})
            ' The returned String is passed back without checks or parsing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This is the only form of consultarNotaFiscal here that returns data. The typed form is
        ''' one-way and returns nothing.
        ''' </summary>
        <System.Web.Services.WebMethodAttribute(MessageName:="consultarNotaFiscal1"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestElementName:="consultarNotaFiscal", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseElementName:="consultarNotaFiscalResponse", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function consultarNotaFiscal(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The key consultarNotaFiscal1 must match the MessageName in the attribute.
            Dim results() As Object = Me.Invoke("consultarNotaFiscal1", New Object() {xml})
            ' Returns the String from the return element as it is.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' RPC String form of cancelarNotaFiscal. Its request wrapper element keeps the plain
        ''' operation name, even though the MessageName differs.
        ''' </summary>
        <System.Web.Services.WebMethodAttribute(MessageName:="cancelarNotaFiscal1"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestElementName:="cancelarNotaFiscal", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseElementName:="cancelarNotaFiscalResponse", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function cancelarNotaFiscal(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Invoke is keyed by cancelarNotaFiscal1.
            Dim results() As Object = Me.Invoke("cancelarNotaFiscal1", New Object() {xml})
            ' The String reply is returned unparsed.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Unlike the one-way typed inutilizacao, this form waits for a reply and returns its
        ''' String.
        ''' </summary>
        <System.Web.Services.WebMethodAttribute(MessageName:="inutilizacao1"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestElementName:="inutilizacao", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseElementName:="inutilizacaoResponse", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function inutilizacao(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The key inutilizacao1 must match the MessageName in the attribute.
            Dim results() As Object = Me.Invoke("inutilizacao1", New Object() {xml})
            ' Returns the reply String, or Nothing if the results entry is Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' RPC String form. The invoice XML comes back as a String here, not inside
        ''' obterNotaFiscalXmlResponse.
        ''' </summary>
        <System.Web.Services.WebMethodAttribute(MessageName:="obterNotaFiscalXml1"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestElementName:="obterNotaFiscalXml", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseElementName:="obterNotaFiscalXmlResponse", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterNotaFiscalXml(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' Invoke is keyed by obterNotaFiscalXml1.
            Dim results() As Object = Me.Invoke("obterNotaFiscalXml1", New Object() {xml})
            ' Returns the String unchanged.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' RPC String form of obterNotasEmPDF. The PDF content comes back as a single String in the
        ''' return element.
        ''' </summary>
        <System.Web.Services.WebMethodAttribute(MessageName:="obterNotasEmPDF1"),  _
         System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestElementName:="obterNotasEmPDF", RequestNamespace:="http://ws.pc.gif.com.br/", ResponseElementName:="obterNotasEmPDFResponse", ResponseNamespace:="http://ws.pc.gif.com.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function obterNotasEmPDF(ByVal xml As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String
            ' The key obterNotasEmPDF1 must match the MessageName in the attribute.
            Dim results() As Object = Me.Invoke("obterNotasEmPDF1", New Object() {xml})
            ' The returned String is handed back without decoding.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Cancels only the pending call that was started with this same userState object, matched
        ''' by identity. That call's Completed event then reports Cancelled instead of a result.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' This only forwards to the base. Because it is Shadows, a call made through a
            ' SoapHttpClientProtocol reference reaches the same base method and behaves the same.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether the endpoint counts as local for the default-credentials rule. The
        ''' examples below show which URLs qualify and which do not.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal serviceUrl As String) As Boolean
            ' A missing URL counts as not local and is never parsed.
            If ((serviceUrl Is Nothing)  _
                        OrElse (serviceUrl Is String.Empty)) Then
                ' A Nothing URL returns False before any parsing. In the Url setter, an unset old
                ' URL therefore never counts as local and cannot trigger the credential reset.
                Return false
            End If
            ' A relative or malformed URL throws here. That surfaces from the Url setter, or from
            ' the constructor, as an exception, not as a False result.
            Dim wsUri As System.Uri = New System.Uri(serviceUrl)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' True only when both the port test and the host name test pass.
                Return true
            End If
            ' Every other absolute URL, remote or on a port below 1024, is treated as not local.
            Return false
        End Function
    End Class
    
End Namespace
